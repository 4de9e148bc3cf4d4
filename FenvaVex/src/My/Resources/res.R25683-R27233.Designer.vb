Namespace My.Resources

    Partial Friend Class res

        Friend Shared ReadOnly Property R25683() As String
            Get
                Return ResourceManager.GetString("R25683", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R25684() As String
            Get
                Return ResourceManager.GetString("R25684", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R25685() As String
            Get
                Return ResourceManager.GetString("R25685", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R25686() As String
            Get
                Return ResourceManager.GetString("R25686", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R25687() As String
            Get
                Return ResourceManager.GetString("R25687", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R25688() As String
            Get
                Return ResourceManager.GetString("R25688", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R25689() As String
            Get
                Return ResourceManager.GetString("R25689", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R25690() As String
            Get
                Return ResourceManager.GetString("R25690", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R25691() As String
            Get
                Return ResourceManager.GetString("R25691", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R25692() As String
            Get
                Return ResourceManager.GetString("R25692", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R25693() As String
            Get
                Return ResourceManager.GetString("R25693", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R25694() As String
            Get
                Return ResourceManager.GetString("R25694", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R25695() As String
            Get
                Return ResourceManager.GetString("R25695", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R25696() As String
            Get
                Return ResourceManager.GetString("R25696", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R25697() As String
            Get
                Return ResourceManager.GetString("R25697", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R25698() As String
            Get
                Return ResourceManager.GetString("R25698", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R25699() As String
            Get
                Return ResourceManager.GetString("R25699", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R25700() As String
            Get
                Return ResourceManager.GetString("R25700", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R25703() As String
            Get
                Return ResourceManager.GetString("R25703", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R25704() As String
            Get
                Return ResourceManager.GetString("R25704", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R25705() As String
            Get
                Return ResourceManager.GetString("R25705", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R25706() As String
            Get
                Return ResourceManager.GetString("R25706", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R25707() As String
            Get
                Return ResourceManager.GetString("R25707", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R25708() As String
            Get
                Return ResourceManager.GetString("R25708", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R25709() As String
            Get
                Return ResourceManager.GetString("R25709", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R25710() As String
            Get
                Return ResourceManager.GetString("R25710", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R25711() As String
            Get
                Return ResourceManager.GetString("R25711", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R25712() As String
            Get
                Return ResourceManager.GetString("R25712", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R25713() As String
            Get
                Return ResourceManager.GetString("R25713", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R25714() As String
            Get
                Return ResourceManager.GetString("R25714", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R25715() As String
            Get
                Return ResourceManager.GetString("R25715", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R25800() As String
            Get
                Return ResourceManager.GetString("R25800", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R25801() As String
            Get
                Return ResourceManager.GetString("R25801", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R25802() As String
            Get
                Return ResourceManager.GetString("R25802", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R25803() As String
            Get
                Return ResourceManager.GetString("R25803", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R25804() As String
            Get
                Return ResourceManager.GetString("R25804", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R25805() As String
            Get
                Return ResourceManager.GetString("R25805", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R25806() As String
            Get
                Return ResourceManager.GetString("R25806", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R25807() As String
            Get
                Return ResourceManager.GetString("R25807", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R25808() As String
            Get
                Return ResourceManager.GetString("R25808", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R25809() As String
            Get
                Return ResourceManager.GetString("R25809", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R25810() As String
            Get
                Return ResourceManager.GetString("R25810", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R25811() As String
            Get
                Return ResourceManager.GetString("R25811", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R25812() As String
            Get
                Return ResourceManager.GetString("R25812", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R25813() As String
            Get
                Return ResourceManager.GetString("R25813", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R25814() As String
            Get
                Return ResourceManager.GetString("R25814", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R25815() As String
            Get
                Return ResourceManager.GetString("R25815", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R25816() As String
            Get
                Return ResourceManager.GetString("R25816", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R25817() As String
            Get
                Return ResourceManager.GetString("R25817", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R25818() As String
            Get
                Return ResourceManager.GetString("R25818", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R25819() As String
            Get
                Return ResourceManager.GetString("R25819", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R25820() As String
            Get
                Return ResourceManager.GetString("R25820", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R25821() As String
            Get
                Return ResourceManager.GetString("R25821", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R25822() As String
            Get
                Return ResourceManager.GetString("R25822", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R25823() As String
            Get
                Return ResourceManager.GetString("R25823", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R25824() As String
            Get
                Return ResourceManager.GetString("R25824", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R25825() As String
            Get
                Return ResourceManager.GetString("R25825", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R25826() As String
            Get
                Return ResourceManager.GetString("R25826", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R25827() As String
            Get
                Return ResourceManager.GetString("R25827", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R25828() As String
            Get
                Return ResourceManager.GetString("R25828", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R25829() As String
            Get
                Return ResourceManager.GetString("R25829", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R25830() As String
            Get
                Return ResourceManager.GetString("R25830", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R25831() As String
            Get
                Return ResourceManager.GetString("R25831", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R25832() As String
            Get
                Return ResourceManager.GetString("R25832", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R25833() As String
            Get
                Return ResourceManager.GetString("R25833", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R25834() As String
            Get
                Return ResourceManager.GetString("R25834", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R25835() As String
            Get
                Return ResourceManager.GetString("R25835", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R25836() As String
            Get
                Return ResourceManager.GetString("R25836", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R25837() As String
            Get
                Return ResourceManager.GetString("R25837", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R25838() As String
            Get
                Return ResourceManager.GetString("R25838", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R25839() As String
            Get
                Return ResourceManager.GetString("R25839", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R25840() As String
            Get
                Return ResourceManager.GetString("R25840", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R25841() As String
            Get
                Return ResourceManager.GetString("R25841", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R25842() As String
            Get
                Return ResourceManager.GetString("R25842", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R25843() As String
            Get
                Return ResourceManager.GetString("R25843", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R25844() As String
            Get
                Return ResourceManager.GetString("R25844", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R25845() As String
            Get
                Return ResourceManager.GetString("R25845", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R25846() As String
            Get
                Return ResourceManager.GetString("R25846", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R25847() As String
            Get
                Return ResourceManager.GetString("R25847", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R25848() As String
            Get
                Return ResourceManager.GetString("R25848", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R25849() As String
            Get
                Return ResourceManager.GetString("R25849", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R25850() As String
            Get
                Return ResourceManager.GetString("R25850", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R25851() As String
            Get
                Return ResourceManager.GetString("R25851", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R25852() As String
            Get
                Return ResourceManager.GetString("R25852", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R25853() As String
            Get
                Return ResourceManager.GetString("R25853", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R25854() As String
            Get
                Return ResourceManager.GetString("R25854", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R25855() As String
            Get
                Return ResourceManager.GetString("R25855", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R25856() As String
            Get
                Return ResourceManager.GetString("R25856", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R25857() As String
            Get
                Return ResourceManager.GetString("R25857", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R26() As String
            Get
                Return ResourceManager.GetString("R26", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R26000() As String
            Get
                Return ResourceManager.GetString("R26000", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R26001() As String
            Get
                Return ResourceManager.GetString("R26001", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R26002() As String
            Get
                Return ResourceManager.GetString("R26002", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R26003() As String
            Get
                Return ResourceManager.GetString("R26003", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R26004() As String
            Get
                Return ResourceManager.GetString("R26004", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R26005() As String
            Get
                Return ResourceManager.GetString("R26005", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R26006() As String
            Get
                Return ResourceManager.GetString("R26006", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R26007() As String
            Get
                Return ResourceManager.GetString("R26007", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R26008() As String
            Get
                Return ResourceManager.GetString("R26008", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R26009() As String
            Get
                Return ResourceManager.GetString("R26009", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R26010() As String
            Get
                Return ResourceManager.GetString("R26010", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R26011() As String
            Get
                Return ResourceManager.GetString("R26011", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R26012() As String
            Get
                Return ResourceManager.GetString("R26012", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R26013() As String
            Get
                Return ResourceManager.GetString("R26013", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R26014() As String
            Get
                Return ResourceManager.GetString("R26014", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R26015() As String
            Get
                Return ResourceManager.GetString("R26015", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R26016() As String
            Get
                Return ResourceManager.GetString("R26016", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R26017() As String
            Get
                Return ResourceManager.GetString("R26017", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R26018() As String
            Get
                Return ResourceManager.GetString("R26018", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R26019() As String
            Get
                Return ResourceManager.GetString("R26019", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R26020() As String
            Get
                Return ResourceManager.GetString("R26020", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R26021() As String
            Get
                Return ResourceManager.GetString("R26021", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R26022() As String
            Get
                Return ResourceManager.GetString("R26022", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R26023() As String
            Get
                Return ResourceManager.GetString("R26023", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R26024() As String
            Get
                Return ResourceManager.GetString("R26024", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R26025() As String
            Get
                Return ResourceManager.GetString("R26025", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R26200() As String
            Get
                Return ResourceManager.GetString("R26200", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R26201() As String
            Get
                Return ResourceManager.GetString("R26201", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R26202() As String
            Get
                Return ResourceManager.GetString("R26202", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R26203() As String
            Get
                Return ResourceManager.GetString("R26203", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R26204() As String
            Get
                Return ResourceManager.GetString("R26204", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R26205() As String
            Get
                Return ResourceManager.GetString("R26205", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R26206() As String
            Get
                Return ResourceManager.GetString("R26206", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R26207() As String
            Get
                Return ResourceManager.GetString("R26207", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R26208() As String
            Get
                Return ResourceManager.GetString("R26208", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R26209() As String
            Get
                Return ResourceManager.GetString("R26209", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R26210() As String
            Get
                Return ResourceManager.GetString("R26210", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R26500() As String
            Get
                Return ResourceManager.GetString("R26500", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R26501() As String
            Get
                Return ResourceManager.GetString("R26501", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R26502() As String
            Get
                Return ResourceManager.GetString("R26502", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R26503() As String
            Get
                Return ResourceManager.GetString("R26503", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R26504() As String
            Get
                Return ResourceManager.GetString("R26504", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R26505() As String
            Get
                Return ResourceManager.GetString("R26505", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R266() As String
            Get
                Return ResourceManager.GetString("R266", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R26800() As String
            Get
                Return ResourceManager.GetString("R26800", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R26801() As String
            Get
                Return ResourceManager.GetString("R26801", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R26802() As String
            Get
                Return ResourceManager.GetString("R26802", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R26803() As String
            Get
                Return ResourceManager.GetString("R26803", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R26804() As String
            Get
                Return ResourceManager.GetString("R26804", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R26805() As String
            Get
                Return ResourceManager.GetString("R26805", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R26806() As String
            Get
                Return ResourceManager.GetString("R26806", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R26807() As String
            Get
                Return ResourceManager.GetString("R26807", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R26808() As String
            Get
                Return ResourceManager.GetString("R26808", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R26809() As String
            Get
                Return ResourceManager.GetString("R26809", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R26810() As String
            Get
                Return ResourceManager.GetString("R26810", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R26811() As String
            Get
                Return ResourceManager.GetString("R26811", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R26812() As String
            Get
                Return ResourceManager.GetString("R26812", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R26813() As String
            Get
                Return ResourceManager.GetString("R26813", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R26814() As String
            Get
                Return ResourceManager.GetString("R26814", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R26900() As String
            Get
                Return ResourceManager.GetString("R26900", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R26901() As String
            Get
                Return ResourceManager.GetString("R26901", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R26902() As String
            Get
                Return ResourceManager.GetString("R26902", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R27() As String
            Get
                Return ResourceManager.GetString("R27", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R2700() As String
            Get
                Return ResourceManager.GetString("R2700", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R27000() As String
            Get
                Return ResourceManager.GetString("R27000", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R27001() As String
            Get
                Return ResourceManager.GetString("R27001", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R27002() As String
            Get
                Return ResourceManager.GetString("R27002", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R27003() As String
            Get
                Return ResourceManager.GetString("R27003", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R27004() As String
            Get
                Return ResourceManager.GetString("R27004", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R27005() As String
            Get
                Return ResourceManager.GetString("R27005", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R27006() As String
            Get
                Return ResourceManager.GetString("R27006", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R27007() As String
            Get
                Return ResourceManager.GetString("R27007", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R27008() As String
            Get
                Return ResourceManager.GetString("R27008", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R27009() As String
            Get
                Return ResourceManager.GetString("R27009", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R27010() As String
            Get
                Return ResourceManager.GetString("R27010", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R27011() As String
            Get
                Return ResourceManager.GetString("R27011", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R27012() As String
            Get
                Return ResourceManager.GetString("R27012", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R27013() As String
            Get
                Return ResourceManager.GetString("R27013", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R27014() As String
            Get
                Return ResourceManager.GetString("R27014", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R27015() As String
            Get
                Return ResourceManager.GetString("R27015", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R27016() As String
            Get
                Return ResourceManager.GetString("R27016", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R27017() As String
            Get
                Return ResourceManager.GetString("R27017", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R27018() As String
            Get
                Return ResourceManager.GetString("R27018", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R27019() As String
            Get
                Return ResourceManager.GetString("R27019", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R2702() As String
            Get
                Return ResourceManager.GetString("R2702", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R27020() As String
            Get
                Return ResourceManager.GetString("R27020", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R27021() As String
            Get
                Return ResourceManager.GetString("R27021", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R27022() As String
            Get
                Return ResourceManager.GetString("R27022", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R27023() As String
            Get
                Return ResourceManager.GetString("R27023", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R27024() As String
            Get
                Return ResourceManager.GetString("R27024", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R27025() As String
            Get
                Return ResourceManager.GetString("R27025", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R27026() As String
            Get
                Return ResourceManager.GetString("R27026", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R27027() As String
            Get
                Return ResourceManager.GetString("R27027", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R27028() As String
            Get
                Return ResourceManager.GetString("R27028", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R27029() As String
            Get
                Return ResourceManager.GetString("R27029", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R2703() As String
            Get
                Return ResourceManager.GetString("R2703", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R27030() As String
            Get
                Return ResourceManager.GetString("R27030", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R2704() As String
            Get
                Return ResourceManager.GetString("R2704", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R2705() As String
            Get
                Return ResourceManager.GetString("R2705", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R2706() As String
            Get
                Return ResourceManager.GetString("R2706", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R2707() As String
            Get
                Return ResourceManager.GetString("R2707", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R27100() As String
            Get
                Return ResourceManager.GetString("R27100", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R27101() As String
            Get
                Return ResourceManager.GetString("R27101", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R27102() As String
            Get
                Return ResourceManager.GetString("R27102", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R27103() As String
            Get
                Return ResourceManager.GetString("R27103", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R27104() As String
            Get
                Return ResourceManager.GetString("R27104", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R27105() As String
            Get
                Return ResourceManager.GetString("R27105", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R27106() As String
            Get
                Return ResourceManager.GetString("R27106", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R27107() As String
            Get
                Return ResourceManager.GetString("R27107", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R27108() As String
            Get
                Return ResourceManager.GetString("R27108", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R27109() As String
            Get
                Return ResourceManager.GetString("R27109", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R2711() As String
            Get
                Return ResourceManager.GetString("R2711", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R27110() As String
            Get
                Return ResourceManager.GetString("R27110", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R27111() As String
            Get
                Return ResourceManager.GetString("R27111", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R27112() As String
            Get
                Return ResourceManager.GetString("R27112", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R27113() As String
            Get
                Return ResourceManager.GetString("R27113", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R27114() As String
            Get
                Return ResourceManager.GetString("R27114", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R27115() As String
            Get
                Return ResourceManager.GetString("R27115", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R27116() As String
            Get
                Return ResourceManager.GetString("R27116", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R27117() As String
            Get
                Return ResourceManager.GetString("R27117", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R27118() As String
            Get
                Return ResourceManager.GetString("R27118", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R27119() As String
            Get
                Return ResourceManager.GetString("R27119", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R2712() As String
            Get
                Return ResourceManager.GetString("R2712", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R27120() As String
            Get
                Return ResourceManager.GetString("R27120", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R27121() As String
            Get
                Return ResourceManager.GetString("R27121", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R27122() As String
            Get
                Return ResourceManager.GetString("R27122", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R27123() As String
            Get
                Return ResourceManager.GetString("R27123", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R27124() As String
            Get
                Return ResourceManager.GetString("R27124", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R27125() As String
            Get
                Return ResourceManager.GetString("R27125", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R27126() As String
            Get
                Return ResourceManager.GetString("R27126", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R27127() As String
            Get
                Return ResourceManager.GetString("R27127", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R27128() As String
            Get
                Return ResourceManager.GetString("R27128", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R27129() As String
            Get
                Return ResourceManager.GetString("R27129", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R2713() As String
            Get
                Return ResourceManager.GetString("R2713", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R27130() As String
            Get
                Return ResourceManager.GetString("R27130", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R27131() As String
            Get
                Return ResourceManager.GetString("R27131", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R27132() As String
            Get
                Return ResourceManager.GetString("R27132", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R27133() As String
            Get
                Return ResourceManager.GetString("R27133", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R27134() As String
            Get
                Return ResourceManager.GetString("R27134", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R27135() As String
            Get
                Return ResourceManager.GetString("R27135", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R27136() As String
            Get
                Return ResourceManager.GetString("R27136", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R27137() As String
            Get
                Return ResourceManager.GetString("R27137", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R27138() As String
            Get
                Return ResourceManager.GetString("R27138", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R27139() As String
            Get
                Return ResourceManager.GetString("R27139", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R2714() As String
            Get
                Return ResourceManager.GetString("R2714", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R27140() As String
            Get
                Return ResourceManager.GetString("R27140", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R27141() As String
            Get
                Return ResourceManager.GetString("R27141", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R27142() As String
            Get
                Return ResourceManager.GetString("R27142", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R27143() As String
            Get
                Return ResourceManager.GetString("R27143", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R27144() As String
            Get
                Return ResourceManager.GetString("R27144", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R27145() As String
            Get
                Return ResourceManager.GetString("R27145", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R27146() As String
            Get
                Return ResourceManager.GetString("R27146", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R27147() As String
            Get
                Return ResourceManager.GetString("R27147", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R2715() As String
            Get
                Return ResourceManager.GetString("R2715", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R2716() As String
            Get
                Return ResourceManager.GetString("R2716", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R2717() As String
            Get
                Return ResourceManager.GetString("R2717", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R2718() As String
            Get
                Return ResourceManager.GetString("R2718", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R2719() As String
            Get
                Return ResourceManager.GetString("R2719", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R2720() As String
            Get
                Return ResourceManager.GetString("R2720", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R27200() As String
            Get
                Return ResourceManager.GetString("R27200", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R27201() As String
            Get
                Return ResourceManager.GetString("R27201", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R27202() As String
            Get
                Return ResourceManager.GetString("R27202", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R27203() As String
            Get
                Return ResourceManager.GetString("R27203", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R27204() As String
            Get
                Return ResourceManager.GetString("R27204", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R27205() As String
            Get
                Return ResourceManager.GetString("R27205", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R27206() As String
            Get
                Return ResourceManager.GetString("R27206", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R27207() As String
            Get
                Return ResourceManager.GetString("R27207", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R27208() As String
            Get
                Return ResourceManager.GetString("R27208", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R27209() As String
            Get
                Return ResourceManager.GetString("R27209", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R2721() As String
            Get
                Return ResourceManager.GetString("R2721", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R27210() As String
            Get
                Return ResourceManager.GetString("R27210", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R27211() As String
            Get
                Return ResourceManager.GetString("R27211", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R27212() As String
            Get
                Return ResourceManager.GetString("R27212", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R27213() As String
            Get
                Return ResourceManager.GetString("R27213", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R27214() As String
            Get
                Return ResourceManager.GetString("R27214", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R27215() As String
            Get
                Return ResourceManager.GetString("R27215", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R27216() As String
            Get
                Return ResourceManager.GetString("R27216", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R27217() As String
            Get
                Return ResourceManager.GetString("R27217", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R27218() As String
            Get
                Return ResourceManager.GetString("R27218", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R27219() As String
            Get
                Return ResourceManager.GetString("R27219", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R2722() As String
            Get
                Return ResourceManager.GetString("R2722", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R27220() As String
            Get
                Return ResourceManager.GetString("R27220", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R27221() As String
            Get
                Return ResourceManager.GetString("R27221", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R27222() As String
            Get
                Return ResourceManager.GetString("R27222", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R27223() As String
            Get
                Return ResourceManager.GetString("R27223", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R27224() As String
            Get
                Return ResourceManager.GetString("R27224", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R27225() As String
            Get
                Return ResourceManager.GetString("R27225", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R27226() As String
            Get
                Return ResourceManager.GetString("R27226", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R27227() As String
            Get
                Return ResourceManager.GetString("R27227", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R27228() As String
            Get
                Return ResourceManager.GetString("R27228", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R27229() As String
            Get
                Return ResourceManager.GetString("R27229", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R2723() As String
            Get
                Return ResourceManager.GetString("R2723", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R27230() As String
            Get
                Return ResourceManager.GetString("R27230", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R27231() As String
            Get
                Return ResourceManager.GetString("R27231", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R27232() As String
            Get
                Return ResourceManager.GetString("R27232", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R27233() As String
            Get
                Return ResourceManager.GetString("R27233", resourceCulture)
            End Get
        End Property
    End Class
End Namespace
