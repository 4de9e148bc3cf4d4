Namespace My.Resources

    Partial Friend Class res

        Friend Shared ReadOnly Property R54918() As String
            Get
                Return ResourceManager.GetString("R54918", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R54919() As String
            Get
                Return ResourceManager.GetString("R54919", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R54920() As String
            Get
                Return ResourceManager.GetString("R54920", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R54921() As String
            Get
                Return ResourceManager.GetString("R54921", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R54922() As String
            Get
                Return ResourceManager.GetString("R54922", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R54923() As String
            Get
                Return ResourceManager.GetString("R54923", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R54924() As String
            Get
                Return ResourceManager.GetString("R54924", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R54925() As String
            Get
                Return ResourceManager.GetString("R54925", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R54926() As String
            Get
                Return ResourceManager.GetString("R54926", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R54927() As String
            Get
                Return ResourceManager.GetString("R54927", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R54928() As String
            Get
                Return ResourceManager.GetString("R54928", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R54929() As String
            Get
                Return ResourceManager.GetString("R54929", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R54930() As String
            Get
                Return ResourceManager.GetString("R54930", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R54931() As String
            Get
                Return ResourceManager.GetString("R54931", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R54932() As String
            Get
                Return ResourceManager.GetString("R54932", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R54933() As String
            Get
                Return ResourceManager.GetString("R54933", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R54934() As String
            Get
                Return ResourceManager.GetString("R54934", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R54935() As String
            Get
                Return ResourceManager.GetString("R54935", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R54936() As String
            Get
                Return ResourceManager.GetString("R54936", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R54937() As String
            Get
                Return ResourceManager.GetString("R54937", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R54938() As String
            Get
                Return ResourceManager.GetString("R54938", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R54939() As String
            Get
                Return ResourceManager.GetString("R54939", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R54940() As String
            Get
                Return ResourceManager.GetString("R54940", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R54941() As String
            Get
                Return ResourceManager.GetString("R54941", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R54942() As String
            Get
                Return ResourceManager.GetString("R54942", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R54943() As String
            Get
                Return ResourceManager.GetString("R54943", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R54944() As String
            Get
                Return ResourceManager.GetString("R54944", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R54945() As String
            Get
                Return ResourceManager.GetString("R54945", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R54946() As String
            Get
                Return ResourceManager.GetString("R54946", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R54947() As String
            Get
                Return ResourceManager.GetString("R54947", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R54948() As String
            Get
                Return ResourceManager.GetString("R54948", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R54949() As String
            Get
                Return ResourceManager.GetString("R54949", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R54950() As String
            Get
                Return ResourceManager.GetString("R54950", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R54951() As String
            Get
                Return ResourceManager.GetString("R54951", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R54952() As String
            Get
                Return ResourceManager.GetString("R54952", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R54953() As String
            Get
                Return ResourceManager.GetString("R54953", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R54954() As String
            Get
                Return ResourceManager.GetString("R54954", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R54955() As String
            Get
                Return ResourceManager.GetString("R54955", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R54956() As String
            Get
                Return ResourceManager.GetString("R54956", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R54957() As String
            Get
                Return ResourceManager.GetString("R54957", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R54958() As String
            Get
                Return ResourceManager.GetString("R54958", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R54959() As String
            Get
                Return ResourceManager.GetString("R54959", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R54960() As String
            Get
                Return ResourceManager.GetString("R54960", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R54961() As String
            Get
                Return ResourceManager.GetString("R54961", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R54962() As String
            Get
                Return ResourceManager.GetString("R54962", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R54963() As String
            Get
                Return ResourceManager.GetString("R54963", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R54964() As String
            Get
                Return ResourceManager.GetString("R54964", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R54965() As String
            Get
                Return ResourceManager.GetString("R54965", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R55() As String
            Get
                Return ResourceManager.GetString("R55", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R5500() As String
            Get
                Return ResourceManager.GetString("R5500", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R5501() As String
            Get
                Return ResourceManager.GetString("R5501", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R5502() As String
            Get
                Return ResourceManager.GetString("R5502", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R5503() As String
            Get
                Return ResourceManager.GetString("R5503", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R5504() As String
            Get
                Return ResourceManager.GetString("R5504", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R5505() As String
            Get
                Return ResourceManager.GetString("R5505", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R5506() As String
            Get
                Return ResourceManager.GetString("R5506", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R5507() As String
            Get
                Return ResourceManager.GetString("R5507", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R5508() As String
            Get
                Return ResourceManager.GetString("R5508", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R5509() As String
            Get
                Return ResourceManager.GetString("R5509", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R5510() As String
            Get
                Return ResourceManager.GetString("R5510", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R5511() As String
            Get
                Return ResourceManager.GetString("R5511", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R5512() As String
            Get
                Return ResourceManager.GetString("R5512", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R5513() As String
            Get
                Return ResourceManager.GetString("R5513", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R5514() As String
            Get
                Return ResourceManager.GetString("R5514", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R5515() As String
            Get
                Return ResourceManager.GetString("R5515", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R5516() As String
            Get
                Return ResourceManager.GetString("R5516", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R5517() As String
            Get
                Return ResourceManager.GetString("R5517", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R5518() As String
            Get
                Return ResourceManager.GetString("R5518", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R5519() As String
            Get
                Return ResourceManager.GetString("R5519", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R5520() As String
            Get
                Return ResourceManager.GetString("R5520", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R5521() As String
            Get
                Return ResourceManager.GetString("R5521", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R5522() As String
            Get
                Return ResourceManager.GetString("R5522", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R5523() As String
            Get
                Return ResourceManager.GetString("R5523", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R5524() As String
            Get
                Return ResourceManager.GetString("R5524", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R5525() As String
            Get
                Return ResourceManager.GetString("R5525", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R5526() As String
            Get
                Return ResourceManager.GetString("R5526", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R5527() As String
            Get
                Return ResourceManager.GetString("R5527", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R5528() As String
            Get
                Return ResourceManager.GetString("R5528", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R5529() As String
            Get
                Return ResourceManager.GetString("R5529", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R5530() As String
            Get
                Return ResourceManager.GetString("R5530", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R5531() As String
            Get
                Return ResourceManager.GetString("R5531", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R5532() As String
            Get
                Return ResourceManager.GetString("R5532", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R5533() As String
            Get
                Return ResourceManager.GetString("R5533", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R5534() As String
            Get
                Return ResourceManager.GetString("R5534", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R5535() As String
            Get
                Return ResourceManager.GetString("R5535", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R5536() As String
            Get
                Return ResourceManager.GetString("R5536", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R5537() As String
            Get
                Return ResourceManager.GetString("R5537", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R55700() As String
            Get
                Return ResourceManager.GetString("R55700", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R55701() As String
            Get
                Return ResourceManager.GetString("R55701", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R55702() As String
            Get
                Return ResourceManager.GetString("R55702", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R55703() As String
            Get
                Return ResourceManager.GetString("R55703", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R55704() As String
            Get
                Return ResourceManager.GetString("R55704", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R55705() As String
            Get
                Return ResourceManager.GetString("R55705", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R55706() As String
            Get
                Return ResourceManager.GetString("R55706", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R55707() As String
            Get
                Return ResourceManager.GetString("R55707", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R55708() As String
            Get
                Return ResourceManager.GetString("R55708", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R55709() As String
            Get
                Return ResourceManager.GetString("R55709", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R55710() As String
            Get
                Return ResourceManager.GetString("R55710", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R55711() As String
            Get
                Return ResourceManager.GetString("R55711", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R55712() As String
            Get
                Return ResourceManager.GetString("R55712", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R55713() As String
            Get
                Return ResourceManager.GetString("R55713", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R55800() As String
            Get
                Return ResourceManager.GetString("R55800", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R55801() As String
            Get
                Return ResourceManager.GetString("R55801", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R55802() As String
            Get
                Return ResourceManager.GetString("R55802", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R55803() As String
            Get
                Return ResourceManager.GetString("R55803", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R55804() As String
            Get
                Return ResourceManager.GetString("R55804", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R55805() As String
            Get
                Return ResourceManager.GetString("R55805", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R55806() As String
            Get
                Return ResourceManager.GetString("R55806", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R55807() As String
            Get
                Return ResourceManager.GetString("R55807", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R55808() As String
            Get
                Return ResourceManager.GetString("R55808", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R55809() As String
            Get
                Return ResourceManager.GetString("R55809", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R55810() As String
            Get
                Return ResourceManager.GetString("R55810", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R55811() As String
            Get
                Return ResourceManager.GetString("R55811", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R55812() As String
            Get
                Return ResourceManager.GetString("R55812", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R55900() As String
            Get
                Return ResourceManager.GetString("R55900", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R55901() As String
            Get
                Return ResourceManager.GetString("R55901", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R55902() As String
            Get
                Return ResourceManager.GetString("R55902", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R55903() As String
            Get
                Return ResourceManager.GetString("R55903", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R55904() As String
            Get
                Return ResourceManager.GetString("R55904", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R55905() As String
            Get
                Return ResourceManager.GetString("R55905", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R55906() As String
            Get
                Return ResourceManager.GetString("R55906", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R55907() As String
            Get
                Return ResourceManager.GetString("R55907", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R55908() As String
            Get
                Return ResourceManager.GetString("R55908", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R55909() As String
            Get
                Return ResourceManager.GetString("R55909", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R55910() As String
            Get
                Return ResourceManager.GetString("R55910", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R55911() As String
            Get
                Return ResourceManager.GetString("R55911", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R55912() As String
            Get
                Return ResourceManager.GetString("R55912", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R55913() As String
            Get
                Return ResourceManager.GetString("R55913", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R55914() As String
            Get
                Return ResourceManager.GetString("R55914", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R55915() As String
            Get
                Return ResourceManager.GetString("R55915", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R55916() As String
            Get
                Return ResourceManager.GetString("R55916", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R55917() As String
            Get
                Return ResourceManager.GetString("R55917", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R55918() As String
            Get
                Return ResourceManager.GetString("R55918", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R55919() As String
            Get
                Return ResourceManager.GetString("R55919", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R55920() As String
            Get
                Return ResourceManager.GetString("R55920", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R55921() As String
            Get
                Return ResourceManager.GetString("R55921", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R55922() As String
            Get
                Return ResourceManager.GetString("R55922", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R55923() As String
            Get
                Return ResourceManager.GetString("R55923", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R55924() As String
            Get
                Return ResourceManager.GetString("R55924", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R55925() As String
            Get
                Return ResourceManager.GetString("R55925", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R55926() As String
            Get
                Return ResourceManager.GetString("R55926", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R56() As String
            Get
                Return ResourceManager.GetString("R56", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R56000() As String
            Get
                Return ResourceManager.GetString("R56000", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R56001() As String
            Get
                Return ResourceManager.GetString("R56001", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R56002() As String
            Get
                Return ResourceManager.GetString("R56002", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R56003() As String
            Get
                Return ResourceManager.GetString("R56003", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R56004() As String
            Get
                Return ResourceManager.GetString("R56004", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R56005() As String
            Get
                Return ResourceManager.GetString("R56005", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R56006() As String
            Get
                Return ResourceManager.GetString("R56006", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R56007() As String
            Get
                Return ResourceManager.GetString("R56007", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R56008() As String
            Get
                Return ResourceManager.GetString("R56008", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R56009() As String
            Get
                Return ResourceManager.GetString("R56009", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R56010() As String
            Get
                Return ResourceManager.GetString("R56010", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R56011() As String
            Get
                Return ResourceManager.GetString("R56011", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R56029() As String
            Get
                Return ResourceManager.GetString("R56029", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R56030() As String
            Get
                Return ResourceManager.GetString("R56030", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R56100() As String
            Get
                Return ResourceManager.GetString("R56100", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R56101() As String
            Get
                Return ResourceManager.GetString("R56101", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R56102() As String
            Get
                Return ResourceManager.GetString("R56102", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R56103() As String
            Get
                Return ResourceManager.GetString("R56103", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R56200() As String
            Get
                Return ResourceManager.GetString("R56200", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R56201() As String
            Get
                Return ResourceManager.GetString("R56201", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R56203() As String
            Get
                Return ResourceManager.GetString("R56203", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R56204() As String
            Get
                Return ResourceManager.GetString("R56204", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R56205() As String
            Get
                Return ResourceManager.GetString("R56205", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R56206() As String
            Get
                Return ResourceManager.GetString("R56206", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R56207() As String
            Get
                Return ResourceManager.GetString("R56207", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R56208() As String
            Get
                Return ResourceManager.GetString("R56208", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R56300() As String
            Get
                Return ResourceManager.GetString("R56300", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R56301() As String
            Get
                Return ResourceManager.GetString("R56301", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R56302() As String
            Get
                Return ResourceManager.GetString("R56302", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R56303() As String
            Get
                Return ResourceManager.GetString("R56303", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R56304() As String
            Get
                Return ResourceManager.GetString("R56304", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R56305() As String
            Get
                Return ResourceManager.GetString("R56305", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R56306() As String
            Get
                Return ResourceManager.GetString("R56306", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R56307() As String
            Get
                Return ResourceManager.GetString("R56307", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R56308() As String
            Get
                Return ResourceManager.GetString("R56308", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R56309() As String
            Get
                Return ResourceManager.GetString("R56309", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R56310() As String
            Get
                Return ResourceManager.GetString("R56310", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R56311() As String
            Get
                Return ResourceManager.GetString("R56311", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R56312() As String
            Get
                Return ResourceManager.GetString("R56312", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R56313() As String
            Get
                Return ResourceManager.GetString("R56313", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R56314() As String
            Get
                Return ResourceManager.GetString("R56314", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R56315() As String
            Get
                Return ResourceManager.GetString("R56315", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R56316() As String
            Get
                Return ResourceManager.GetString("R56316", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R56317() As String
            Get
                Return ResourceManager.GetString("R56317", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R56318() As String
            Get
                Return ResourceManager.GetString("R56318", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R56319() As String
            Get
                Return ResourceManager.GetString("R56319", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R56320() As String
            Get
                Return ResourceManager.GetString("R56320", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R56400() As String
            Get
                Return ResourceManager.GetString("R56400", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R56401() As String
            Get
                Return ResourceManager.GetString("R56401", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R56402() As String
            Get
                Return ResourceManager.GetString("R56402", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R56403() As String
            Get
                Return ResourceManager.GetString("R56403", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R56404() As String
            Get
                Return ResourceManager.GetString("R56404", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R56500() As String
            Get
                Return ResourceManager.GetString("R56500", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R56501() As String
            Get
                Return ResourceManager.GetString("R56501", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R56600() As String
            Get
                Return ResourceManager.GetString("R56600", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R56601() As String
            Get
                Return ResourceManager.GetString("R56601", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R56602() As String
            Get
                Return ResourceManager.GetString("R56602", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R56603() As String
            Get
                Return ResourceManager.GetString("R56603", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R56604() As String
            Get
                Return ResourceManager.GetString("R56604", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R56605() As String
            Get
                Return ResourceManager.GetString("R56605", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R56606() As String
            Get
                Return ResourceManager.GetString("R56606", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R56607() As String
            Get
                Return ResourceManager.GetString("R56607", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R56608() As String
            Get
                Return ResourceManager.GetString("R56608", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R56609() As String
            Get
                Return ResourceManager.GetString("R56609", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R56610() As String
            Get
                Return ResourceManager.GetString("R56610", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R56611() As String
            Get
                Return ResourceManager.GetString("R56611", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R56612() As String
            Get
                Return ResourceManager.GetString("R56612", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R56613() As String
            Get
                Return ResourceManager.GetString("R56613", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R56614() As String
            Get
                Return ResourceManager.GetString("R56614", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R56615() As String
            Get
                Return ResourceManager.GetString("R56615", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R56616() As String
            Get
                Return ResourceManager.GetString("R56616", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R56617() As String
            Get
                Return ResourceManager.GetString("R56617", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R56618() As String
            Get
                Return ResourceManager.GetString("R56618", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R56619() As String
            Get
                Return ResourceManager.GetString("R56619", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R56620() As String
            Get
                Return ResourceManager.GetString("R56620", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R56621() As String
            Get
                Return ResourceManager.GetString("R56621", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R56622() As String
            Get
                Return ResourceManager.GetString("R56622", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R56623() As String
            Get
                Return ResourceManager.GetString("R56623", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R56624() As String
            Get
                Return ResourceManager.GetString("R56624", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R56625() As String
            Get
                Return ResourceManager.GetString("R56625", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R56626() As String
            Get
                Return ResourceManager.GetString("R56626", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R56627() As String
            Get
                Return ResourceManager.GetString("R56627", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R56628() As String
            Get
                Return ResourceManager.GetString("R56628", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R56629() As String
            Get
                Return ResourceManager.GetString("R56629", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R56630() As String
            Get
                Return ResourceManager.GetString("R56630", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R56700() As String
            Get
                Return ResourceManager.GetString("R56700", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R56701() As String
            Get
                Return ResourceManager.GetString("R56701", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R56702() As String
            Get
                Return ResourceManager.GetString("R56702", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R56800() As String
            Get
                Return ResourceManager.GetString("R56800", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R56801() As String
            Get
                Return ResourceManager.GetString("R56801", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R56802() As String
            Get
                Return ResourceManager.GetString("R56802", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R56803() As String
            Get
                Return ResourceManager.GetString("R56803", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R56804() As String
            Get
                Return ResourceManager.GetString("R56804", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R56805() As String
            Get
                Return ResourceManager.GetString("R56805", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R56806() As String
            Get
                Return ResourceManager.GetString("R56806", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R56807() As String
            Get
                Return ResourceManager.GetString("R56807", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R56808() As String
            Get
                Return ResourceManager.GetString("R56808", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R56809() As String
            Get
                Return ResourceManager.GetString("R56809", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R56810() As String
            Get
                Return ResourceManager.GetString("R56810", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R56811() As String
            Get
                Return ResourceManager.GetString("R56811", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R56812() As String
            Get
                Return ResourceManager.GetString("R56812", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R56813() As String
            Get
                Return ResourceManager.GetString("R56813", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R56814() As String
            Get
                Return ResourceManager.GetString("R56814", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R56815() As String
            Get
                Return ResourceManager.GetString("R56815", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R56816() As String
            Get
                Return ResourceManager.GetString("R56816", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R56817() As String
            Get
                Return ResourceManager.GetString("R56817", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R56900() As String
            Get
                Return ResourceManager.GetString("R56900", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R56901() As String
            Get
                Return ResourceManager.GetString("R56901", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R57() As String
            Get
                Return ResourceManager.GetString("R57", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R5700() As String
            Get
                Return ResourceManager.GetString("R5700", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R57000() As String
            Get
                Return ResourceManager.GetString("R57000", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R57001() As String
            Get
                Return ResourceManager.GetString("R57001", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R57002() As String
            Get
                Return ResourceManager.GetString("R57002", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R57003() As String
            Get
                Return ResourceManager.GetString("R57003", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R57004() As String
            Get
                Return ResourceManager.GetString("R57004", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R57005() As String
            Get
                Return ResourceManager.GetString("R57005", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R57006() As String
            Get
                Return ResourceManager.GetString("R57006", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R57007() As String
            Get
                Return ResourceManager.GetString("R57007", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R57008() As String
            Get
                Return ResourceManager.GetString("R57008", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R57009() As String
            Get
                Return ResourceManager.GetString("R57009", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R5701() As String
            Get
                Return ResourceManager.GetString("R5701", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R57010() As String
            Get
                Return ResourceManager.GetString("R57010", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R57011() As String
            Get
                Return ResourceManager.GetString("R57011", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R5702() As String
            Get
                Return ResourceManager.GetString("R5702", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R5703() As String
            Get
                Return ResourceManager.GetString("R5703", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R5704() As String
            Get
                Return ResourceManager.GetString("R5704", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R5705() As String
            Get
                Return ResourceManager.GetString("R5705", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R5706() As String
            Get
                Return ResourceManager.GetString("R5706", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R5707() As String
            Get
                Return ResourceManager.GetString("R5707", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R5708() As String
            Get
                Return ResourceManager.GetString("R5708", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R5709() As String
            Get
                Return ResourceManager.GetString("R5709", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R5710() As String
            Get
                Return ResourceManager.GetString("R5710", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R57100() As String
            Get
                Return ResourceManager.GetString("R57100", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R57101() As String
            Get
                Return ResourceManager.GetString("R57101", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R57102() As String
            Get
                Return ResourceManager.GetString("R57102", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R57104() As String
            Get
                Return ResourceManager.GetString("R57104", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R57105() As String
            Get
                Return ResourceManager.GetString("R57105", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R57106() As String
            Get
                Return ResourceManager.GetString("R57106", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R57107() As String
            Get
                Return ResourceManager.GetString("R57107", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R57108() As String
            Get
                Return ResourceManager.GetString("R57108", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R57109() As String
            Get
                Return ResourceManager.GetString("R57109", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R57110() As String
            Get
                Return ResourceManager.GetString("R57110", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R57111() As String
            Get
                Return ResourceManager.GetString("R57111", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R57112() As String
            Get
                Return ResourceManager.GetString("R57112", resourceCulture)
            End Get
        End Property
    End Class
End Namespace
