Namespace My.Resources

    Partial Friend Class res

        Friend Shared ReadOnly Property R57113() As String
            Get
                Return ResourceManager.GetString("R57113", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R57114() As String
            Get
                Return ResourceManager.GetString("R57114", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R57115() As String
            Get
                Return ResourceManager.GetString("R57115", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R57116() As String
            Get
                Return ResourceManager.GetString("R57116", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R57117() As String
            Get
                Return ResourceManager.GetString("R57117", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R5718() As String
            Get
                Return ResourceManager.GetString("R5718", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R5719() As String
            Get
                Return ResourceManager.GetString("R5719", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R5720() As String
            Get
                Return ResourceManager.GetString("R5720", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R57200() As String
            Get
                Return ResourceManager.GetString("R57200", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R57201() As String
            Get
                Return ResourceManager.GetString("R57201", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R57202() As String
            Get
                Return ResourceManager.GetString("R57202", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R5721() As String
            Get
                Return ResourceManager.GetString("R5721", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R5722() As String
            Get
                Return ResourceManager.GetString("R5722", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R5723() As String
            Get
                Return ResourceManager.GetString("R5723", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R5725() As String
            Get
                Return ResourceManager.GetString("R5725", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R5726() As String
            Get
                Return ResourceManager.GetString("R5726", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R5727() As String
            Get
                Return ResourceManager.GetString("R5727", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R5728() As String
            Get
                Return ResourceManager.GetString("R5728", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R5729() As String
            Get
                Return ResourceManager.GetString("R5729", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R5730() As String
            Get
                Return ResourceManager.GetString("R5730", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R57300() As String
            Get
                Return ResourceManager.GetString("R57300", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R57301() As String
            Get
                Return ResourceManager.GetString("R57301", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R57302() As String
            Get
                Return ResourceManager.GetString("R57302", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R57303() As String
            Get
                Return ResourceManager.GetString("R57303", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R57304() As String
            Get
                Return ResourceManager.GetString("R57304", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R57305() As String
            Get
                Return ResourceManager.GetString("R57305", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R57306() As String
            Get
                Return ResourceManager.GetString("R57306", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R57307() As String
            Get
                Return ResourceManager.GetString("R57307", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R57308() As String
            Get
                Return ResourceManager.GetString("R57308", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R57309() As String
            Get
                Return ResourceManager.GetString("R57309", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R5731() As String
            Get
                Return ResourceManager.GetString("R5731", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R57312() As String
            Get
                Return ResourceManager.GetString("R57312", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R57313() As String
            Get
                Return ResourceManager.GetString("R57313", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R57314() As String
            Get
                Return ResourceManager.GetString("R57314", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R57315() As String
            Get
                Return ResourceManager.GetString("R57315", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R57316() As String
            Get
                Return ResourceManager.GetString("R57316", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R57317() As String
            Get
                Return ResourceManager.GetString("R57317", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R57318() As String
            Get
                Return ResourceManager.GetString("R57318", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R57319() As String
            Get
                Return ResourceManager.GetString("R57319", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R5732() As String
            Get
                Return ResourceManager.GetString("R5732", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R57320() As String
            Get
                Return ResourceManager.GetString("R57320", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R57321() As String
            Get
                Return ResourceManager.GetString("R57321", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R57322() As String
            Get
                Return ResourceManager.GetString("R57322", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R57323() As String
            Get
                Return ResourceManager.GetString("R57323", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R5733() As String
            Get
                Return ResourceManager.GetString("R5733", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R5734() As String
            Get
                Return ResourceManager.GetString("R5734", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R5735() As String
            Get
                Return ResourceManager.GetString("R5735", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R5736() As String
            Get
                Return ResourceManager.GetString("R5736", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R5737() As String
            Get
                Return ResourceManager.GetString("R5737", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R5738() As String
            Get
                Return ResourceManager.GetString("R5738", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R5739() As String
            Get
                Return ResourceManager.GetString("R5739", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R5740() As String
            Get
                Return ResourceManager.GetString("R5740", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R57400() As String
            Get
                Return ResourceManager.GetString("R57400", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R57401() As String
            Get
                Return ResourceManager.GetString("R57401", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R57402() As String
            Get
                Return ResourceManager.GetString("R57402", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R57403() As String
            Get
                Return ResourceManager.GetString("R57403", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R5741() As String
            Get
                Return ResourceManager.GetString("R5741", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R5742() As String
            Get
                Return ResourceManager.GetString("R5742", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R5743() As String
            Get
                Return ResourceManager.GetString("R5743", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R5744() As String
            Get
                Return ResourceManager.GetString("R5744", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R5745() As String
            Get
                Return ResourceManager.GetString("R5745", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R5746() As String
            Get
                Return ResourceManager.GetString("R5746", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R5747() As String
            Get
                Return ResourceManager.GetString("R5747", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R5748() As String
            Get
                Return ResourceManager.GetString("R5748", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R5749() As String
            Get
                Return ResourceManager.GetString("R5749", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R5750() As String
            Get
                Return ResourceManager.GetString("R5750", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R57500() As String
            Get
                Return ResourceManager.GetString("R57500", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R57501() As String
            Get
                Return ResourceManager.GetString("R57501", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R57502() As String
            Get
                Return ResourceManager.GetString("R57502", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R57503() As String
            Get
                Return ResourceManager.GetString("R57503", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R57504() As String
            Get
                Return ResourceManager.GetString("R57504", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R57505() As String
            Get
                Return ResourceManager.GetString("R57505", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R57506() As String
            Get
                Return ResourceManager.GetString("R57506", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R57507() As String
            Get
                Return ResourceManager.GetString("R57507", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R5751() As String
            Get
                Return ResourceManager.GetString("R5751", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R57600() As String
            Get
                Return ResourceManager.GetString("R57600", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R57601() As String
            Get
                Return ResourceManager.GetString("R57601", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R57602() As String
            Get
                Return ResourceManager.GetString("R57602", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R57603() As String
            Get
                Return ResourceManager.GetString("R57603", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R57700() As String
            Get
                Return ResourceManager.GetString("R57700", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R57701() As String
            Get
                Return ResourceManager.GetString("R57701", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R57702() As String
            Get
                Return ResourceManager.GetString("R57702", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R57703() As String
            Get
                Return ResourceManager.GetString("R57703", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R57704() As String
            Get
                Return ResourceManager.GetString("R57704", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R57705() As String
            Get
                Return ResourceManager.GetString("R57705", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R57706() As String
            Get
                Return ResourceManager.GetString("R57706", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R57707() As String
            Get
                Return ResourceManager.GetString("R57707", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R57708() As String
            Get
                Return ResourceManager.GetString("R57708", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R57709() As String
            Get
                Return ResourceManager.GetString("R57709", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R57710() As String
            Get
                Return ResourceManager.GetString("R57710", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R57711() As String
            Get
                Return ResourceManager.GetString("R57711", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R57712() As String
            Get
                Return ResourceManager.GetString("R57712", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R57713() As String
            Get
                Return ResourceManager.GetString("R57713", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R57714() As String
            Get
                Return ResourceManager.GetString("R57714", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R57715() As String
            Get
                Return ResourceManager.GetString("R57715", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R57716() As String
            Get
                Return ResourceManager.GetString("R57716", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R57717() As String
            Get
                Return ResourceManager.GetString("R57717", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R57718() As String
            Get
                Return ResourceManager.GetString("R57718", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R57719() As String
            Get
                Return ResourceManager.GetString("R57719", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R57720() As String
            Get
                Return ResourceManager.GetString("R57720", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R57721() As String
            Get
                Return ResourceManager.GetString("R57721", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R57722() As String
            Get
                Return ResourceManager.GetString("R57722", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R57723() As String
            Get
                Return ResourceManager.GetString("R57723", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R57724() As String
            Get
                Return ResourceManager.GetString("R57724", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R57725() As String
            Get
                Return ResourceManager.GetString("R57725", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R57726() As String
            Get
                Return ResourceManager.GetString("R57726", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R57727() As String
            Get
                Return ResourceManager.GetString("R57727", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R57728() As String
            Get
                Return ResourceManager.GetString("R57728", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R57729() As String
            Get
                Return ResourceManager.GetString("R57729", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R57730() As String
            Get
                Return ResourceManager.GetString("R57730", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R57731() As String
            Get
                Return ResourceManager.GetString("R57731", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R57732() As String
            Get
                Return ResourceManager.GetString("R57732", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R57733() As String
            Get
                Return ResourceManager.GetString("R57733", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R57734() As String
            Get
                Return ResourceManager.GetString("R57734", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R57735() As String
            Get
                Return ResourceManager.GetString("R57735", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R57736() As String
            Get
                Return ResourceManager.GetString("R57736", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R57737() As String
            Get
                Return ResourceManager.GetString("R57737", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R57738() As String
            Get
                Return ResourceManager.GetString("R57738", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R57739() As String
            Get
                Return ResourceManager.GetString("R57739", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R57740() As String
            Get
                Return ResourceManager.GetString("R57740", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R57741() As String
            Get
                Return ResourceManager.GetString("R57741", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R57742() As String
            Get
                Return ResourceManager.GetString("R57742", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R57743() As String
            Get
                Return ResourceManager.GetString("R57743", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R57744() As String
            Get
                Return ResourceManager.GetString("R57744", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R57745() As String
            Get
                Return ResourceManager.GetString("R57745", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R57746() As String
            Get
                Return ResourceManager.GetString("R57746", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R57747() As String
            Get
                Return ResourceManager.GetString("R57747", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R57748() As String
            Get
                Return ResourceManager.GetString("R57748", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R57749() As String
            Get
                Return ResourceManager.GetString("R57749", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R57750() As String
            Get
                Return ResourceManager.GetString("R57750", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R57751() As String
            Get
                Return ResourceManager.GetString("R57751", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R57752() As String
            Get
                Return ResourceManager.GetString("R57752", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R57753() As String
            Get
                Return ResourceManager.GetString("R57753", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R578() As String
            Get
                Return ResourceManager.GetString("R578", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R57800() As String
            Get
                Return ResourceManager.GetString("R57800", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R57801() As String
            Get
                Return ResourceManager.GetString("R57801", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R57802() As String
            Get
                Return ResourceManager.GetString("R57802", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R57803() As String
            Get
                Return ResourceManager.GetString("R57803", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R57804() As String
            Get
                Return ResourceManager.GetString("R57804", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R57805() As String
            Get
                Return ResourceManager.GetString("R57805", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R57806() As String
            Get
                Return ResourceManager.GetString("R57806", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R57807() As String
            Get
                Return ResourceManager.GetString("R57807", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R57808() As String
            Get
                Return ResourceManager.GetString("R57808", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R57810() As String
            Get
                Return ResourceManager.GetString("R57810", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R57900() As String
            Get
                Return ResourceManager.GetString("R57900", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R57901() As String
            Get
                Return ResourceManager.GetString("R57901", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R57902() As String
            Get
                Return ResourceManager.GetString("R57902", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R57903() As String
            Get
                Return ResourceManager.GetString("R57903", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R57904() As String
            Get
                Return ResourceManager.GetString("R57904", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R57905() As String
            Get
                Return ResourceManager.GetString("R57905", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R58() As String
            Get
                Return ResourceManager.GetString("R58", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R58000() As String
            Get
                Return ResourceManager.GetString("R58000", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R58001() As String
            Get
                Return ResourceManager.GetString("R58001", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R58002() As String
            Get
                Return ResourceManager.GetString("R58002", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R58003() As String
            Get
                Return ResourceManager.GetString("R58003", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R58004() As String
            Get
                Return ResourceManager.GetString("R58004", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R58005() As String
            Get
                Return ResourceManager.GetString("R58005", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R58006() As String
            Get
                Return ResourceManager.GetString("R58006", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R58007() As String
            Get
                Return ResourceManager.GetString("R58007", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R58008() As String
            Get
                Return ResourceManager.GetString("R58008", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R58009() As String
            Get
                Return ResourceManager.GetString("R58009", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R58010() As String
            Get
                Return ResourceManager.GetString("R58010", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R58011() As String
            Get
                Return ResourceManager.GetString("R58011", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R58012() As String
            Get
                Return ResourceManager.GetString("R58012", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R58013() As String
            Get
                Return ResourceManager.GetString("R58013", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R58014() As String
            Get
                Return ResourceManager.GetString("R58014", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R58015() As String
            Get
                Return ResourceManager.GetString("R58015", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R58016() As String
            Get
                Return ResourceManager.GetString("R58016", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R58100() As String
            Get
                Return ResourceManager.GetString("R58100", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R58101() As String
            Get
                Return ResourceManager.GetString("R58101", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R58102() As String
            Get
                Return ResourceManager.GetString("R58102", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R58103() As String
            Get
                Return ResourceManager.GetString("R58103", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R58104() As String
            Get
                Return ResourceManager.GetString("R58104", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R58105() As String
            Get
                Return ResourceManager.GetString("R58105", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R58106() As String
            Get
                Return ResourceManager.GetString("R58106", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R58107() As String
            Get
                Return ResourceManager.GetString("R58107", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R58108() As String
            Get
                Return ResourceManager.GetString("R58108", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R58109() As String
            Get
                Return ResourceManager.GetString("R58109", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R58200() As String
            Get
                Return ResourceManager.GetString("R58200", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R58201() As String
            Get
                Return ResourceManager.GetString("R58201", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R58202() As String
            Get
                Return ResourceManager.GetString("R58202", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R58203() As String
            Get
                Return ResourceManager.GetString("R58203", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R58204() As String
            Get
                Return ResourceManager.GetString("R58204", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R58205() As String
            Get
                Return ResourceManager.GetString("R58205", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R58206() As String
            Get
                Return ResourceManager.GetString("R58206", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R58207() As String
            Get
                Return ResourceManager.GetString("R58207", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R58208() As String
            Get
                Return ResourceManager.GetString("R58208", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R58209() As String
            Get
                Return ResourceManager.GetString("R58209", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R58210() As String
            Get
                Return ResourceManager.GetString("R58210", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R58211() As String
            Get
                Return ResourceManager.GetString("R58211", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R58212() As String
            Get
                Return ResourceManager.GetString("R58212", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R58300() As String
            Get
                Return ResourceManager.GetString("R58300", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R58301() As String
            Get
                Return ResourceManager.GetString("R58301", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R58302() As String
            Get
                Return ResourceManager.GetString("R58302", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R58303() As String
            Get
                Return ResourceManager.GetString("R58303", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R58304() As String
            Get
                Return ResourceManager.GetString("R58304", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R58400() As String
            Get
                Return ResourceManager.GetString("R58400", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R58401() As String
            Get
                Return ResourceManager.GetString("R58401", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R58402() As String
            Get
                Return ResourceManager.GetString("R58402", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R58403() As String
            Get
                Return ResourceManager.GetString("R58403", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R58404() As String
            Get
                Return ResourceManager.GetString("R58404", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R58405() As String
            Get
                Return ResourceManager.GetString("R58405", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R58406() As String
            Get
                Return ResourceManager.GetString("R58406", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R58407() As String
            Get
                Return ResourceManager.GetString("R58407", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R58408() As String
            Get
                Return ResourceManager.GetString("R58408", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R58409() As String
            Get
                Return ResourceManager.GetString("R58409", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R58410() As String
            Get
                Return ResourceManager.GetString("R58410", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R58411() As String
            Get
                Return ResourceManager.GetString("R58411", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R58412() As String
            Get
                Return ResourceManager.GetString("R58412", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R58413() As String
            Get
                Return ResourceManager.GetString("R58413", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R58414() As String
            Get
                Return ResourceManager.GetString("R58414", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R58415() As String
            Get
                Return ResourceManager.GetString("R58415", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R58416() As String
            Get
                Return ResourceManager.GetString("R58416", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R58417() As String
            Get
                Return ResourceManager.GetString("R58417", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R58418() As String
            Get
                Return ResourceManager.GetString("R58418", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R58419() As String
            Get
                Return ResourceManager.GetString("R58419", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R58501() As String
            Get
                Return ResourceManager.GetString("R58501", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R58502() As String
            Get
                Return ResourceManager.GetString("R58502", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R58503() As String
            Get
                Return ResourceManager.GetString("R58503", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R58504() As String
            Get
                Return ResourceManager.GetString("R58504", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R58505() As String
            Get
                Return ResourceManager.GetString("R58505", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R58506() As String
            Get
                Return ResourceManager.GetString("R58506", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R58507() As String
            Get
                Return ResourceManager.GetString("R58507", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R58508() As String
            Get
                Return ResourceManager.GetString("R58508", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R58509() As String
            Get
                Return ResourceManager.GetString("R58509", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R58510() As String
            Get
                Return ResourceManager.GetString("R58510", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R58511() As String
            Get
                Return ResourceManager.GetString("R58511", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R58512() As String
            Get
                Return ResourceManager.GetString("R58512", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R58513() As String
            Get
                Return ResourceManager.GetString("R58513", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R58514() As String
            Get
                Return ResourceManager.GetString("R58514", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R58515() As String
            Get
                Return ResourceManager.GetString("R58515", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R58516() As String
            Get
                Return ResourceManager.GetString("R58516", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R58517() As String
            Get
                Return ResourceManager.GetString("R58517", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R58518() As String
            Get
                Return ResourceManager.GetString("R58518", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R58519() As String
            Get
                Return ResourceManager.GetString("R58519", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R58520() As String
            Get
                Return ResourceManager.GetString("R58520", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R58521() As String
            Get
                Return ResourceManager.GetString("R58521", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R58522() As String
            Get
                Return ResourceManager.GetString("R58522", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R58523() As String
            Get
                Return ResourceManager.GetString("R58523", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R58524() As String
            Get
                Return ResourceManager.GetString("R58524", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R58525() As String
            Get
                Return ResourceManager.GetString("R58525", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R58526() As String
            Get
                Return ResourceManager.GetString("R58526", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R58527() As String
            Get
                Return ResourceManager.GetString("R58527", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R58528() As String
            Get
                Return ResourceManager.GetString("R58528", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R58529() As String
            Get
                Return ResourceManager.GetString("R58529", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R58530() As String
            Get
                Return ResourceManager.GetString("R58530", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R58531() As String
            Get
                Return ResourceManager.GetString("R58531", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R58532() As String
            Get
                Return ResourceManager.GetString("R58532", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R58533() As String
            Get
                Return ResourceManager.GetString("R58533", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R58534() As String
            Get
                Return ResourceManager.GetString("R58534", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R58535() As String
            Get
                Return ResourceManager.GetString("R58535", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R58536() As String
            Get
                Return ResourceManager.GetString("R58536", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R58600() As String
            Get
                Return ResourceManager.GetString("R58600", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R58601() As String
            Get
                Return ResourceManager.GetString("R58601", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R58602() As String
            Get
                Return ResourceManager.GetString("R58602", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R58603() As String
            Get
                Return ResourceManager.GetString("R58603", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R58604() As String
            Get
                Return ResourceManager.GetString("R58604", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R58605() As String
            Get
                Return ResourceManager.GetString("R58605", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R58606() As String
            Get
                Return ResourceManager.GetString("R58606", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R58607() As String
            Get
                Return ResourceManager.GetString("R58607", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R58608() As String
            Get
                Return ResourceManager.GetString("R58608", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R58609() As String
            Get
                Return ResourceManager.GetString("R58609", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R58610() As String
            Get
                Return ResourceManager.GetString("R58610", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R58611() As String
            Get
                Return ResourceManager.GetString("R58611", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R58700() As String
            Get
                Return ResourceManager.GetString("R58700", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R58701() As String
            Get
                Return ResourceManager.GetString("R58701", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R58702() As String
            Get
                Return ResourceManager.GetString("R58702", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R58703() As String
            Get
                Return ResourceManager.GetString("R58703", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R58704() As String
            Get
                Return ResourceManager.GetString("R58704", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R58705() As String
            Get
                Return ResourceManager.GetString("R58705", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R58706() As String
            Get
                Return ResourceManager.GetString("R58706", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R58707() As String
            Get
                Return ResourceManager.GetString("R58707", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R58708() As String
            Get
                Return ResourceManager.GetString("R58708", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R58709() As String
            Get
                Return ResourceManager.GetString("R58709", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R58710() As String
            Get
                Return ResourceManager.GetString("R58710", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R58711() As String
            Get
                Return ResourceManager.GetString("R58711", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R58800() As String
            Get
                Return ResourceManager.GetString("R58800", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R58801() As String
            Get
                Return ResourceManager.GetString("R58801", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R58802() As String
            Get
                Return ResourceManager.GetString("R58802", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R58803() As String
            Get
                Return ResourceManager.GetString("R58803", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R58804() As String
            Get
                Return ResourceManager.GetString("R58804", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R58805() As String
            Get
                Return ResourceManager.GetString("R58805", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R58806() As String
            Get
                Return ResourceManager.GetString("R58806", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R58807() As String
            Get
                Return ResourceManager.GetString("R58807", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R58808() As String
            Get
                Return ResourceManager.GetString("R58808", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R58809() As String
            Get
                Return ResourceManager.GetString("R58809", resourceCulture)
            End Get
        End Property

    End Class
End Namespace
