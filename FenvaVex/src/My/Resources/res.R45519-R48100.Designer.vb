Namespace My.Resources

    Partial Friend Class res

        Friend Shared ReadOnly Property R45519() As String
            Get
                Return ResourceManager.GetString("R45519", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R45520() As String
            Get
                Return ResourceManager.GetString("R45520", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R45521() As String
            Get
                Return ResourceManager.GetString("R45521", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R45522() As String
            Get
                Return ResourceManager.GetString("R45522", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R45523() As String
            Get
                Return ResourceManager.GetString("R45523", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R45524() As String
            Get
                Return ResourceManager.GetString("R45524", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R45525() As String
            Get
                Return ResourceManager.GetString("R45525", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R45526() As String
            Get
                Return ResourceManager.GetString("R45526", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R45527() As String
            Get
                Return ResourceManager.GetString("R45527", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R45528() As String
            Get
                Return ResourceManager.GetString("R45528", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R45529() As String
            Get
                Return ResourceManager.GetString("R45529", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R45530() As String
            Get
                Return ResourceManager.GetString("R45530", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R45531() As String
            Get
                Return ResourceManager.GetString("R45531", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R45532() As String
            Get
                Return ResourceManager.GetString("R45532", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R45533() As String
            Get
                Return ResourceManager.GetString("R45533", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R45534() As String
            Get
                Return ResourceManager.GetString("R45534", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R45535() As String
            Get
                Return ResourceManager.GetString("R45535", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R45536() As String
            Get
                Return ResourceManager.GetString("R45536", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R45537() As String
            Get
                Return ResourceManager.GetString("R45537", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R45538() As String
            Get
                Return ResourceManager.GetString("R45538", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R45539() As String
            Get
                Return ResourceManager.GetString("R45539", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R45540() As String
            Get
                Return ResourceManager.GetString("R45540", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R45541() As String
            Get
                Return ResourceManager.GetString("R45541", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R45542() As String
            Get
                Return ResourceManager.GetString("R45542", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R45543() As String
            Get
                Return ResourceManager.GetString("R45543", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R45544() As String
            Get
                Return ResourceManager.GetString("R45544", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R45545() As String
            Get
                Return ResourceManager.GetString("R45545", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R45546() As String
            Get
                Return ResourceManager.GetString("R45546", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R45547() As String
            Get
                Return ResourceManager.GetString("R45547", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R45548() As String
            Get
                Return ResourceManager.GetString("R45548", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R45549() As String
            Get
                Return ResourceManager.GetString("R45549", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R45550() As String
            Get
                Return ResourceManager.GetString("R45550", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R45551() As String
            Get
                Return ResourceManager.GetString("R45551", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R45552() As String
            Get
                Return ResourceManager.GetString("R45552", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R45553() As String
            Get
                Return ResourceManager.GetString("R45553", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R45554() As String
            Get
                Return ResourceManager.GetString("R45554", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R45555() As String
            Get
                Return ResourceManager.GetString("R45555", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R45556() As String
            Get
                Return ResourceManager.GetString("R45556", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R45557() As String
            Get
                Return ResourceManager.GetString("R45557", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R45601() As String
            Get
                Return ResourceManager.GetString("R45601", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R45602() As String
            Get
                Return ResourceManager.GetString("R45602", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R45603() As String
            Get
                Return ResourceManager.GetString("R45603", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R45604() As String
            Get
                Return ResourceManager.GetString("R45604", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R45605() As String
            Get
                Return ResourceManager.GetString("R45605", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R45606() As String
            Get
                Return ResourceManager.GetString("R45606", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R45607() As String
            Get
                Return ResourceManager.GetString("R45607", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R45608() As String
            Get
                Return ResourceManager.GetString("R45608", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R45609() As String
            Get
                Return ResourceManager.GetString("R45609", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R45610() As String
            Get
                Return ResourceManager.GetString("R45610", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R45611() As String
            Get
                Return ResourceManager.GetString("R45611", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R45612() As String
            Get
                Return ResourceManager.GetString("R45612", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R45613() As String
            Get
                Return ResourceManager.GetString("R45613", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R45614() As String
            Get
                Return ResourceManager.GetString("R45614", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R45615() As String
            Get
                Return ResourceManager.GetString("R45615", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R45701() As String
            Get
                Return ResourceManager.GetString("R45701", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R45702() As String
            Get
                Return ResourceManager.GetString("R45702", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R45703() As String
            Get
                Return ResourceManager.GetString("R45703", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R45704() As String
            Get
                Return ResourceManager.GetString("R45704", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R45705() As String
            Get
                Return ResourceManager.GetString("R45705", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R45706() As String
            Get
                Return ResourceManager.GetString("R45706", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R45707() As String
            Get
                Return ResourceManager.GetString("R45707", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R45708() As String
            Get
                Return ResourceManager.GetString("R45708", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R45900() As String
            Get
                Return ResourceManager.GetString("R45900", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R45901() As String
            Get
                Return ResourceManager.GetString("R45901", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R45902() As String
            Get
                Return ResourceManager.GetString("R45902", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R45903() As String
            Get
                Return ResourceManager.GetString("R45903", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R45904() As String
            Get
                Return ResourceManager.GetString("R45904", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R45905() As String
            Get
                Return ResourceManager.GetString("R45905", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R45906() As String
            Get
                Return ResourceManager.GetString("R45906", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R45907() As String
            Get
                Return ResourceManager.GetString("R45907", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R45908() As String
            Get
                Return ResourceManager.GetString("R45908", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R45909() As String
            Get
                Return ResourceManager.GetString("R45909", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R46() As String
            Get
                Return ResourceManager.GetString("R46", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R46000() As String
            Get
                Return ResourceManager.GetString("R46000", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R46001() As String
            Get
                Return ResourceManager.GetString("R46001", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R46002() As String
            Get
                Return ResourceManager.GetString("R46002", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R46003() As String
            Get
                Return ResourceManager.GetString("R46003", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R46004() As String
            Get
                Return ResourceManager.GetString("R46004", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R46005() As String
            Get
                Return ResourceManager.GetString("R46005", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R46006() As String
            Get
                Return ResourceManager.GetString("R46006", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R46007() As String
            Get
                Return ResourceManager.GetString("R46007", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R46008() As String
            Get
                Return ResourceManager.GetString("R46008", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R46009() As String
            Get
                Return ResourceManager.GetString("R46009", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R46010() As String
            Get
                Return ResourceManager.GetString("R46010", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R46011() As String
            Get
                Return ResourceManager.GetString("R46011", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R46012() As String
            Get
                Return ResourceManager.GetString("R46012", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R46013() As String
            Get
                Return ResourceManager.GetString("R46013", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R46014() As String
            Get
                Return ResourceManager.GetString("R46014", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R46015() As String
            Get
                Return ResourceManager.GetString("R46015", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R46016() As String
            Get
                Return ResourceManager.GetString("R46016", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R46017() As String
            Get
                Return ResourceManager.GetString("R46017", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R46018() As String
            Get
                Return ResourceManager.GetString("R46018", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R46019() As String
            Get
                Return ResourceManager.GetString("R46019", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R46020() As String
            Get
                Return ResourceManager.GetString("R46020", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R46021() As String
            Get
                Return ResourceManager.GetString("R46021", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R46022() As String
            Get
                Return ResourceManager.GetString("R46022", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R46023() As String
            Get
                Return ResourceManager.GetString("R46023", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R46024() As String
            Get
                Return ResourceManager.GetString("R46024", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R46025() As String
            Get
                Return ResourceManager.GetString("R46025", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R46026() As String
            Get
                Return ResourceManager.GetString("R46026", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R46027() As String
            Get
                Return ResourceManager.GetString("R46027", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R46028() As String
            Get
                Return ResourceManager.GetString("R46028", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R46029() As String
            Get
                Return ResourceManager.GetString("R46029", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R46030() As String
            Get
                Return ResourceManager.GetString("R46030", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R46031() As String
            Get
                Return ResourceManager.GetString("R46031", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R46032() As String
            Get
                Return ResourceManager.GetString("R46032", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R46033() As String
            Get
                Return ResourceManager.GetString("R46033", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R46034() As String
            Get
                Return ResourceManager.GetString("R46034", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R46035() As String
            Get
                Return ResourceManager.GetString("R46035", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R46100() As String
            Get
                Return ResourceManager.GetString("R46100", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R46101() As String
            Get
                Return ResourceManager.GetString("R46101", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R46102() As String
            Get
                Return ResourceManager.GetString("R46102", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R46103() As String
            Get
                Return ResourceManager.GetString("R46103", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R46104() As String
            Get
                Return ResourceManager.GetString("R46104", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R46200() As String
            Get
                Return ResourceManager.GetString("R46200", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R46201() As String
            Get
                Return ResourceManager.GetString("R46201", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R46202() As String
            Get
                Return ResourceManager.GetString("R46202", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R46203() As String
            Get
                Return ResourceManager.GetString("R46203", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R46204() As String
            Get
                Return ResourceManager.GetString("R46204", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R46205() As String
            Get
                Return ResourceManager.GetString("R46205", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R46206() As String
            Get
                Return ResourceManager.GetString("R46206", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R46207() As String
            Get
                Return ResourceManager.GetString("R46207", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R46208() As String
            Get
                Return ResourceManager.GetString("R46208", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R46209() As String
            Get
                Return ResourceManager.GetString("R46209", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R46240() As String
            Get
                Return ResourceManager.GetString("R46240", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R46241() As String
            Get
                Return ResourceManager.GetString("R46241", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R46242() As String
            Get
                Return ResourceManager.GetString("R46242", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R46243() As String
            Get
                Return ResourceManager.GetString("R46243", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R46300() As String
            Get
                Return ResourceManager.GetString("R46300", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R46301() As String
            Get
                Return ResourceManager.GetString("R46301", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R46302() As String
            Get
                Return ResourceManager.GetString("R46302", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R46350() As String
            Get
                Return ResourceManager.GetString("R46350", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R46351() As String
            Get
                Return ResourceManager.GetString("R46351", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R46352() As String
            Get
                Return ResourceManager.GetString("R46352", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R46400() As String
            Get
                Return ResourceManager.GetString("R46400", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R46401() As String
            Get
                Return ResourceManager.GetString("R46401", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R46402() As String
            Get
                Return ResourceManager.GetString("R46402", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R46403() As String
            Get
                Return ResourceManager.GetString("R46403", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R46404() As String
            Get
                Return ResourceManager.GetString("R46404", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R46405() As String
            Get
                Return ResourceManager.GetString("R46405", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R46406() As String
            Get
                Return ResourceManager.GetString("R46406", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R46407() As String
            Get
                Return ResourceManager.GetString("R46407", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R46408() As String
            Get
                Return ResourceManager.GetString("R46408", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R46409() As String
            Get
                Return ResourceManager.GetString("R46409", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R46410() As String
            Get
                Return ResourceManager.GetString("R46410", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R46411() As String
            Get
                Return ResourceManager.GetString("R46411", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R46412() As String
            Get
                Return ResourceManager.GetString("R46412", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R46413() As String
            Get
                Return ResourceManager.GetString("R46413", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R46414() As String
            Get
                Return ResourceManager.GetString("R46414", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R46415() As String
            Get
                Return ResourceManager.GetString("R46415", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R46416() As String
            Get
                Return ResourceManager.GetString("R46416", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R46417() As String
            Get
                Return ResourceManager.GetString("R46417", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R46418() As String
            Get
                Return ResourceManager.GetString("R46418", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R46419() As String
            Get
                Return ResourceManager.GetString("R46419", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R46420() As String
            Get
                Return ResourceManager.GetString("R46420", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R46421() As String
            Get
                Return ResourceManager.GetString("R46421", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R46422() As String
            Get
                Return ResourceManager.GetString("R46422", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R46423() As String
            Get
                Return ResourceManager.GetString("R46423", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R46424() As String
            Get
                Return ResourceManager.GetString("R46424", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R46425() As String
            Get
                Return ResourceManager.GetString("R46425", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R46426() As String
            Get
                Return ResourceManager.GetString("R46426", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R46500() As String
            Get
                Return ResourceManager.GetString("R46500", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R46501() As String
            Get
                Return ResourceManager.GetString("R46501", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R46502() As String
            Get
                Return ResourceManager.GetString("R46502", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R46503() As String
            Get
                Return ResourceManager.GetString("R46503", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R46504() As String
            Get
                Return ResourceManager.GetString("R46504", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R46505() As String
            Get
                Return ResourceManager.GetString("R46505", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R46506() As String
            Get
                Return ResourceManager.GetString("R46506", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R46507() As String
            Get
                Return ResourceManager.GetString("R46507", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R46508() As String
            Get
                Return ResourceManager.GetString("R46508", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R46509() As String
            Get
                Return ResourceManager.GetString("R46509", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R46510() As String
            Get
                Return ResourceManager.GetString("R46510", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R46550() As String
            Get
                Return ResourceManager.GetString("R46550", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R46600() As String
            Get
                Return ResourceManager.GetString("R46600", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R46601() As String
            Get
                Return ResourceManager.GetString("R46601", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R46602() As String
            Get
                Return ResourceManager.GetString("R46602", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R46650() As String
            Get
                Return ResourceManager.GetString("R46650", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R46651() As String
            Get
                Return ResourceManager.GetString("R46651", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R46652() As String
            Get
                Return ResourceManager.GetString("R46652", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R46700() As String
            Get
                Return ResourceManager.GetString("R46700", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R46701() As String
            Get
                Return ResourceManager.GetString("R46701", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R46702() As String
            Get
                Return ResourceManager.GetString("R46702", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R46703() As String
            Get
                Return ResourceManager.GetString("R46703", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R46704() As String
            Get
                Return ResourceManager.GetString("R46704", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R46750() As String
            Get
                Return ResourceManager.GetString("R46750", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R46800() As String
            Get
                Return ResourceManager.GetString("R46800", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R46801() As String
            Get
                Return ResourceManager.GetString("R46801", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R46802() As String
            Get
                Return ResourceManager.GetString("R46802", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R46803() As String
            Get
                Return ResourceManager.GetString("R46803", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R46804() As String
            Get
                Return ResourceManager.GetString("R46804", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R46850() As String
            Get
                Return ResourceManager.GetString("R46850", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R46851() As String
            Get
                Return ResourceManager.GetString("R46851", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R46900() As String
            Get
                Return ResourceManager.GetString("R46900", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R46901() As String
            Get
                Return ResourceManager.GetString("R46901", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R46902() As String
            Get
                Return ResourceManager.GetString("R46902", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R46903() As String
            Get
                Return ResourceManager.GetString("R46903", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R46904() As String
            Get
                Return ResourceManager.GetString("R46904", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R46905() As String
            Get
                Return ResourceManager.GetString("R46905", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R46906() As String
            Get
                Return ResourceManager.GetString("R46906", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R46950() As String
            Get
                Return ResourceManager.GetString("R46950", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R46951() As String
            Get
                Return ResourceManager.GetString("R46951", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R46952() As String
            Get
                Return ResourceManager.GetString("R46952", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R46953() As String
            Get
                Return ResourceManager.GetString("R46953", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R46954() As String
            Get
                Return ResourceManager.GetString("R46954", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R46955() As String
            Get
                Return ResourceManager.GetString("R46955", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R46956() As String
            Get
                Return ResourceManager.GetString("R46956", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R46957() As String
            Get
                Return ResourceManager.GetString("R46957", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R46958() As String
            Get
                Return ResourceManager.GetString("R46958", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R46959() As String
            Get
                Return ResourceManager.GetString("R46959", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R46960() As String
            Get
                Return ResourceManager.GetString("R46960", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R47() As String
            Get
                Return ResourceManager.GetString("R47", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R47000() As String
            Get
                Return ResourceManager.GetString("R47000", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R47001() As String
            Get
                Return ResourceManager.GetString("R47001", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R47050() As String
            Get
                Return ResourceManager.GetString("R47050", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R47051() As String
            Get
                Return ResourceManager.GetString("R47051", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R47052() As String
            Get
                Return ResourceManager.GetString("R47052", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R47100() As String
            Get
                Return ResourceManager.GetString("R47100", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R47101() As String
            Get
                Return ResourceManager.GetString("R47101", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R47102() As String
            Get
                Return ResourceManager.GetString("R47102", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R47103() As String
            Get
                Return ResourceManager.GetString("R47103", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R47200() As String
            Get
                Return ResourceManager.GetString("R47200", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R47201() As String
            Get
                Return ResourceManager.GetString("R47201", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R47202() As String
            Get
                Return ResourceManager.GetString("R47202", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R47203() As String
            Get
                Return ResourceManager.GetString("R47203", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R47204() As String
            Get
                Return ResourceManager.GetString("R47204", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R47300() As String
            Get
                Return ResourceManager.GetString("R47300", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R47301() As String
            Get
                Return ResourceManager.GetString("R47301", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R47350() As String
            Get
                Return ResourceManager.GetString("R47350", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R47351() As String
            Get
                Return ResourceManager.GetString("R47351", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R47400() As String
            Get
                Return ResourceManager.GetString("R47400", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R47401() As String
            Get
                Return ResourceManager.GetString("R47401", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R47450() As String
            Get
                Return ResourceManager.GetString("R47450", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R47451() As String
            Get
                Return ResourceManager.GetString("R47451", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R47452() As String
            Get
                Return ResourceManager.GetString("R47452", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R47453() As String
            Get
                Return ResourceManager.GetString("R47453", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R47454() As String
            Get
                Return ResourceManager.GetString("R47454", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R47455() As String
            Get
                Return ResourceManager.GetString("R47455", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R47456() As String
            Get
                Return ResourceManager.GetString("R47456", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R47500() As String
            Get
                Return ResourceManager.GetString("R47500", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R47501() As String
            Get
                Return ResourceManager.GetString("R47501", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R47502() As String
            Get
                Return ResourceManager.GetString("R47502", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R47503() As String
            Get
                Return ResourceManager.GetString("R47503", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R47504() As String
            Get
                Return ResourceManager.GetString("R47504", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R47505() As String
            Get
                Return ResourceManager.GetString("R47505", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R47506() As String
            Get
                Return ResourceManager.GetString("R47506", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R47507() As String
            Get
                Return ResourceManager.GetString("R47507", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R47508() As String
            Get
                Return ResourceManager.GetString("R47508", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R47600() As String
            Get
                Return ResourceManager.GetString("R47600", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R47601() As String
            Get
                Return ResourceManager.GetString("R47601", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R47602() As String
            Get
                Return ResourceManager.GetString("R47602", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R47650() As String
            Get
                Return ResourceManager.GetString("R47650", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R47651() As String
            Get
                Return ResourceManager.GetString("R47651", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R47652() As String
            Get
                Return ResourceManager.GetString("R47652", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R47653() As String
            Get
                Return ResourceManager.GetString("R47653", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R47654() As String
            Get
                Return ResourceManager.GetString("R47654", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R47655() As String
            Get
                Return ResourceManager.GetString("R47655", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R47700() As String
            Get
                Return ResourceManager.GetString("R47700", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R47750() As String
            Get
                Return ResourceManager.GetString("R47750", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R47751() As String
            Get
                Return ResourceManager.GetString("R47751", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R47800() As String
            Get
                Return ResourceManager.GetString("R47800", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R47801() As String
            Get
                Return ResourceManager.GetString("R47801", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R47850() As String
            Get
                Return ResourceManager.GetString("R47850", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R47851() As String
            Get
                Return ResourceManager.GetString("R47851", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R47852() As String
            Get
                Return ResourceManager.GetString("R47852", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R47900() As String
            Get
                Return ResourceManager.GetString("R47900", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R47901() As String
            Get
                Return ResourceManager.GetString("R47901", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R47902() As String
            Get
                Return ResourceManager.GetString("R47902", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R47903() As String
            Get
                Return ResourceManager.GetString("R47903", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R47904() As String
            Get
                Return ResourceManager.GetString("R47904", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R48() As String
            Get
                Return ResourceManager.GetString("R48", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R48000() As String
            Get
                Return ResourceManager.GetString("R48000", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R48001() As String
            Get
                Return ResourceManager.GetString("R48001", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R48002() As String
            Get
                Return ResourceManager.GetString("R48002", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R48003() As String
            Get
                Return ResourceManager.GetString("R48003", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R48004() As String
            Get
                Return ResourceManager.GetString("R48004", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R48005() As String
            Get
                Return ResourceManager.GetString("R48005", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R48006() As String
            Get
                Return ResourceManager.GetString("R48006", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R48007() As String
            Get
                Return ResourceManager.GetString("R48007", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R48008() As String
            Get
                Return ResourceManager.GetString("R48008", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R48009() As String
            Get
                Return ResourceManager.GetString("R48009", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R48010() As String
            Get
                Return ResourceManager.GetString("R48010", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R48011() As String
            Get
                Return ResourceManager.GetString("R48011", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R48012() As String
            Get
                Return ResourceManager.GetString("R48012", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R48013() As String
            Get
                Return ResourceManager.GetString("R48013", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R48050() As String
            Get
                Return ResourceManager.GetString("R48050", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R48100() As String
            Get
                Return ResourceManager.GetString("R48100", resourceCulture)
            End Get
        End Property
    End Class
End Namespace
