Namespace My.Resources

    Partial Friend Class res

        Friend Shared ReadOnly Property R33058() As String
            Get
                Return ResourceManager.GetString("R33058", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R33059() As String
            Get
                Return ResourceManager.GetString("R33059", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R3306() As String
            Get
                Return ResourceManager.GetString("R3306", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R33060() As String
            Get
                Return ResourceManager.GetString("R33060", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R33061() As String
            Get
                Return ResourceManager.GetString("R33061", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R33062() As String
            Get
                Return ResourceManager.GetString("R33062", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R33063() As String
            Get
                Return ResourceManager.GetString("R33063", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R33064() As String
            Get
                Return ResourceManager.GetString("R33064", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R33065() As String
            Get
                Return ResourceManager.GetString("R33065", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R33066() As String
            Get
                Return ResourceManager.GetString("R33066", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R33067() As String
            Get
                Return ResourceManager.GetString("R33067", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R33068() As String
            Get
                Return ResourceManager.GetString("R33068", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R33069() As String
            Get
                Return ResourceManager.GetString("R33069", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R33070() As String
            Get
                Return ResourceManager.GetString("R33070", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R33071() As String
            Get
                Return ResourceManager.GetString("R33071", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R33072() As String
            Get
                Return ResourceManager.GetString("R33072", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R33073() As String
            Get
                Return ResourceManager.GetString("R33073", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R33074() As String
            Get
                Return ResourceManager.GetString("R33074", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R33075() As String
            Get
                Return ResourceManager.GetString("R33075", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R33076() As String
            Get
                Return ResourceManager.GetString("R33076", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R33077() As String
            Get
                Return ResourceManager.GetString("R33077", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R33078() As String
            Get
                Return ResourceManager.GetString("R33078", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R33079() As String
            Get
                Return ResourceManager.GetString("R33079", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R3308() As String
            Get
                Return ResourceManager.GetString("R3308", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R33080() As String
            Get
                Return ResourceManager.GetString("R33080", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R33081() As String
            Get
                Return ResourceManager.GetString("R33081", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R33082() As String
            Get
                Return ResourceManager.GetString("R33082", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R33083() As String
            Get
                Return ResourceManager.GetString("R33083", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R33084() As String
            Get
                Return ResourceManager.GetString("R33084", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R33085() As String
            Get
                Return ResourceManager.GetString("R33085", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R33086() As String
            Get
                Return ResourceManager.GetString("R33086", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R33087() As String
            Get
                Return ResourceManager.GetString("R33087", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R33088() As String
            Get
                Return ResourceManager.GetString("R33088", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R33089() As String
            Get
                Return ResourceManager.GetString("R33089", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R33090() As String
            Get
                Return ResourceManager.GetString("R33090", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R33091() As String
            Get
                Return ResourceManager.GetString("R33091", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R33092() As String
            Get
                Return ResourceManager.GetString("R33092", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R33093() As String
            Get
                Return ResourceManager.GetString("R33093", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R33094() As String
            Get
                Return ResourceManager.GetString("R33094", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R33095() As String
            Get
                Return ResourceManager.GetString("R33095", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R33096() As String
            Get
                Return ResourceManager.GetString("R33096", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R33097() As String
            Get
                Return ResourceManager.GetString("R33097", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R33098() As String
            Get
                Return ResourceManager.GetString("R33098", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R33099() As String
            Get
                Return ResourceManager.GetString("R33099", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R33127() As String
            Get
                Return ResourceManager.GetString("R33127", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R33128() As String
            Get
                Return ResourceManager.GetString("R33128", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R33129() As String
            Get
                Return ResourceManager.GetString("R33129", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R33130() As String
            Get
                Return ResourceManager.GetString("R33130", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R33131() As String
            Get
                Return ResourceManager.GetString("R33131", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R33200() As String
            Get
                Return ResourceManager.GetString("R33200", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R33201() As String
            Get
                Return ResourceManager.GetString("R33201", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R33202() As String
            Get
                Return ResourceManager.GetString("R33202", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R33203() As String
            Get
                Return ResourceManager.GetString("R33203", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R33204() As String
            Get
                Return ResourceManager.GetString("R33204", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R33205() As String
            Get
                Return ResourceManager.GetString("R33205", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R33206() As String
            Get
                Return ResourceManager.GetString("R33206", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R33207() As String
            Get
                Return ResourceManager.GetString("R33207", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R33208() As String
            Get
                Return ResourceManager.GetString("R33208", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R33209() As String
            Get
                Return ResourceManager.GetString("R33209", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R33210() As String
            Get
                Return ResourceManager.GetString("R33210", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R33211() As String
            Get
                Return ResourceManager.GetString("R33211", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R33212() As String
            Get
                Return ResourceManager.GetString("R33212", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R33213() As String
            Get
                Return ResourceManager.GetString("R33213", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R34() As String
            Get
                Return ResourceManager.GetString("R34", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R34600() As String
            Get
                Return ResourceManager.GetString("R34600", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R34601() As String
            Get
                Return ResourceManager.GetString("R34601", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R34602() As String
            Get
                Return ResourceManager.GetString("R34602", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R34603() As String
            Get
                Return ResourceManager.GetString("R34603", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R34604() As String
            Get
                Return ResourceManager.GetString("R34604", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R34605() As String
            Get
                Return ResourceManager.GetString("R34605", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R34606() As String
            Get
                Return ResourceManager.GetString("R34606", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R34607() As String
            Get
                Return ResourceManager.GetString("R34607", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R34608() As String
            Get
                Return ResourceManager.GetString("R34608", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R34609() As String
            Get
                Return ResourceManager.GetString("R34609", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R34610() As String
            Get
                Return ResourceManager.GetString("R34610", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R34611() As String
            Get
                Return ResourceManager.GetString("R34611", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R34612() As String
            Get
                Return ResourceManager.GetString("R34612", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R34613() As String
            Get
                Return ResourceManager.GetString("R34613", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R34614() As String
            Get
                Return ResourceManager.GetString("R34614", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R34615() As String
            Get
                Return ResourceManager.GetString("R34615", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R34616() As String
            Get
                Return ResourceManager.GetString("R34616", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R34617() As String
            Get
                Return ResourceManager.GetString("R34617", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R34618() As String
            Get
                Return ResourceManager.GetString("R34618", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R34619() As String
            Get
                Return ResourceManager.GetString("R34619", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R34620() As String
            Get
                Return ResourceManager.GetString("R34620", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R34621() As String
            Get
                Return ResourceManager.GetString("R34621", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R34622() As String
            Get
                Return ResourceManager.GetString("R34622", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R34623() As String
            Get
                Return ResourceManager.GetString("R34623", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R34624() As String
            Get
                Return ResourceManager.GetString("R34624", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R34625() As String
            Get
                Return ResourceManager.GetString("R34625", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R34626() As String
            Get
                Return ResourceManager.GetString("R34626", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R34627() As String
            Get
                Return ResourceManager.GetString("R34627", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R34628() As String
            Get
                Return ResourceManager.GetString("R34628", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R34629() As String
            Get
                Return ResourceManager.GetString("R34629", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R34630() As String
            Get
                Return ResourceManager.GetString("R34630", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R34631() As String
            Get
                Return ResourceManager.GetString("R34631", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R34632() As String
            Get
                Return ResourceManager.GetString("R34632", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R34633() As String
            Get
                Return ResourceManager.GetString("R34633", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R34634() As String
            Get
                Return ResourceManager.GetString("R34634", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R34635() As String
            Get
                Return ResourceManager.GetString("R34635", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R34636() As String
            Get
                Return ResourceManager.GetString("R34636", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R34637() As String
            Get
                Return ResourceManager.GetString("R34637", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R34638() As String
            Get
                Return ResourceManager.GetString("R34638", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R34639() As String
            Get
                Return ResourceManager.GetString("R34639", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R34640() As String
            Get
                Return ResourceManager.GetString("R34640", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R34641() As String
            Get
                Return ResourceManager.GetString("R34641", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R34642() As String
            Get
                Return ResourceManager.GetString("R34642", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R34643() As String
            Get
                Return ResourceManager.GetString("R34643", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R34644() As String
            Get
                Return ResourceManager.GetString("R34644", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R34645() As String
            Get
                Return ResourceManager.GetString("R34645", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R34646() As String
            Get
                Return ResourceManager.GetString("R34646", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R34647() As String
            Get
                Return ResourceManager.GetString("R34647", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R34648() As String
            Get
                Return ResourceManager.GetString("R34648", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R34649() As String
            Get
                Return ResourceManager.GetString("R34649", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R34650() As String
            Get
                Return ResourceManager.GetString("R34650", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R34651() As String
            Get
                Return ResourceManager.GetString("R34651", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R34652() As String
            Get
                Return ResourceManager.GetString("R34652", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R34653() As String
            Get
                Return ResourceManager.GetString("R34653", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R34654() As String
            Get
                Return ResourceManager.GetString("R34654", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R34700() As String
            Get
                Return ResourceManager.GetString("R34700", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R34701() As String
            Get
                Return ResourceManager.GetString("R34701", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R34702() As String
            Get
                Return ResourceManager.GetString("R34702", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R34703() As String
            Get
                Return ResourceManager.GetString("R34703", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R34704() As String
            Get
                Return ResourceManager.GetString("R34704", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R34705() As String
            Get
                Return ResourceManager.GetString("R34705", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R34706() As String
            Get
                Return ResourceManager.GetString("R34706", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R34707() As String
            Get
                Return ResourceManager.GetString("R34707", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R34708() As String
            Get
                Return ResourceManager.GetString("R34708", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R34800() As String
            Get
                Return ResourceManager.GetString("R34800", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R34801() As String
            Get
                Return ResourceManager.GetString("R34801", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R34802() As String
            Get
                Return ResourceManager.GetString("R34802", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R34803() As String
            Get
                Return ResourceManager.GetString("R34803", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R34804() As String
            Get
                Return ResourceManager.GetString("R34804", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R34805() As String
            Get
                Return ResourceManager.GetString("R34805", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R34806() As String
            Get
                Return ResourceManager.GetString("R34806", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R34807() As String
            Get
                Return ResourceManager.GetString("R34807", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R34808() As String
            Get
                Return ResourceManager.GetString("R34808", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R34809() As String
            Get
                Return ResourceManager.GetString("R34809", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R34810() As String
            Get
                Return ResourceManager.GetString("R34810", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R34811() As String
            Get
                Return ResourceManager.GetString("R34811", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R34812() As String
            Get
                Return ResourceManager.GetString("R34812", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R34900() As String
            Get
                Return ResourceManager.GetString("R34900", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R34901() As String
            Get
                Return ResourceManager.GetString("R34901", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R34902() As String
            Get
                Return ResourceManager.GetString("R34902", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R34903() As String
            Get
                Return ResourceManager.GetString("R34903", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R34904() As String
            Get
                Return ResourceManager.GetString("R34904", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R34905() As String
            Get
                Return ResourceManager.GetString("R34905", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R34906() As String
            Get
                Return ResourceManager.GetString("R34906", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R34907() As String
            Get
                Return ResourceManager.GetString("R34907", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R34908() As String
            Get
                Return ResourceManager.GetString("R34908", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R34909() As String
            Get
                Return ResourceManager.GetString("R34909", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R34910() As String
            Get
                Return ResourceManager.GetString("R34910", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R34911() As String
            Get
                Return ResourceManager.GetString("R34911", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R34912() As String
            Get
                Return ResourceManager.GetString("R34912", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R34913() As String
            Get
                Return ResourceManager.GetString("R34913", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R34914() As String
            Get
                Return ResourceManager.GetString("R34914", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R34915() As String
            Get
                Return ResourceManager.GetString("R34915", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R34916() As String
            Get
                Return ResourceManager.GetString("R34916", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R34917() As String
            Get
                Return ResourceManager.GetString("R34917", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R34918() As String
            Get
                Return ResourceManager.GetString("R34918", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R34919() As String
            Get
                Return ResourceManager.GetString("R34919", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R34920() As String
            Get
                Return ResourceManager.GetString("R34920", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R34921() As String
            Get
                Return ResourceManager.GetString("R34921", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R34930() As String
            Get
                Return ResourceManager.GetString("R34930", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R34931() As String
            Get
                Return ResourceManager.GetString("R34931", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R34940() As String
            Get
                Return ResourceManager.GetString("R34940", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R34941() As String
            Get
                Return ResourceManager.GetString("R34941", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R34942() As String
            Get
                Return ResourceManager.GetString("R34942", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R34943() As String
            Get
                Return ResourceManager.GetString("R34943", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R34944() As String
            Get
                Return ResourceManager.GetString("R34944", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R34945() As String
            Get
                Return ResourceManager.GetString("R34945", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R34946() As String
            Get
                Return ResourceManager.GetString("R34946", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R34947() As String
            Get
                Return ResourceManager.GetString("R34947", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R34948() As String
            Get
                Return ResourceManager.GetString("R34948", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R34949() As String
            Get
                Return ResourceManager.GetString("R34949", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R34950() As String
            Get
                Return ResourceManager.GetString("R34950", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R34951() As String
            Get
                Return ResourceManager.GetString("R34951", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R34952() As String
            Get
                Return ResourceManager.GetString("R34952", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R34953() As String
            Get
                Return ResourceManager.GetString("R34953", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R34954() As String
            Get
                Return ResourceManager.GetString("R34954", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R34955() As String
            Get
                Return ResourceManager.GetString("R34955", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R34956() As String
            Get
                Return ResourceManager.GetString("R34956", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R34957() As String
            Get
                Return ResourceManager.GetString("R34957", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R34958() As String
            Get
                Return ResourceManager.GetString("R34958", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R34959() As String
            Get
                Return ResourceManager.GetString("R34959", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R34960() As String
            Get
                Return ResourceManager.GetString("R34960", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R34961() As String
            Get
                Return ResourceManager.GetString("R34961", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R34962() As String
            Get
                Return ResourceManager.GetString("R34962", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R34963() As String
            Get
                Return ResourceManager.GetString("R34963", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R34964() As String
            Get
                Return ResourceManager.GetString("R34964", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R34965() As String
            Get
                Return ResourceManager.GetString("R34965", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R34966() As String
            Get
                Return ResourceManager.GetString("R34966", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R34967() As String
            Get
                Return ResourceManager.GetString("R34967", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R34968() As String
            Get
                Return ResourceManager.GetString("R34968", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R34969() As String
            Get
                Return ResourceManager.GetString("R34969", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R34970() As String
            Get
                Return ResourceManager.GetString("R34970", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R34971() As String
            Get
                Return ResourceManager.GetString("R34971", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R34972() As String
            Get
                Return ResourceManager.GetString("R34972", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R34973() As String
            Get
                Return ResourceManager.GetString("R34973", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R34974() As String
            Get
                Return ResourceManager.GetString("R34974", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R34975() As String
            Get
                Return ResourceManager.GetString("R34975", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R34976() As String
            Get
                Return ResourceManager.GetString("R34976", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R34977() As String
            Get
                Return ResourceManager.GetString("R34977", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R34978() As String
            Get
                Return ResourceManager.GetString("R34978", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R34979() As String
            Get
                Return ResourceManager.GetString("R34979", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R34980() As String
            Get
                Return ResourceManager.GetString("R34980", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R34981() As String
            Get
                Return ResourceManager.GetString("R34981", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R34982() As String
            Get
                Return ResourceManager.GetString("R34982", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R34983() As String
            Get
                Return ResourceManager.GetString("R34983", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R34984() As String
            Get
                Return ResourceManager.GetString("R34984", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R34985() As String
            Get
                Return ResourceManager.GetString("R34985", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R34986() As String
            Get
                Return ResourceManager.GetString("R34986", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R34987() As String
            Get
                Return ResourceManager.GetString("R34987", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R34988() As String
            Get
                Return ResourceManager.GetString("R34988", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R34989() As String
            Get
                Return ResourceManager.GetString("R34989", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R34990() As String
            Get
                Return ResourceManager.GetString("R34990", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R34991() As String
            Get
                Return ResourceManager.GetString("R34991", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R34992() As String
            Get
                Return ResourceManager.GetString("R34992", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R34993() As String
            Get
                Return ResourceManager.GetString("R34993", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R34994() As String
            Get
                Return ResourceManager.GetString("R34994", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R34995() As String
            Get
                Return ResourceManager.GetString("R34995", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R34996() As String
            Get
                Return ResourceManager.GetString("R34996", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R34997() As String
            Get
                Return ResourceManager.GetString("R34997", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R34998() As String
            Get
                Return ResourceManager.GetString("R34998", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R34999() As String
            Get
                Return ResourceManager.GetString("R34999", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R35() As String
            Get
                Return ResourceManager.GetString("R35", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R35000() As String
            Get
                Return ResourceManager.GetString("R35000", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R35001() As String
            Get
                Return ResourceManager.GetString("R35001", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R35002() As String
            Get
                Return ResourceManager.GetString("R35002", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R35003() As String
            Get
                Return ResourceManager.GetString("R35003", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R35004() As String
            Get
                Return ResourceManager.GetString("R35004", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R35005() As String
            Get
                Return ResourceManager.GetString("R35005", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R35006() As String
            Get
                Return ResourceManager.GetString("R35006", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R35007() As String
            Get
                Return ResourceManager.GetString("R35007", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R35008() As String
            Get
                Return ResourceManager.GetString("R35008", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R35009() As String
            Get
                Return ResourceManager.GetString("R35009", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R35010() As String
            Get
                Return ResourceManager.GetString("R35010", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R35011() As String
            Get
                Return ResourceManager.GetString("R35011", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R35012() As String
            Get
                Return ResourceManager.GetString("R35012", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R35013() As String
            Get
                Return ResourceManager.GetString("R35013", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R35014() As String
            Get
                Return ResourceManager.GetString("R35014", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R35015() As String
            Get
                Return ResourceManager.GetString("R35015", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R35016() As String
            Get
                Return ResourceManager.GetString("R35016", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R35017() As String
            Get
                Return ResourceManager.GetString("R35017", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R35018() As String
            Get
                Return ResourceManager.GetString("R35018", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R35019() As String
            Get
                Return ResourceManager.GetString("R35019", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R35020() As String
            Get
                Return ResourceManager.GetString("R35020", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R35021() As String
            Get
                Return ResourceManager.GetString("R35021", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R35022() As String
            Get
                Return ResourceManager.GetString("R35022", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R35023() As String
            Get
                Return ResourceManager.GetString("R35023", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R35024() As String
            Get
                Return ResourceManager.GetString("R35024", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R35025() As String
            Get
                Return ResourceManager.GetString("R35025", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R35026() As String
            Get
                Return ResourceManager.GetString("R35026", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R35027() As String
            Get
                Return ResourceManager.GetString("R35027", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R35028() As String
            Get
                Return ResourceManager.GetString("R35028", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R35029() As String
            Get
                Return ResourceManager.GetString("R35029", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R35030() As String
            Get
                Return ResourceManager.GetString("R35030", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R35031() As String
            Get
                Return ResourceManager.GetString("R35031", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R35032() As String
            Get
                Return ResourceManager.GetString("R35032", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R35033() As String
            Get
                Return ResourceManager.GetString("R35033", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R35034() As String
            Get
                Return ResourceManager.GetString("R35034", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R35035() As String
            Get
                Return ResourceManager.GetString("R35035", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R35036() As String
            Get
                Return ResourceManager.GetString("R35036", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R35037() As String
            Get
                Return ResourceManager.GetString("R35037", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R35038() As String
            Get
                Return ResourceManager.GetString("R35038", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R35039() As String
            Get
                Return ResourceManager.GetString("R35039", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R35040() As String
            Get
                Return ResourceManager.GetString("R35040", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R35041() As String
            Get
                Return ResourceManager.GetString("R35041", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R35042() As String
            Get
                Return ResourceManager.GetString("R35042", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R35043() As String
            Get
                Return ResourceManager.GetString("R35043", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R35044() As String
            Get
                Return ResourceManager.GetString("R35044", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R35045() As String
            Get
                Return ResourceManager.GetString("R35045", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R35046() As String
            Get
                Return ResourceManager.GetString("R35046", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R35047() As String
            Get
                Return ResourceManager.GetString("R35047", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R35048() As String
            Get
                Return ResourceManager.GetString("R35048", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R35049() As String
            Get
                Return ResourceManager.GetString("R35049", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R35050() As String
            Get
                Return ResourceManager.GetString("R35050", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R35051() As String
            Get
                Return ResourceManager.GetString("R35051", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R35052() As String
            Get
                Return ResourceManager.GetString("R35052", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R35053() As String
            Get
                Return ResourceManager.GetString("R35053", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R35054() As String
            Get
                Return ResourceManager.GetString("R35054", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R35055() As String
            Get
                Return ResourceManager.GetString("R35055", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R35056() As String
            Get
                Return ResourceManager.GetString("R35056", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R35057() As String
            Get
                Return ResourceManager.GetString("R35057", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R35058() As String
            Get
                Return ResourceManager.GetString("R35058", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R35059() As String
            Get
                Return ResourceManager.GetString("R35059", resourceCulture)
            End Get
        End Property
    End Class
End Namespace
