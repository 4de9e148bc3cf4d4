Namespace My.Resources

    '''<summary>
    '''  A strongly-typed resource class, for looking up localized strings, etc.
    '''</summary>
    Partial Friend Class res

        Private Shared resourceCulture As Global.System.Globalization.CultureInfo

        Friend Shared ReadOnly Property R36119() As String
            Get
                Return ResourceManager.GetString("R36119", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R36120() As String
            Get
                Return ResourceManager.GetString("R36120", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R36121() As String
            Get
                Return ResourceManager.GetString("R36121", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R36122() As String
            Get
                Return ResourceManager.GetString("R36122", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R36123() As String
            Get
                Return ResourceManager.GetString("R36123", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R36124() As String
            Get
                Return ResourceManager.GetString("R36124", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R36125() As String
            Get
                Return ResourceManager.GetString("R36125", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R36126() As String
            Get
                Return ResourceManager.GetString("R36126", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R36127() As String
            Get
                Return ResourceManager.GetString("R36127", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R36128() As String
            Get
                Return ResourceManager.GetString("R36128", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R36129() As String
            Get
                Return ResourceManager.GetString("R36129", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R36130() As String
            Get
                Return ResourceManager.GetString("R36130", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R36131() As String
            Get
                Return ResourceManager.GetString("R36131", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R36132() As String
            Get
                Return ResourceManager.GetString("R36132", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R36133() As String
            Get
                Return ResourceManager.GetString("R36133", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R36134() As String
            Get
                Return ResourceManager.GetString("R36134", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R36135() As String
            Get
                Return ResourceManager.GetString("R36135", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R36136() As String
            Get
                Return ResourceManager.GetString("R36136", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R36137() As String
            Get
                Return ResourceManager.GetString("R36137", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R36138() As String
            Get
                Return ResourceManager.GetString("R36138", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R36139() As String
            Get
                Return ResourceManager.GetString("R36139", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R36140() As String
            Get
                Return ResourceManager.GetString("R36140", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R36141() As String
            Get
                Return ResourceManager.GetString("R36141", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R36142() As String
            Get
                Return ResourceManager.GetString("R36142", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R36143() As String
            Get
                Return ResourceManager.GetString("R36143", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R36144() As String
            Get
                Return ResourceManager.GetString("R36144", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R36145() As String
            Get
                Return ResourceManager.GetString("R36145", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R36146() As String
            Get
                Return ResourceManager.GetString("R36146", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R36147() As String
            Get
                Return ResourceManager.GetString("R36147", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R36148() As String
            Get
                Return ResourceManager.GetString("R36148", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R36149() As String
            Get
                Return ResourceManager.GetString("R36149", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R36150() As String
            Get
                Return ResourceManager.GetString("R36150", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R36151() As String
            Get
                Return ResourceManager.GetString("R36151", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R36152() As String
            Get
                Return ResourceManager.GetString("R36152", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R36153() As String
            Get
                Return ResourceManager.GetString("R36153", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R36154() As String
            Get
                Return ResourceManager.GetString("R36154", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R36155() As String
            Get
                Return ResourceManager.GetString("R36155", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R36156() As String
            Get
                Return ResourceManager.GetString("R36156", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R36300() As String
            Get
                Return ResourceManager.GetString("R36300", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R36301() As String
            Get
                Return ResourceManager.GetString("R36301", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R36302() As String
            Get
                Return ResourceManager.GetString("R36302", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R36303() As String
            Get
                Return ResourceManager.GetString("R36303", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R36304() As String
            Get
                Return ResourceManager.GetString("R36304", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R36305() As String
            Get
                Return ResourceManager.GetString("R36305", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R36306() As String
            Get
                Return ResourceManager.GetString("R36306", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R36307() As String
            Get
                Return ResourceManager.GetString("R36307", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R36308() As String
            Get
                Return ResourceManager.GetString("R36308", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R36309() As String
            Get
                Return ResourceManager.GetString("R36309", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R36310() As String
            Get
                Return ResourceManager.GetString("R36310", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R36311() As String
            Get
                Return ResourceManager.GetString("R36311", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R36312() As String
            Get
                Return ResourceManager.GetString("R36312", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R36313() As String
            Get
                Return ResourceManager.GetString("R36313", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R36314() As String
            Get
                Return ResourceManager.GetString("R36314", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R36315() As String
            Get
                Return ResourceManager.GetString("R36315", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R36316() As String
            Get
                Return ResourceManager.GetString("R36316", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R36317() As String
            Get
                Return ResourceManager.GetString("R36317", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R36318() As String
            Get
                Return ResourceManager.GetString("R36318", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R36319() As String
            Get
                Return ResourceManager.GetString("R36319", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R36320() As String
            Get
                Return ResourceManager.GetString("R36320", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R36321() As String
            Get
                Return ResourceManager.GetString("R36321", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R36322() As String
            Get
                Return ResourceManager.GetString("R36322", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R36323() As String
            Get
                Return ResourceManager.GetString("R36323", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R36324() As String
            Get
                Return ResourceManager.GetString("R36324", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R36325() As String
            Get
                Return ResourceManager.GetString("R36325", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R36326() As String
            Get
                Return ResourceManager.GetString("R36326", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R36327() As String
            Get
                Return ResourceManager.GetString("R36327", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R36328() As String
            Get
                Return ResourceManager.GetString("R36328", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R36329() As String
            Get
                Return ResourceManager.GetString("R36329", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R36330() As String
            Get
                Return ResourceManager.GetString("R36330", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R36331() As String
            Get
                Return ResourceManager.GetString("R36331", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R36332() As String
            Get
                Return ResourceManager.GetString("R36332", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R36333() As String
            Get
                Return ResourceManager.GetString("R36333", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R36334() As String
            Get
                Return ResourceManager.GetString("R36334", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R36335() As String
            Get
                Return ResourceManager.GetString("R36335", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R36336() As String
            Get
                Return ResourceManager.GetString("R36336", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R36337() As String
            Get
                Return ResourceManager.GetString("R36337", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R36338() As String
            Get
                Return ResourceManager.GetString("R36338", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R36339() As String
            Get
                Return ResourceManager.GetString("R36339", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R36340() As String
            Get
                Return ResourceManager.GetString("R36340", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R36341() As String
            Get
                Return ResourceManager.GetString("R36341", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R36342() As String
            Get
                Return ResourceManager.GetString("R36342", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R36343() As String
            Get
                Return ResourceManager.GetString("R36343", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R36344() As String
            Get
                Return ResourceManager.GetString("R36344", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R36345() As String
            Get
                Return ResourceManager.GetString("R36345", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R36346() As String
            Get
                Return ResourceManager.GetString("R36346", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R36347() As String
            Get
                Return ResourceManager.GetString("R36347", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R36348() As String
            Get
                Return ResourceManager.GetString("R36348", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R36349() As String
            Get
                Return ResourceManager.GetString("R36349", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R36350() As String
            Get
                Return ResourceManager.GetString("R36350", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R36351() As String
            Get
                Return ResourceManager.GetString("R36351", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R36352() As String
            Get
                Return ResourceManager.GetString("R36352", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R36353() As String
            Get
                Return ResourceManager.GetString("R36353", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R36354() As String
            Get
                Return ResourceManager.GetString("R36354", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R36355() As String
            Get
                Return ResourceManager.GetString("R36355", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R36356() As String
            Get
                Return ResourceManager.GetString("R36356", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R36357() As String
            Get
                Return ResourceManager.GetString("R36357", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R36358() As String
            Get
                Return ResourceManager.GetString("R36358", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R36359() As String
            Get
                Return ResourceManager.GetString("R36359", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R36360() As String
            Get
                Return ResourceManager.GetString("R36360", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R36361() As String
            Get
                Return ResourceManager.GetString("R36361", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R36362() As String
            Get
                Return ResourceManager.GetString("R36362", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R36363() As String
            Get
                Return ResourceManager.GetString("R36363", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R36364() As String
            Get
                Return ResourceManager.GetString("R36364", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R36365() As String
            Get
                Return ResourceManager.GetString("R36365", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R36366() As String
            Get
                Return ResourceManager.GetString("R36366", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R36367() As String
            Get
                Return ResourceManager.GetString("R36367", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R36368() As String
            Get
                Return ResourceManager.GetString("R36368", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R36369() As String
            Get
                Return ResourceManager.GetString("R36369", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R36370() As String
            Get
                Return ResourceManager.GetString("R36370", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R36700() As String
            Get
                Return ResourceManager.GetString("R36700", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R36701() As String
            Get
                Return ResourceManager.GetString("R36701", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R36702() As String
            Get
                Return ResourceManager.GetString("R36702", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R36703() As String
            Get
                Return ResourceManager.GetString("R36703", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R36704() As String
            Get
                Return ResourceManager.GetString("R36704", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R36705() As String
            Get
                Return ResourceManager.GetString("R36705", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R36706() As String
            Get
                Return ResourceManager.GetString("R36706", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R36707() As String
            Get
                Return ResourceManager.GetString("R36707", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R36708() As String
            Get
                Return ResourceManager.GetString("R36708", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R36709() As String
            Get
                Return ResourceManager.GetString("R36709", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R36710() As String
            Get
                Return ResourceManager.GetString("R36710", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R36711() As String
            Get
                Return ResourceManager.GetString("R36711", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R36712() As String
            Get
                Return ResourceManager.GetString("R36712", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R36713() As String
            Get
                Return ResourceManager.GetString("R36713", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R36800() As String
            Get
                Return ResourceManager.GetString("R36800", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R36802() As String
            Get
                Return ResourceManager.GetString("R36802", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R36803() As String
            Get
                Return ResourceManager.GetString("R36803", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R36804() As String
            Get
                Return ResourceManager.GetString("R36804", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R36805() As String
            Get
                Return ResourceManager.GetString("R36805", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R36806() As String
            Get
                Return ResourceManager.GetString("R36806", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R36807() As String
            Get
                Return ResourceManager.GetString("R36807", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R36808() As String
            Get
                Return ResourceManager.GetString("R36808", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R36809() As String
            Get
                Return ResourceManager.GetString("R36809", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R36810() As String
            Get
                Return ResourceManager.GetString("R36810", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R36811() As String
            Get
                Return ResourceManager.GetString("R36811", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R36812() As String
            Get
                Return ResourceManager.GetString("R36812", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R36813() As String
            Get
                Return ResourceManager.GetString("R36813", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R36814() As String
            Get
                Return ResourceManager.GetString("R36814", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R36815() As String
            Get
                Return ResourceManager.GetString("R36815", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R36816() As String
            Get
                Return ResourceManager.GetString("R36816", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R36817() As String
            Get
                Return ResourceManager.GetString("R36817", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R36818() As String
            Get
                Return ResourceManager.GetString("R36818", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R36819() As String
            Get
                Return ResourceManager.GetString("R36819", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R36820() As String
            Get
                Return ResourceManager.GetString("R36820", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R36821() As String
            Get
                Return ResourceManager.GetString("R36821", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R36822() As String
            Get
                Return ResourceManager.GetString("R36822", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R36823() As String
            Get
                Return ResourceManager.GetString("R36823", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R36900() As String
            Get
                Return ResourceManager.GetString("R36900", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R36901() As String
            Get
                Return ResourceManager.GetString("R36901", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R36902() As String
            Get
                Return ResourceManager.GetString("R36902", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R36903() As String
            Get
                Return ResourceManager.GetString("R36903", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R36904() As String
            Get
                Return ResourceManager.GetString("R36904", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R36905() As String
            Get
                Return ResourceManager.GetString("R36905", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R36906() As String
            Get
                Return ResourceManager.GetString("R36906", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R36907() As String
            Get
                Return ResourceManager.GetString("R36907", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R36908() As String
            Get
                Return ResourceManager.GetString("R36908", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R36909() As String
            Get
                Return ResourceManager.GetString("R36909", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R37() As String
            Get
                Return ResourceManager.GetString("R37", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R37000() As String
            Get
                Return ResourceManager.GetString("R37000", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R37002() As String
            Get
                Return ResourceManager.GetString("R37002", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R37003() As String
            Get
                Return ResourceManager.GetString("R37003", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R37004() As String
            Get
                Return ResourceManager.GetString("R37004", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R37005() As String
            Get
                Return ResourceManager.GetString("R37005", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R37006() As String
            Get
                Return ResourceManager.GetString("R37006", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R37007() As String
            Get
                Return ResourceManager.GetString("R37007", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R37008() As String
            Get
                Return ResourceManager.GetString("R37008", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R37009() As String
            Get
                Return ResourceManager.GetString("R37009", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R37010() As String
            Get
                Return ResourceManager.GetString("R37010", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R37011() As String
            Get
                Return ResourceManager.GetString("R37011", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R37012() As String
            Get
                Return ResourceManager.GetString("R37012", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R37013() As String
            Get
                Return ResourceManager.GetString("R37013", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R37014() As String
            Get
                Return ResourceManager.GetString("R37014", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R37015() As String
            Get
                Return ResourceManager.GetString("R37015", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R37016() As String
            Get
                Return ResourceManager.GetString("R37016", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R37017() As String
            Get
                Return ResourceManager.GetString("R37017", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R37018() As String
            Get
                Return ResourceManager.GetString("R37018", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R37019() As String
            Get
                Return ResourceManager.GetString("R37019", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R37020() As String
            Get
                Return ResourceManager.GetString("R37020", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R37021() As String
            Get
                Return ResourceManager.GetString("R37021", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R37022() As String
            Get
                Return ResourceManager.GetString("R37022", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R37023() As String
            Get
                Return ResourceManager.GetString("R37023", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R37024() As String
            Get
                Return ResourceManager.GetString("R37024", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R37025() As String
            Get
                Return ResourceManager.GetString("R37025", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R37026() As String
            Get
                Return ResourceManager.GetString("R37026", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R37027() As String
            Get
                Return ResourceManager.GetString("R37027", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R37028() As String
            Get
                Return ResourceManager.GetString("R37028", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R37029() As String
            Get
                Return ResourceManager.GetString("R37029", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R37030() As String
            Get
                Return ResourceManager.GetString("R37030", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R37031() As String
            Get
                Return ResourceManager.GetString("R37031", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R37032() As String
            Get
                Return ResourceManager.GetString("R37032", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R37033() As String
            Get
                Return ResourceManager.GetString("R37033", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R37034() As String
            Get
                Return ResourceManager.GetString("R37034", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R37035() As String
            Get
                Return ResourceManager.GetString("R37035", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R37036() As String
            Get
                Return ResourceManager.GetString("R37036", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R37037() As String
            Get
                Return ResourceManager.GetString("R37037", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R37038() As String
            Get
                Return ResourceManager.GetString("R37038", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R37039() As String
            Get
                Return ResourceManager.GetString("R37039", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R37040() As String
            Get
                Return ResourceManager.GetString("R37040", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R37041() As String
            Get
                Return ResourceManager.GetString("R37041", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R37400() As String
            Get
                Return ResourceManager.GetString("R37400", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R37402() As String
            Get
                Return ResourceManager.GetString("R37402", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R37403() As String
            Get
                Return ResourceManager.GetString("R37403", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R37404() As String
            Get
                Return ResourceManager.GetString("R37404", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R37405() As String
            Get
                Return ResourceManager.GetString("R37405", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R37406() As String
            Get
                Return ResourceManager.GetString("R37406", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R37407() As String
            Get
                Return ResourceManager.GetString("R37407", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R37408() As String
            Get
                Return ResourceManager.GetString("R37408", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R37409() As String
            Get
                Return ResourceManager.GetString("R37409", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R37410() As String
            Get
                Return ResourceManager.GetString("R37410", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R37411() As String
            Get
                Return ResourceManager.GetString("R37411", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R37412() As String
            Get
                Return ResourceManager.GetString("R37412", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R37413() As String
            Get
                Return ResourceManager.GetString("R37413", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R37414() As String
            Get
                Return ResourceManager.GetString("R37414", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R37415() As String
            Get
                Return ResourceManager.GetString("R37415", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R37416() As String
            Get
                Return ResourceManager.GetString("R37416", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R37417() As String
            Get
                Return ResourceManager.GetString("R37417", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R37418() As String
            Get
                Return ResourceManager.GetString("R37418", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R37419() As String
            Get
                Return ResourceManager.GetString("R37419", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R37420() As String
            Get
                Return ResourceManager.GetString("R37420", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R37421() As String
            Get
                Return ResourceManager.GetString("R37421", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R37422() As String
            Get
                Return ResourceManager.GetString("R37422", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R37423() As String
            Get
                Return ResourceManager.GetString("R37423", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R37424() As String
            Get
                Return ResourceManager.GetString("R37424", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R37425() As String
            Get
                Return ResourceManager.GetString("R37425", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R37501() As String
            Get
                Return ResourceManager.GetString("R37501", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R37502() As String
            Get
                Return ResourceManager.GetString("R37502", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R37503() As String
            Get
                Return ResourceManager.GetString("R37503", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R37504() As String
            Get
                Return ResourceManager.GetString("R37504", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R37505() As String
            Get
                Return ResourceManager.GetString("R37505", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R37506() As String
            Get
                Return ResourceManager.GetString("R37506", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R37507() As String
            Get
                Return ResourceManager.GetString("R37507", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R37508() As String
            Get
                Return ResourceManager.GetString("R37508", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R37509() As String
            Get
                Return ResourceManager.GetString("R37509", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R37510() As String
            Get
                Return ResourceManager.GetString("R37510", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R37511() As String
            Get
                Return ResourceManager.GetString("R37511", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R37512() As String
            Get
                Return ResourceManager.GetString("R37512", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R37601() As String
            Get
                Return ResourceManager.GetString("R37601", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R37602() As String
            Get
                Return ResourceManager.GetString("R37602", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R37603() As String
            Get
                Return ResourceManager.GetString("R37603", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R37604() As String
            Get
                Return ResourceManager.GetString("R37604", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R37605() As String
            Get
                Return ResourceManager.GetString("R37605", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R37606() As String
            Get
                Return ResourceManager.GetString("R37606", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R37607() As String
            Get
                Return ResourceManager.GetString("R37607", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R37608() As String
            Get
                Return ResourceManager.GetString("R37608", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R37609() As String
            Get
                Return ResourceManager.GetString("R37609", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R37610() As String
            Get
                Return ResourceManager.GetString("R37610", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R37611() As String
            Get
                Return ResourceManager.GetString("R37611", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R37612() As String
            Get
                Return ResourceManager.GetString("R37612", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R37613() As String
            Get
                Return ResourceManager.GetString("R37613", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R37614() As String
            Get
                Return ResourceManager.GetString("R37614", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R37615() As String
            Get
                Return ResourceManager.GetString("R37615", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R37616() As String
            Get
                Return ResourceManager.GetString("R37616", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R37617() As String
            Get
                Return ResourceManager.GetString("R37617", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R37618() As String
            Get
                Return ResourceManager.GetString("R37618", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R37619() As String
            Get
                Return ResourceManager.GetString("R37619", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R37620() As String
            Get
                Return ResourceManager.GetString("R37620", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R37621() As String
            Get
                Return ResourceManager.GetString("R37621", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R37622() As String
            Get
                Return ResourceManager.GetString("R37622", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R37623() As String
            Get
                Return ResourceManager.GetString("R37623", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R37624() As String
            Get
                Return ResourceManager.GetString("R37624", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R37625() As String
            Get
                Return ResourceManager.GetString("R37625", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R37626() As String
            Get
                Return ResourceManager.GetString("R37626", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R37627() As String
            Get
                Return ResourceManager.GetString("R37627", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R37628() As String
            Get
                Return ResourceManager.GetString("R37628", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R37629() As String
            Get
                Return ResourceManager.GetString("R37629", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R37630() As String
            Get
                Return ResourceManager.GetString("R37630", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R37631() As String
            Get
                Return ResourceManager.GetString("R37631", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R37632() As String
            Get
                Return ResourceManager.GetString("R37632", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R37633() As String
            Get
                Return ResourceManager.GetString("R37633", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R37634() As String
            Get
                Return ResourceManager.GetString("R37634", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R37635() As String
            Get
                Return ResourceManager.GetString("R37635", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R37636() As String
            Get
                Return ResourceManager.GetString("R37636", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R37637() As String
            Get
                Return ResourceManager.GetString("R37637", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R37638() As String
            Get
                Return ResourceManager.GetString("R37638", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R37639() As String
            Get
                Return ResourceManager.GetString("R37639", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R37640() As String
            Get
                Return ResourceManager.GetString("R37640", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R37641() As String
            Get
                Return ResourceManager.GetString("R37641", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R37642() As String
            Get
                Return ResourceManager.GetString("R37642", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R37643() As String
            Get
                Return ResourceManager.GetString("R37643", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R37644() As String
            Get
                Return ResourceManager.GetString("R37644", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R37645() As String
            Get
                Return ResourceManager.GetString("R37645", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R37646() As String
            Get
                Return ResourceManager.GetString("R37646", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R37647() As String
            Get
                Return ResourceManager.GetString("R37647", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R37648() As String
            Get
                Return ResourceManager.GetString("R37648", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R37649() As String
            Get
                Return ResourceManager.GetString("R37649", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R37650() As String
            Get
                Return ResourceManager.GetString("R37650", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R37651() As String
            Get
                Return ResourceManager.GetString("R37651", resourceCulture)
            End Get
        End Property
    End Class
End Namespace
