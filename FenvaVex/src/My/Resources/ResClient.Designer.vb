Namespace My.Resources

    Partial Friend Class res

        Friend Shared ReadOnly Property R21494() As String
            Get
                Return ResourceManager.GetString("R21494", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R21495() As String
            Get
                Return ResourceManager.GetString("R21495", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R21496() As String
            Get
                Return ResourceManager.GetString("R21496", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R21497() As String
            Get
                Return ResourceManager.GetString("R21497", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R21498() As String
            Get
                Return ResourceManager.GetString("R21498", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R21499() As String
            Get
                Return ResourceManager.GetString("R21499", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R21600() As String
            Get
                Return ResourceManager.GetString("R21600", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R21601() As String
            Get
                Return ResourceManager.GetString("R21601", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R21602() As String
            Get
                Return ResourceManager.GetString("R21602", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R21603() As String
            Get
                Return ResourceManager.GetString("R21603", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R21604() As String
            Get
                Return ResourceManager.GetString("R21604", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R21605() As String
            Get
                Return ResourceManager.GetString("R21605", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R21606() As String
            Get
                Return ResourceManager.GetString("R21606", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R21607() As String
            Get
                Return ResourceManager.GetString("R21607", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R21608() As String
            Get
                Return ResourceManager.GetString("R21608", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R21609() As String
            Get
                Return ResourceManager.GetString("R21609", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R21610() As String
            Get
                Return ResourceManager.GetString("R21610", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R21616() As String
            Get
                Return ResourceManager.GetString("R21616", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R21617() As String
            Get
                Return ResourceManager.GetString("R21617", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R21618() As String
            Get
                Return ResourceManager.GetString("R21618", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R21619() As String
            Get
                Return ResourceManager.GetString("R21619", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R21620() As String
            Get
                Return ResourceManager.GetString("R21620", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R21621() As String
            Get
                Return ResourceManager.GetString("R21621", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R21622() As String
            Get
                Return ResourceManager.GetString("R21622", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R21623() As String
            Get
                Return ResourceManager.GetString("R21623", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R21624() As String
            Get
                Return ResourceManager.GetString("R21624", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R21625() As String
            Get
                Return ResourceManager.GetString("R21625", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R21626() As String
            Get
                Return ResourceManager.GetString("R21626", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R21627() As String
            Get
                Return ResourceManager.GetString("R21627", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R21628() As String
            Get
                Return ResourceManager.GetString("R21628", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R21629() As String
            Get
                Return ResourceManager.GetString("R21629", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R21630() As String
            Get
                Return ResourceManager.GetString("R21630", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R21631() As String
            Get
                Return ResourceManager.GetString("R21631", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R21632() As String
            Get
                Return ResourceManager.GetString("R21632", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R21633() As String
            Get
                Return ResourceManager.GetString("R21633", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R21634() As String
            Get
                Return ResourceManager.GetString("R21634", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R21635() As String
            Get
                Return ResourceManager.GetString("R21635", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R21636() As String
            Get
                Return ResourceManager.GetString("R21636", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R21637() As String
            Get
                Return ResourceManager.GetString("R21637", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R21638() As String
            Get
                Return ResourceManager.GetString("R21638", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R21639() As String
            Get
                Return ResourceManager.GetString("R21639", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R21640() As String
            Get
                Return ResourceManager.GetString("R21640", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R21641() As String
            Get
                Return ResourceManager.GetString("R21641", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R21642() As String
            Get
                Return ResourceManager.GetString("R21642", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R21643() As String
            Get
                Return ResourceManager.GetString("R21643", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R21644() As String
            Get
                Return ResourceManager.GetString("R21644", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R21645() As String
            Get
                Return ResourceManager.GetString("R21645", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R21646() As String
            Get
                Return ResourceManager.GetString("R21646", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R21647() As String
            Get
                Return ResourceManager.GetString("R21647", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R21648() As String
            Get
                Return ResourceManager.GetString("R21648", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R21649() As String
            Get
                Return ResourceManager.GetString("R21649", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R21650() As String
            Get
                Return ResourceManager.GetString("R21650", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R21651() As String
            Get
                Return ResourceManager.GetString("R21651", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R21652() As String
            Get
                Return ResourceManager.GetString("R21652", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R21653() As String
            Get
                Return ResourceManager.GetString("R21653", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R21654() As String
            Get
                Return ResourceManager.GetString("R21654", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R21661() As String
            Get
                Return ResourceManager.GetString("R21661", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R21662() As String
            Get
                Return ResourceManager.GetString("R21662", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R21663() As String
            Get
                Return ResourceManager.GetString("R21663", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R21664() As String
            Get
                Return ResourceManager.GetString("R21664", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R21665() As String
            Get
                Return ResourceManager.GetString("R21665", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R21666() As String
            Get
                Return ResourceManager.GetString("R21666", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R21667() As String
            Get
                Return ResourceManager.GetString("R21667", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R21668() As String
            Get
                Return ResourceManager.GetString("R21668", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R21669() As String
            Get
                Return ResourceManager.GetString("R21669", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R21670() As String
            Get
                Return ResourceManager.GetString("R21670", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R21681() As String
            Get
                Return ResourceManager.GetString("R21681", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R21682() As String
            Get
                Return ResourceManager.GetString("R21682", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R21683() As String
            Get
                Return ResourceManager.GetString("R21683", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R21684() As String
            Get
                Return ResourceManager.GetString("R21684", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R21685() As String
            Get
                Return ResourceManager.GetString("R21685", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R21686() As String
            Get
                Return ResourceManager.GetString("R21686", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R21687() As String
            Get
                Return ResourceManager.GetString("R21687", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R21688() As String
            Get
                Return ResourceManager.GetString("R21688", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R21689() As String
            Get
                Return ResourceManager.GetString("R21689", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R21690() As String
            Get
                Return ResourceManager.GetString("R21690", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R21695() As String
            Get
                Return ResourceManager.GetString("R21695", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R21696() As String
            Get
                Return ResourceManager.GetString("R21696", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R21697() As String
            Get
                Return ResourceManager.GetString("R21697", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R21698() As String
            Get
                Return ResourceManager.GetString("R21698", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R21699() As String
            Get
                Return ResourceManager.GetString("R21699", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R21701() As String
            Get
                Return ResourceManager.GetString("R21701", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R21702() As String
            Get
                Return ResourceManager.GetString("R21702", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R21703() As String
            Get
                Return ResourceManager.GetString("R21703", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R21704() As String
            Get
                Return ResourceManager.GetString("R21704", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R21705() As String
            Get
                Return ResourceManager.GetString("R21705", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R21706() As String
            Get
                Return ResourceManager.GetString("R21706", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R21707() As String
            Get
                Return ResourceManager.GetString("R21707", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R21708() As String
            Get
                Return ResourceManager.GetString("R21708", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R22() As String
            Get
                Return ResourceManager.GetString("R22", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R22054() As String
            Get
                Return ResourceManager.GetString("R22054", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R22200() As String
            Get
                Return ResourceManager.GetString("R22200", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R22201() As String
            Get
                Return ResourceManager.GetString("R22201", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R22202() As String
            Get
                Return ResourceManager.GetString("R22202", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R22203() As String
            Get
                Return ResourceManager.GetString("R22203", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R22204() As String
            Get
                Return ResourceManager.GetString("R22204", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R22205() As String
            Get
                Return ResourceManager.GetString("R22205", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R22206() As String
            Get
                Return ResourceManager.GetString("R22206", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R22207() As String
            Get
                Return ResourceManager.GetString("R22207", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R22208() As String
            Get
                Return ResourceManager.GetString("R22208", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R22209() As String
            Get
                Return ResourceManager.GetString("R22209", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R22210() As String
            Get
                Return ResourceManager.GetString("R22210", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R22211() As String
            Get
                Return ResourceManager.GetString("R22211", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R22212() As String
            Get
                Return ResourceManager.GetString("R22212", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R22213() As String
            Get
                Return ResourceManager.GetString("R22213", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R22214() As String
            Get
                Return ResourceManager.GetString("R22214", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R22215() As String
            Get
                Return ResourceManager.GetString("R22215", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R22216() As String
            Get
                Return ResourceManager.GetString("R22216", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R22217() As String
            Get
                Return ResourceManager.GetString("R22217", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R22218() As String
            Get
                Return ResourceManager.GetString("R22218", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R22219() As String
            Get
                Return ResourceManager.GetString("R22219", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R22220() As String
            Get
                Return ResourceManager.GetString("R22220", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R22221() As String
            Get
                Return ResourceManager.GetString("R22221", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R22901() As String
            Get
                Return ResourceManager.GetString("R22901", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R22902() As String
            Get
                Return ResourceManager.GetString("R22902", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R22903() As String
            Get
                Return ResourceManager.GetString("R22903", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R22904() As String
            Get
                Return ResourceManager.GetString("R22904", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R22905() As String
            Get
                Return ResourceManager.GetString("R22905", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R22906() As String
            Get
                Return ResourceManager.GetString("R22906", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R22907() As String
            Get
                Return ResourceManager.GetString("R22907", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R22908() As String
            Get
                Return ResourceManager.GetString("R22908", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R22909() As String
            Get
                Return ResourceManager.GetString("R22909", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R22910() As String
            Get
                Return ResourceManager.GetString("R22910", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R22911() As String
            Get
                Return ResourceManager.GetString("R22911", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R22912() As String
            Get
                Return ResourceManager.GetString("R22912", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R22913() As String
            Get
                Return ResourceManager.GetString("R22913", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R22914() As String
            Get
                Return ResourceManager.GetString("R22914", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R22915() As String
            Get
                Return ResourceManager.GetString("R22915", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R22916() As String
            Get
                Return ResourceManager.GetString("R22916", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R22917() As String
            Get
                Return ResourceManager.GetString("R22917", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R22918() As String
            Get
                Return ResourceManager.GetString("R22918", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R22919() As String
            Get
                Return ResourceManager.GetString("R22919", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R22920() As String
            Get
                Return ResourceManager.GetString("R22920", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R22921() As String
            Get
                Return ResourceManager.GetString("R22921", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R22922() As String
            Get
                Return ResourceManager.GetString("R22922", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R22923() As String
            Get
                Return ResourceManager.GetString("R22923", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R22924() As String
            Get
                Return ResourceManager.GetString("R22924", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R22925() As String
            Get
                Return ResourceManager.GetString("R22925", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R22926() As String
            Get
                Return ResourceManager.GetString("R22926", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R22927() As String
            Get
                Return ResourceManager.GetString("R22927", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R22928() As String
            Get
                Return ResourceManager.GetString("R22928", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R22929() As String
            Get
                Return ResourceManager.GetString("R22929", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R22930() As String
            Get
                Return ResourceManager.GetString("R22930", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R22931() As String
            Get
                Return ResourceManager.GetString("R22931", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R22932() As String
            Get
                Return ResourceManager.GetString("R22932", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R23() As String
            Get
                Return ResourceManager.GetString("R23", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R23001() As String
            Get
                Return ResourceManager.GetString("R23001", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R23002() As String
            Get
                Return ResourceManager.GetString("R23002", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R23003() As String
            Get
                Return ResourceManager.GetString("R23003", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R23004() As String
            Get
                Return ResourceManager.GetString("R23004", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R23005() As String
            Get
                Return ResourceManager.GetString("R23005", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R23006() As String
            Get
                Return ResourceManager.GetString("R23006", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R23007() As String
            Get
                Return ResourceManager.GetString("R23007", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R23008() As String
            Get
                Return ResourceManager.GetString("R23008", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R23009() As String
            Get
                Return ResourceManager.GetString("R23009", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R23100() As String
            Get
                Return ResourceManager.GetString("R23100", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R23101() As String
            Get
                Return ResourceManager.GetString("R23101", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R23102() As String
            Get
                Return ResourceManager.GetString("R23102", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R23103() As String
            Get
                Return ResourceManager.GetString("R23103", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R23104() As String
            Get
                Return ResourceManager.GetString("R23104", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R23400() As String
            Get
                Return ResourceManager.GetString("R23400", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R23401() As String
            Get
                Return ResourceManager.GetString("R23401", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R23402() As String
            Get
                Return ResourceManager.GetString("R23402", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R23403() As String
            Get
                Return ResourceManager.GetString("R23403", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R23404() As String
            Get
                Return ResourceManager.GetString("R23404", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R23405() As String
            Get
                Return ResourceManager.GetString("R23405", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R23406() As String
            Get
                Return ResourceManager.GetString("R23406", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R23407() As String
            Get
                Return ResourceManager.GetString("R23407", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R23408() As String
            Get
                Return ResourceManager.GetString("R23408", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R23409() As String
            Get
                Return ResourceManager.GetString("R23409", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R24() As String
            Get
                Return ResourceManager.GetString("R24", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R24001() As String
            Get
                Return ResourceManager.GetString("R24001", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R24002() As String
            Get
                Return ResourceManager.GetString("R24002", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R24003() As String
            Get
                Return ResourceManager.GetString("R24003", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R24004() As String
            Get
                Return ResourceManager.GetString("R24004", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R24005() As String
            Get
                Return ResourceManager.GetString("R24005", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R24006() As String
            Get
                Return ResourceManager.GetString("R24006", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R24007() As String
            Get
                Return ResourceManager.GetString("R24007", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R24008() As String
            Get
                Return ResourceManager.GetString("R24008", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R24009() As String
            Get
                Return ResourceManager.GetString("R24009", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R2401() As String
            Get
                Return ResourceManager.GetString("R2401", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R24010() As String
            Get
                Return ResourceManager.GetString("R24010", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R24011() As String
            Get
                Return ResourceManager.GetString("R24011", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R24012() As String
            Get
                Return ResourceManager.GetString("R24012", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R24013() As String
            Get
                Return ResourceManager.GetString("R24013", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R24014() As String
            Get
                Return ResourceManager.GetString("R24014", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R24015() As String
            Get
                Return ResourceManager.GetString("R24015", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R24016() As String
            Get
                Return ResourceManager.GetString("R24016", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R24017() As String
            Get
                Return ResourceManager.GetString("R24017", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R24018() As String
            Get
                Return ResourceManager.GetString("R24018", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R24019() As String
            Get
                Return ResourceManager.GetString("R24019", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R24020() As String
            Get
                Return ResourceManager.GetString("R24020", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R24021() As String
            Get
                Return ResourceManager.GetString("R24021", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R24022() As String
            Get
                Return ResourceManager.GetString("R24022", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R24023() As String
            Get
                Return ResourceManager.GetString("R24023", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R24024() As String
            Get
                Return ResourceManager.GetString("R24024", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R24025() As String
            Get
                Return ResourceManager.GetString("R24025", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R24026() As String
            Get
                Return ResourceManager.GetString("R24026", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R24027() As String
            Get
                Return ResourceManager.GetString("R24027", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R24028() As String
            Get
                Return ResourceManager.GetString("R24028", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R24400() As String
            Get
                Return ResourceManager.GetString("R24400", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R24500() As String
            Get
                Return ResourceManager.GetString("R24500", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R24501() As String
            Get
                Return ResourceManager.GetString("R24501", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R24502() As String
            Get
                Return ResourceManager.GetString("R24502", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R24503() As String
            Get
                Return ResourceManager.GetString("R24503", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R24504() As String
            Get
                Return ResourceManager.GetString("R24504", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R24505() As String
            Get
                Return ResourceManager.GetString("R24505", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R24506() As String
            Get
                Return ResourceManager.GetString("R24506", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R24507() As String
            Get
                Return ResourceManager.GetString("R24507", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R24508() As String
            Get
                Return ResourceManager.GetString("R24508", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R24509() As String
            Get
                Return ResourceManager.GetString("R24509", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R24510() As String
            Get
                Return ResourceManager.GetString("R24510", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R24511() As String
            Get
                Return ResourceManager.GetString("R24511", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R24512() As String
            Get
                Return ResourceManager.GetString("R24512", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R24513() As String
            Get
                Return ResourceManager.GetString("R24513", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R24514() As String
            Get
                Return ResourceManager.GetString("R24514", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R24515() As String
            Get
                Return ResourceManager.GetString("R24515", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R24516() As String
            Get
                Return ResourceManager.GetString("R24516", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R24517() As String
            Get
                Return ResourceManager.GetString("R24517", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R24518() As String
            Get
                Return ResourceManager.GetString("R24518", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R24519() As String
            Get
                Return ResourceManager.GetString("R24519", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R24520() As String
            Get
                Return ResourceManager.GetString("R24520", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R24521() As String
            Get
                Return ResourceManager.GetString("R24521", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R24522() As String
            Get
                Return ResourceManager.GetString("R24522", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R24523() As String
            Get
                Return ResourceManager.GetString("R24523", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R24524() As String
            Get
                Return ResourceManager.GetString("R24524", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R24525() As String
            Get
                Return ResourceManager.GetString("R24525", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R24526() As String
            Get
                Return ResourceManager.GetString("R24526", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R24527() As String
            Get
                Return ResourceManager.GetString("R24527", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R24528() As String
            Get
                Return ResourceManager.GetString("R24528", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R24529() As String
            Get
                Return ResourceManager.GetString("R24529", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R24530() As String
            Get
                Return ResourceManager.GetString("R24530", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R24531() As String
            Get
                Return ResourceManager.GetString("R24531", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R24532() As String
            Get
                Return ResourceManager.GetString("R24532", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R24533() As String
            Get
                Return ResourceManager.GetString("R24533", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R24534() As String
            Get
                Return ResourceManager.GetString("R24534", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R24535() As String
            Get
                Return ResourceManager.GetString("R24535", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R24536() As String
            Get
                Return ResourceManager.GetString("R24536", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R24537() As String
            Get
                Return ResourceManager.GetString("R24537", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R24538() As String
            Get
                Return ResourceManager.GetString("R24538", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R24539() As String
            Get
                Return ResourceManager.GetString("R24539", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R24540() As String
            Get
                Return ResourceManager.GetString("R24540", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R24541() As String
            Get
                Return ResourceManager.GetString("R24541", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R24542() As String
            Get
                Return ResourceManager.GetString("R24542", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R24543() As String
            Get
                Return ResourceManager.GetString("R24543", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R24544() As String
            Get
                Return ResourceManager.GetString("R24544", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R24545() As String
            Get
                Return ResourceManager.GetString("R24545", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R24546() As String
            Get
                Return ResourceManager.GetString("R24546", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R24547() As String
            Get
                Return ResourceManager.GetString("R24547", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R24548() As String
            Get
                Return ResourceManager.GetString("R24548", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R24549() As String
            Get
                Return ResourceManager.GetString("R24549", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R24550() As String
            Get
                Return ResourceManager.GetString("R24550", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R24551() As String
            Get
                Return ResourceManager.GetString("R24551", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R24552() As String
            Get
                Return ResourceManager.GetString("R24552", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R24553() As String
            Get
                Return ResourceManager.GetString("R24553", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R24554() As String
            Get
                Return ResourceManager.GetString("R24554", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R24555() As String
            Get
                Return ResourceManager.GetString("R24555", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R24556() As String
            Get
                Return ResourceManager.GetString("R24556", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R24557() As String
            Get
                Return ResourceManager.GetString("R24557", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R24558() As String
            Get
                Return ResourceManager.GetString("R24558", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R24559() As String
            Get
                Return ResourceManager.GetString("R24559", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R24560() As String
            Get
                Return ResourceManager.GetString("R24560", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R24561() As String
            Get
                Return ResourceManager.GetString("R24561", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R24562() As String
            Get
                Return ResourceManager.GetString("R24562", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R24563() As String
            Get
                Return ResourceManager.GetString("R24563", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R24564() As String
            Get
                Return ResourceManager.GetString("R24564", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R24565() As String
            Get
                Return ResourceManager.GetString("R24565", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R24566() As String
            Get
                Return ResourceManager.GetString("R24566", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R24567() As String
            Get
                Return ResourceManager.GetString("R24567", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R24568() As String
            Get
                Return ResourceManager.GetString("R24568", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R24569() As String
            Get
                Return ResourceManager.GetString("R24569", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R24570() As String
            Get
                Return ResourceManager.GetString("R24570", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R24571() As String
            Get
                Return ResourceManager.GetString("R24571", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R24572() As String
            Get
                Return ResourceManager.GetString("R24572", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R24573() As String
            Get
                Return ResourceManager.GetString("R24573", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R24574() As String
            Get
                Return ResourceManager.GetString("R24574", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R24575() As String
            Get
                Return ResourceManager.GetString("R24575", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R24576() As String
            Get
                Return ResourceManager.GetString("R24576", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R24577() As String
            Get
                Return ResourceManager.GetString("R24577", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R24578() As String
            Get
                Return ResourceManager.GetString("R24578", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R24579() As String
            Get
                Return ResourceManager.GetString("R24579", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R24580() As String
            Get
                Return ResourceManager.GetString("R24580", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R24581() As String
            Get
                Return ResourceManager.GetString("R24581", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R24582() As String
            Get
                Return ResourceManager.GetString("R24582", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R24583() As String
            Get
                Return ResourceManager.GetString("R24583", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R24584() As String
            Get
                Return ResourceManager.GetString("R24584", resourceCulture)
            End Get
        End Property
    End Class
End Namespace
