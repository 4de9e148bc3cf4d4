Namespace My.Resources

    Partial Friend Class res

        Friend Shared ReadOnly Property R24585() As String
            Get
                Return ResourceManager.GetString("R24585", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R24586() As String
            Get
                Return ResourceManager.GetString("R24586", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R24587() As String
            Get
                Return ResourceManager.GetString("R24587", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R24588() As String
            Get
                Return ResourceManager.GetString("R24588", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R24589() As String
            Get
                Return ResourceManager.GetString("R24589", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R24590() As String
            Get
                Return ResourceManager.GetString("R24590", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R24591() As String
            Get
                Return ResourceManager.GetString("R24591", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R24592() As String
            Get
                Return ResourceManager.GetString("R24592", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R24593() As String
            Get
                Return ResourceManager.GetString("R24593", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R24594() As String
            Get
                Return ResourceManager.GetString("R24594", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R24595() As String
            Get
                Return ResourceManager.GetString("R24595", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R24596() As String
            Get
                Return ResourceManager.GetString("R24596", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R24597() As String
            Get
                Return ResourceManager.GetString("R24597", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R24598() As String
            Get
                Return ResourceManager.GetString("R24598", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R24599() As String
            Get
                Return ResourceManager.GetString("R24599", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R24700() As String
            Get
                Return ResourceManager.GetString("R24700", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R24701() As String
            Get
                Return ResourceManager.GetString("R24701", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R24702() As String
            Get
                Return ResourceManager.GetString("R24702", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R24703() As String
            Get
                Return ResourceManager.GetString("R24703", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R24704() As String
            Get
                Return ResourceManager.GetString("R24704", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R24705() As String
            Get
                Return ResourceManager.GetString("R24705", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R24706() As String
            Get
                Return ResourceManager.GetString("R24706", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R24707() As String
            Get
                Return ResourceManager.GetString("R24707", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R24708() As String
            Get
                Return ResourceManager.GetString("R24708", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R24709() As String
            Get
                Return ResourceManager.GetString("R24709", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R24710() As String
            Get
                Return ResourceManager.GetString("R24710", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R24711() As String
            Get
                Return ResourceManager.GetString("R24711", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R24712() As String
            Get
                Return ResourceManager.GetString("R24712", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R24713() As String
            Get
                Return ResourceManager.GetString("R24713", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R24714() As String
            Get
                Return ResourceManager.GetString("R24714", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R24715() As String
            Get
                Return ResourceManager.GetString("R24715", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R24716() As String
            Get
                Return ResourceManager.GetString("R24716", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R24717() As String
            Get
                Return ResourceManager.GetString("R24717", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R24718() As String
            Get
                Return ResourceManager.GetString("R24718", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R24719() As String
            Get
                Return ResourceManager.GetString("R24719", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R24800() As String
            Get
                Return ResourceManager.GetString("R24800", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R24801() As String
            Get
                Return ResourceManager.GetString("R24801", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R24802() As String
            Get
                Return ResourceManager.GetString("R24802", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R24803() As String
            Get
                Return ResourceManager.GetString("R24803", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R24804() As String
            Get
                Return ResourceManager.GetString("R24804", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R24805() As String
            Get
                Return ResourceManager.GetString("R24805", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R24806() As String
            Get
                Return ResourceManager.GetString("R24806", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R24807() As String
            Get
                Return ResourceManager.GetString("R24807", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R24808() As String
            Get
                Return ResourceManager.GetString("R24808", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R24809() As String
            Get
                Return ResourceManager.GetString("R24809", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R24810() As String
            Get
                Return ResourceManager.GetString("R24810", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R24811() As String
            Get
                Return ResourceManager.GetString("R24811", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R24812() As String
            Get
                Return ResourceManager.GetString("R24812", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R24813() As String
            Get
                Return ResourceManager.GetString("R24813", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R24814() As String
            Get
                Return ResourceManager.GetString("R24814", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R24815() As String
            Get
                Return ResourceManager.GetString("R24815", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R24816() As String
            Get
                Return ResourceManager.GetString("R24816", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R24817() As String
            Get
                Return ResourceManager.GetString("R24817", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R24818() As String
            Get
                Return ResourceManager.GetString("R24818", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R24819() As String
            Get
                Return ResourceManager.GetString("R24819", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R24820() As String
            Get
                Return ResourceManager.GetString("R24820", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R24821() As String
            Get
                Return ResourceManager.GetString("R24821", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R24822() As String
            Get
                Return ResourceManager.GetString("R24822", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R24823() As String
            Get
                Return ResourceManager.GetString("R24823", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R24824() As String
            Get
                Return ResourceManager.GetString("R24824", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R24825() As String
            Get
                Return ResourceManager.GetString("R24825", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R24826() As String
            Get
                Return ResourceManager.GetString("R24826", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R24827() As String
            Get
                Return ResourceManager.GetString("R24827", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R24828() As String
            Get
                Return ResourceManager.GetString("R24828", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R24829() As String
            Get
                Return ResourceManager.GetString("R24829", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R24830() As String
            Get
                Return ResourceManager.GetString("R24830", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R24831() As String
            Get
                Return ResourceManager.GetString("R24831", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R24832() As String
            Get
                Return ResourceManager.GetString("R24832", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R24833() As String
            Get
                Return ResourceManager.GetString("R24833", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R24834() As String
            Get
                Return ResourceManager.GetString("R24834", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R24900() As String
            Get
                Return ResourceManager.GetString("R24900", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R24901() As String
            Get
                Return ResourceManager.GetString("R24901", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R24902() As String
            Get
                Return ResourceManager.GetString("R24902", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R24903() As String
            Get
                Return ResourceManager.GetString("R24903", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R24904() As String
            Get
                Return ResourceManager.GetString("R24904", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R24905() As String
            Get
                Return ResourceManager.GetString("R24905", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R24906() As String
            Get
                Return ResourceManager.GetString("R24906", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R24907() As String
            Get
                Return ResourceManager.GetString("R24907", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R24908() As String
            Get
                Return ResourceManager.GetString("R24908", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R25() As String
            Get
                Return ResourceManager.GetString("R25", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R25000() As String
            Get
                Return ResourceManager.GetString("R25000", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R25001() As String
            Get
                Return ResourceManager.GetString("R25001", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R25002() As String
            Get
                Return ResourceManager.GetString("R25002", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R25003() As String
            Get
                Return ResourceManager.GetString("R25003", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R25004() As String
            Get
                Return ResourceManager.GetString("R25004", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R25005() As String
            Get
                Return ResourceManager.GetString("R25005", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R25006() As String
            Get
                Return ResourceManager.GetString("R25006", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R25007() As String
            Get
                Return ResourceManager.GetString("R25007", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R25008() As String
            Get
                Return ResourceManager.GetString("R25008", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R25009() As String
            Get
                Return ResourceManager.GetString("R25009", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R25010() As String
            Get
                Return ResourceManager.GetString("R25010", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R25011() As String
            Get
                Return ResourceManager.GetString("R25011", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R25012() As String
            Get
                Return ResourceManager.GetString("R25012", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R25100() As String
            Get
                Return ResourceManager.GetString("R25100", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R25101() As String
            Get
                Return ResourceManager.GetString("R25101", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R25102() As String
            Get
                Return ResourceManager.GetString("R25102", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R25103() As String
            Get
                Return ResourceManager.GetString("R25103", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R25104() As String
            Get
                Return ResourceManager.GetString("R25104", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R25105() As String
            Get
                Return ResourceManager.GetString("R25105", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R25106() As String
            Get
                Return ResourceManager.GetString("R25106", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R25107() As String
            Get
                Return ResourceManager.GetString("R25107", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R25108() As String
            Get
                Return ResourceManager.GetString("R25108", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R25109() As String
            Get
                Return ResourceManager.GetString("R25109", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R25110() As String
            Get
                Return ResourceManager.GetString("R25110", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R25111() As String
            Get
                Return ResourceManager.GetString("R25111", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R25112() As String
            Get
                Return ResourceManager.GetString("R25112", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R25113() As String
            Get
                Return ResourceManager.GetString("R25113", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R25114() As String
            Get
                Return ResourceManager.GetString("R25114", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R25115() As String
            Get
                Return ResourceManager.GetString("R25115", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R25116() As String
            Get
                Return ResourceManager.GetString("R25116", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R25117() As String
            Get
                Return ResourceManager.GetString("R25117", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R25118() As String
            Get
                Return ResourceManager.GetString("R25118", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R25119() As String
            Get
                Return ResourceManager.GetString("R25119", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R25120() As String
            Get
                Return ResourceManager.GetString("R25120", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R25121() As String
            Get
                Return ResourceManager.GetString("R25121", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R25122() As String
            Get
                Return ResourceManager.GetString("R25122", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R25123() As String
            Get
                Return ResourceManager.GetString("R25123", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R25124() As String
            Get
                Return ResourceManager.GetString("R25124", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R25125() As String
            Get
                Return ResourceManager.GetString("R25125", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R25126() As String
            Get
                Return ResourceManager.GetString("R25126", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R25127() As String
            Get
                Return ResourceManager.GetString("R25127", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R25128() As String
            Get
                Return ResourceManager.GetString("R25128", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R25129() As String
            Get
                Return ResourceManager.GetString("R25129", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R25200() As String
            Get
                Return ResourceManager.GetString("R25200", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R25201() As String
            Get
                Return ResourceManager.GetString("R25201", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R25202() As String
            Get
                Return ResourceManager.GetString("R25202", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R25203() As String
            Get
                Return ResourceManager.GetString("R25203", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R25204() As String
            Get
                Return ResourceManager.GetString("R25204", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R25205() As String
            Get
                Return ResourceManager.GetString("R25205", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R25206() As String
            Get
                Return ResourceManager.GetString("R25206", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R25207() As String
            Get
                Return ResourceManager.GetString("R25207", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R25208() As String
            Get
                Return ResourceManager.GetString("R25208", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R25209() As String
            Get
                Return ResourceManager.GetString("R25209", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R25210() As String
            Get
                Return ResourceManager.GetString("R25210", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R25211() As String
            Get
                Return ResourceManager.GetString("R25211", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R25212() As String
            Get
                Return ResourceManager.GetString("R25212", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R25213() As String
            Get
                Return ResourceManager.GetString("R25213", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R25214() As String
            Get
                Return ResourceManager.GetString("R25214", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R25215() As String
            Get
                Return ResourceManager.GetString("R25215", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R25216() As String
            Get
                Return ResourceManager.GetString("R25216", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R25217() As String
            Get
                Return ResourceManager.GetString("R25217", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R25218() As String
            Get
                Return ResourceManager.GetString("R25218", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R25219() As String
            Get
                Return ResourceManager.GetString("R25219", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R25220() As String
            Get
                Return ResourceManager.GetString("R25220", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R25221() As String
            Get
                Return ResourceManager.GetString("R25221", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R25222() As String
            Get
                Return ResourceManager.GetString("R25222", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R25223() As String
            Get
                Return ResourceManager.GetString("R25223", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R25224() As String
            Get
                Return ResourceManager.GetString("R25224", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R25225() As String
            Get
                Return ResourceManager.GetString("R25225", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R25226() As String
            Get
                Return ResourceManager.GetString("R25226", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R25227() As String
            Get
                Return ResourceManager.GetString("R25227", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R25300() As String
            Get
                Return ResourceManager.GetString("R25300", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R25301() As String
            Get
                Return ResourceManager.GetString("R25301", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R25302() As String
            Get
                Return ResourceManager.GetString("R25302", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R25303() As String
            Get
                Return ResourceManager.GetString("R25303", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R25304() As String
            Get
                Return ResourceManager.GetString("R25304", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R25305() As String
            Get
                Return ResourceManager.GetString("R25305", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R25306() As String
            Get
                Return ResourceManager.GetString("R25306", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R25307() As String
            Get
                Return ResourceManager.GetString("R25307", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R25308() As String
            Get
                Return ResourceManager.GetString("R25308", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R25309() As String
            Get
                Return ResourceManager.GetString("R25309", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R25310() As String
            Get
                Return ResourceManager.GetString("R25310", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R25311() As String
            Get
                Return ResourceManager.GetString("R25311", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R25312() As String
            Get
                Return ResourceManager.GetString("R25312", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R25313() As String
            Get
                Return ResourceManager.GetString("R25313", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R25314() As String
            Get
                Return ResourceManager.GetString("R25314", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R25315() As String
            Get
                Return ResourceManager.GetString("R25315", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R25316() As String
            Get
                Return ResourceManager.GetString("R25316", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R25317() As String
            Get
                Return ResourceManager.GetString("R25317", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R25318() As String
            Get
                Return ResourceManager.GetString("R25318", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R25319() As String
            Get
                Return ResourceManager.GetString("R25319", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R25320() As String
            Get
                Return ResourceManager.GetString("R25320", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R25321() As String
            Get
                Return ResourceManager.GetString("R25321", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R25400() As String
            Get
                Return ResourceManager.GetString("R25400", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R25401() As String
            Get
                Return ResourceManager.GetString("R25401", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R25402() As String
            Get
                Return ResourceManager.GetString("R25402", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R25403() As String
            Get
                Return ResourceManager.GetString("R25403", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R25404() As String
            Get
                Return ResourceManager.GetString("R25404", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R25405() As String
            Get
                Return ResourceManager.GetString("R25405", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R25406() As String
            Get
                Return ResourceManager.GetString("R25406", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R25407() As String
            Get
                Return ResourceManager.GetString("R25407", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R25408() As String
            Get
                Return ResourceManager.GetString("R25408", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R25409() As String
            Get
                Return ResourceManager.GetString("R25409", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R25410() As String
            Get
                Return ResourceManager.GetString("R25410", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R25411() As String
            Get
                Return ResourceManager.GetString("R25411", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R25412() As String
            Get
                Return ResourceManager.GetString("R25412", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R25413() As String
            Get
                Return ResourceManager.GetString("R25413", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R25414() As String
            Get
                Return ResourceManager.GetString("R25414", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R25415() As String
            Get
                Return ResourceManager.GetString("R25415", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R25416() As String
            Get
                Return ResourceManager.GetString("R25416", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R25417() As String
            Get
                Return ResourceManager.GetString("R25417", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R25418() As String
            Get
                Return ResourceManager.GetString("R25418", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R25419() As String
            Get
                Return ResourceManager.GetString("R25419", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R25420() As String
            Get
                Return ResourceManager.GetString("R25420", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R25421() As String
            Get
                Return ResourceManager.GetString("R25421", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R25422() As String
            Get
                Return ResourceManager.GetString("R25422", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R25423() As String
            Get
                Return ResourceManager.GetString("R25423", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R25424() As String
            Get
                Return ResourceManager.GetString("R25424", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R25425() As String
            Get
                Return ResourceManager.GetString("R25425", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R25426() As String
            Get
                Return ResourceManager.GetString("R25426", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R25427() As String
            Get
                Return ResourceManager.GetString("R25427", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R25428() As String
            Get
                Return ResourceManager.GetString("R25428", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R25429() As String
            Get
                Return ResourceManager.GetString("R25429", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R25600() As String
            Get
                Return ResourceManager.GetString("R25600", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R25601() As String
            Get
                Return ResourceManager.GetString("R25601", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R25602() As String
            Get
                Return ResourceManager.GetString("R25602", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R25603() As String
            Get
                Return ResourceManager.GetString("R25603", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R25604() As String
            Get
                Return ResourceManager.GetString("R25604", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R25605() As String
            Get
                Return ResourceManager.GetString("R25605", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R25606() As String
            Get
                Return ResourceManager.GetString("R25606", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R25607() As String
            Get
                Return ResourceManager.GetString("R25607", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R25608() As String
            Get
                Return ResourceManager.GetString("R25608", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R25609() As String
            Get
                Return ResourceManager.GetString("R25609", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R25610() As String
            Get
                Return ResourceManager.GetString("R25610", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R25611() As String
            Get
                Return ResourceManager.GetString("R25611", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R25612() As String
            Get
                Return ResourceManager.GetString("R25612", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R25613() As String
            Get
                Return ResourceManager.GetString("R25613", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R25614() As String
            Get
                Return ResourceManager.GetString("R25614", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R25615() As String
            Get
                Return ResourceManager.GetString("R25615", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R25616() As String
            Get
                Return ResourceManager.GetString("R25616", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R25617() As String
            Get
                Return ResourceManager.GetString("R25617", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R25618() As String
            Get
                Return ResourceManager.GetString("R25618", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R25619() As String
            Get
                Return ResourceManager.GetString("R25619", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R25620() As String
            Get
                Return ResourceManager.GetString("R25620", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R25621() As String
            Get
                Return ResourceManager.GetString("R25621", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R25622() As String
            Get
                Return ResourceManager.GetString("R25622", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R25623() As String
            Get
                Return ResourceManager.GetString("R25623", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R25624() As String
            Get
                Return ResourceManager.GetString("R25624", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R25625() As String
            Get
                Return ResourceManager.GetString("R25625", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R25626() As String
            Get
                Return ResourceManager.GetString("R25626", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R25627() As String
            Get
                Return ResourceManager.GetString("R25627", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R25628() As String
            Get
                Return ResourceManager.GetString("R25628", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R25629() As String
            Get
                Return ResourceManager.GetString("R25629", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R25630() As String
            Get
                Return ResourceManager.GetString("R25630", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R25631() As String
            Get
                Return ResourceManager.GetString("R25631", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R25632() As String
            Get
                Return ResourceManager.GetString("R25632", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R25633() As String
            Get
                Return ResourceManager.GetString("R25633", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R25634() As String
            Get
                Return ResourceManager.GetString("R25634", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R25635() As String
            Get
                Return ResourceManager.GetString("R25635", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R25636() As String
            Get
                Return ResourceManager.GetString("R25636", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R25637() As String
            Get
                Return ResourceManager.GetString("R25637", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R25638() As String
            Get
                Return ResourceManager.GetString("R25638", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R25639() As String
            Get
                Return ResourceManager.GetString("R25639", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R25640() As String
            Get
                Return ResourceManager.GetString("R25640", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R25641() As String
            Get
                Return ResourceManager.GetString("R25641", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R25642() As String
            Get
                Return ResourceManager.GetString("R25642", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R25643() As String
            Get
                Return ResourceManager.GetString("R25643", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R25644() As String
            Get
                Return ResourceManager.GetString("R25644", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R25645() As String
            Get
                Return ResourceManager.GetString("R25645", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R25646() As String
            Get
                Return ResourceManager.GetString("R25646", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R25647() As String
            Get
                Return ResourceManager.GetString("R25647", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R25648() As String
            Get
                Return ResourceManager.GetString("R25648", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R25649() As String
            Get
                Return ResourceManager.GetString("R25649", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R25650() As String
            Get
                Return ResourceManager.GetString("R25650", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R25651() As String
            Get
                Return ResourceManager.GetString("R25651", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R25652() As String
            Get
                Return ResourceManager.GetString("R25652", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R25653() As String
            Get
                Return ResourceManager.GetString("R25653", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R25654() As String
            Get
                Return ResourceManager.GetString("R25654", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R25655() As String
            Get
                Return ResourceManager.GetString("R25655", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R25656() As String
            Get
                Return ResourceManager.GetString("R25656", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R25657() As String
            Get
                Return ResourceManager.GetString("R25657", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R25658() As String
            Get
                Return ResourceManager.GetString("R25658", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R25659() As String
            Get
                Return ResourceManager.GetString("R25659", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R25660() As String
            Get
                Return ResourceManager.GetString("R25660", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R25661() As String
            Get
                Return ResourceManager.GetString("R25661", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R25662() As String
            Get
                Return ResourceManager.GetString("R25662", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R25663() As String
            Get
                Return ResourceManager.GetString("R25663", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R25664() As String
            Get
                Return ResourceManager.GetString("R25664", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R25665() As String
            Get
                Return ResourceManager.GetString("R25665", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R25666() As String
            Get
                Return ResourceManager.GetString("R25666", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R25667() As String
            Get
                Return ResourceManager.GetString("R25667", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R25668() As String
            Get
                Return ResourceManager.GetString("R25668", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R25669() As String
            Get
                Return ResourceManager.GetString("R25669", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R25670() As String
            Get
                Return ResourceManager.GetString("R25670", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R25671() As String
            Get
                Return ResourceManager.GetString("R25671", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R25672() As String
            Get
                Return ResourceManager.GetString("R25672", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R25673() As String
            Get
                Return ResourceManager.GetString("R25673", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R25674() As String
            Get
                Return ResourceManager.GetString("R25674", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R25675() As String
            Get
                Return ResourceManager.GetString("R25675", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R25676() As String
            Get
                Return ResourceManager.GetString("R25676", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R25677() As String
            Get
                Return ResourceManager.GetString("R25677", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R25678() As String
            Get
                Return ResourceManager.GetString("R25678", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R25679() As String
            Get
                Return ResourceManager.GetString("R25679", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R25680() As String
            Get
                Return ResourceManager.GetString("R25680", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R25681() As String
            Get
                Return ResourceManager.GetString("R25681", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R25682() As String
            Get
                Return ResourceManager.GetString("R25682", resourceCulture)
            End Get
        End Property
    End Class
End Namespace
