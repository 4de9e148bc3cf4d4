Namespace My.Resources

    Partial Friend Class res

        Friend Shared ReadOnly Property R58810() As String
            Get
                Return ResourceManager.GetString("R58810", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R59() As String
            Get
                Return ResourceManager.GetString("R59", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R59000() As String
            Get
                Return ResourceManager.GetString("R59000", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R59001() As String
            Get
                Return ResourceManager.GetString("R59001", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R59002() As String
            Get
                Return ResourceManager.GetString("R59002", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R59003() As String
            Get
                Return ResourceManager.GetString("R59003", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R59004() As String
            Get
                Return ResourceManager.GetString("R59004", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R59005() As String
            Get
                Return ResourceManager.GetString("R59005", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R59006() As String
            Get
                Return ResourceManager.GetString("R59006", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R59007() As String
            Get
                Return ResourceManager.GetString("R59007", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R59008() As String
            Get
                Return ResourceManager.GetString("R59008", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R59009() As String
            Get
                Return ResourceManager.GetString("R59009", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R59100() As String
            Get
                Return ResourceManager.GetString("R59100", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R59101() As String
            Get
                Return ResourceManager.GetString("R59101", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R59102() As String
            Get
                Return ResourceManager.GetString("R59102", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R59103() As String
            Get
                Return ResourceManager.GetString("R59103", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R59104() As String
            Get
                Return ResourceManager.GetString("R59104", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R59105() As String
            Get
                Return ResourceManager.GetString("R59105", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R59106() As String
            Get
                Return ResourceManager.GetString("R59106", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R59107() As String
            Get
                Return ResourceManager.GetString("R59107", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R59108() As String
            Get
                Return ResourceManager.GetString("R59108", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R59200() As String
            Get
                Return ResourceManager.GetString("R59200", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R59201() As String
            Get
                Return ResourceManager.GetString("R59201", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R59202() As String
            Get
                Return ResourceManager.GetString("R59202", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R59203() As String
            Get
                Return ResourceManager.GetString("R59203", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R59204() As String
            Get
                Return ResourceManager.GetString("R59204", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R59205() As String
            Get
                Return ResourceManager.GetString("R59205", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R59206() As String
            Get
                Return ResourceManager.GetString("R59206", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R59207() As String
            Get
                Return ResourceManager.GetString("R59207", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R59208() As String
            Get
                Return ResourceManager.GetString("R59208", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R59209() As String
            Get
                Return ResourceManager.GetString("R59209", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R59210() As String
            Get
                Return ResourceManager.GetString("R59210", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R59211() As String
            Get
                Return ResourceManager.GetString("R59211", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R59214() As String
            Get
                Return ResourceManager.GetString("R59214", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R59215() As String
            Get
                Return ResourceManager.GetString("R59215", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R59216() As String
            Get
                Return ResourceManager.GetString("R59216", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R59217() As String
            Get
                Return ResourceManager.GetString("R59217", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R59218() As String
            Get
                Return ResourceManager.GetString("R59218", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R59219() As String
            Get
                Return ResourceManager.GetString("R59219", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R59220() As String
            Get
                Return ResourceManager.GetString("R59220", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R59221() As String
            Get
                Return ResourceManager.GetString("R59221", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R59222() As String
            Get
                Return ResourceManager.GetString("R59222", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R59223() As String
            Get
                Return ResourceManager.GetString("R59223", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R59224() As String
            Get
                Return ResourceManager.GetString("R59224", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R59225() As String
            Get
                Return ResourceManager.GetString("R59225", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R59226() As String
            Get
                Return ResourceManager.GetString("R59226", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R59227() As String
            Get
                Return ResourceManager.GetString("R59227", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R59228() As String
            Get
                Return ResourceManager.GetString("R59228", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R59229() As String
            Get
                Return ResourceManager.GetString("R59229", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R59230() As String
            Get
                Return ResourceManager.GetString("R59230", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R59300() As String
            Get
                Return ResourceManager.GetString("R59300", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R59301() As String
            Get
                Return ResourceManager.GetString("R59301", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R59302() As String
            Get
                Return ResourceManager.GetString("R59302", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R59303() As String
            Get
                Return ResourceManager.GetString("R59303", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R59304() As String
            Get
                Return ResourceManager.GetString("R59304", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R59400() As String
            Get
                Return ResourceManager.GetString("R59400", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R59401() As String
            Get
                Return ResourceManager.GetString("R59401", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R59402() As String
            Get
                Return ResourceManager.GetString("R59402", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R59403() As String
            Get
                Return ResourceManager.GetString("R59403", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R59404() As String
            Get
                Return ResourceManager.GetString("R59404", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R59405() As String
            Get
                Return ResourceManager.GetString("R59405", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R59406() As String
            Get
                Return ResourceManager.GetString("R59406", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R59407() As String
            Get
                Return ResourceManager.GetString("R59407", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R59408() As String
            Get
                Return ResourceManager.GetString("R59408", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R59409() As String
            Get
                Return ResourceManager.GetString("R59409", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R59410() As String
            Get
                Return ResourceManager.GetString("R59410", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R59411() As String
            Get
                Return ResourceManager.GetString("R59411", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R59412() As String
            Get
                Return ResourceManager.GetString("R59412", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R59413() As String
            Get
                Return ResourceManager.GetString("R59413", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R59414() As String
            Get
                Return ResourceManager.GetString("R59414", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R59415() As String
            Get
                Return ResourceManager.GetString("R59415", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R59416() As String
            Get
                Return ResourceManager.GetString("R59416", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R59455() As String
            Get
                Return ResourceManager.GetString("R59455", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R59456() As String
            Get
                Return ResourceManager.GetString("R59456", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R59457() As String
            Get
                Return ResourceManager.GetString("R59457", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R59500() As String
            Get
                Return ResourceManager.GetString("R59500", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R59501() As String
            Get
                Return ResourceManager.GetString("R59501", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R59502() As String
            Get
                Return ResourceManager.GetString("R59502", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R59503() As String
            Get
                Return ResourceManager.GetString("R59503", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R59504() As String
            Get
                Return ResourceManager.GetString("R59504", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R59505() As String
            Get
                Return ResourceManager.GetString("R59505", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R59506() As String
            Get
                Return ResourceManager.GetString("R59506", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R59507() As String
            Get
                Return ResourceManager.GetString("R59507", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R59508() As String
            Get
                Return ResourceManager.GetString("R59508", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R59509() As String
            Get
                Return ResourceManager.GetString("R59509", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R59510() As String
            Get
                Return ResourceManager.GetString("R59510", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R59511() As String
            Get
                Return ResourceManager.GetString("R59511", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R59512() As String
            Get
                Return ResourceManager.GetString("R59512", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R59513() As String
            Get
                Return ResourceManager.GetString("R59513", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R59514() As String
            Get
                Return ResourceManager.GetString("R59514", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R59515() As String
            Get
                Return ResourceManager.GetString("R59515", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R59516() As String
            Get
                Return ResourceManager.GetString("R59516", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R59517() As String
            Get
                Return ResourceManager.GetString("R59517", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R59518() As String
            Get
                Return ResourceManager.GetString("R59518", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R59519() As String
            Get
                Return ResourceManager.GetString("R59519", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R59520() As String
            Get
                Return ResourceManager.GetString("R59520", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R59521() As String
            Get
                Return ResourceManager.GetString("R59521", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R59522() As String
            Get
                Return ResourceManager.GetString("R59522", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R59523() As String
            Get
                Return ResourceManager.GetString("R59523", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R59524() As String
            Get
                Return ResourceManager.GetString("R59524", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R59525() As String
            Get
                Return ResourceManager.GetString("R59525", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R59526() As String
            Get
                Return ResourceManager.GetString("R59526", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R59527() As String
            Get
                Return ResourceManager.GetString("R59527", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R59528() As String
            Get
                Return ResourceManager.GetString("R59528", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R59529() As String
            Get
                Return ResourceManager.GetString("R59529", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R59530() As String
            Get
                Return ResourceManager.GetString("R59530", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R59531() As String
            Get
                Return ResourceManager.GetString("R59531", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R59532() As String
            Get
                Return ResourceManager.GetString("R59532", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R59533() As String
            Get
                Return ResourceManager.GetString("R59533", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R59534() As String
            Get
                Return ResourceManager.GetString("R59534", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R59535() As String
            Get
                Return ResourceManager.GetString("R59535", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R59701() As String
            Get
                Return ResourceManager.GetString("R59701", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R59702() As String
            Get
                Return ResourceManager.GetString("R59702", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R59703() As String
            Get
                Return ResourceManager.GetString("R59703", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R59704() As String
            Get
                Return ResourceManager.GetString("R59704", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R59705() As String
            Get
                Return ResourceManager.GetString("R59705", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R59706() As String
            Get
                Return ResourceManager.GetString("R59706", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R59707() As String
            Get
                Return ResourceManager.GetString("R59707", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R59708() As String
            Get
                Return ResourceManager.GetString("R59708", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R59709() As String
            Get
                Return ResourceManager.GetString("R59709", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R59710() As String
            Get
                Return ResourceManager.GetString("R59710", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R59711() As String
            Get
                Return ResourceManager.GetString("R59711", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R59712() As String
            Get
                Return ResourceManager.GetString("R59712", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R59713() As String
            Get
                Return ResourceManager.GetString("R59713", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R59714() As String
            Get
                Return ResourceManager.GetString("R59714", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R59715() As String
            Get
                Return ResourceManager.GetString("R59715", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R59716() As String
            Get
                Return ResourceManager.GetString("R59716", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R59717() As String
            Get
                Return ResourceManager.GetString("R59717", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R59718() As String
            Get
                Return ResourceManager.GetString("R59718", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R59719() As String
            Get
                Return ResourceManager.GetString("R59719", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R59720() As String
            Get
                Return ResourceManager.GetString("R59720", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R59721() As String
            Get
                Return ResourceManager.GetString("R59721", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R59722() As String
            Get
                Return ResourceManager.GetString("R59722", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R59723() As String
            Get
                Return ResourceManager.GetString("R59723", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R59724() As String
            Get
                Return ResourceManager.GetString("R59724", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R59725() As String
            Get
                Return ResourceManager.GetString("R59725", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R59726() As String
            Get
                Return ResourceManager.GetString("R59726", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R59727() As String
            Get
                Return ResourceManager.GetString("R59727", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R59728() As String
            Get
                Return ResourceManager.GetString("R59728", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R59729() As String
            Get
                Return ResourceManager.GetString("R59729", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R59730() As String
            Get
                Return ResourceManager.GetString("R59730", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R59731() As String
            Get
                Return ResourceManager.GetString("R59731", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R59732() As String
            Get
                Return ResourceManager.GetString("R59732", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R59900() As String
            Get
                Return ResourceManager.GetString("R59900", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R59901() As String
            Get
                Return ResourceManager.GetString("R59901", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R59902() As String
            Get
                Return ResourceManager.GetString("R59902", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R59903() As String
            Get
                Return ResourceManager.GetString("R59903", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R59904() As String
            Get
                Return ResourceManager.GetString("R59904", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R59905() As String
            Get
                Return ResourceManager.GetString("R59905", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R59906() As String
            Get
                Return ResourceManager.GetString("R59906", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R59907() As String
            Get
                Return ResourceManager.GetString("R59907", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R59908() As String
            Get
                Return ResourceManager.GetString("R59908", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R59909() As String
            Get
                Return ResourceManager.GetString("R59909", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R59910() As String
            Get
                Return ResourceManager.GetString("R59910", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R59911() As String
            Get
                Return ResourceManager.GetString("R59911", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R59927() As String
            Get
                Return ResourceManager.GetString("R59927", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R6() As String
            Get
                Return ResourceManager.GetString("R6", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R60() As String
            Get
                Return ResourceManager.GetString("R60", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R600() As String
            Get
                Return ResourceManager.GetString("R600", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R60000() As String
            Get
                Return ResourceManager.GetString("R60000", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R60001() As String
            Get
                Return ResourceManager.GetString("R60001", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R60002() As String
            Get
                Return ResourceManager.GetString("R60002", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R60003() As String
            Get
                Return ResourceManager.GetString("R60003", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R60004() As String
            Get
                Return ResourceManager.GetString("R60004", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R60005() As String
            Get
                Return ResourceManager.GetString("R60005", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R60006() As String
            Get
                Return ResourceManager.GetString("R60006", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R60007() As String
            Get
                Return ResourceManager.GetString("R60007", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R60008() As String
            Get
                Return ResourceManager.GetString("R60008", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R60009() As String
            Get
                Return ResourceManager.GetString("R60009", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R60010() As String
            Get
                Return ResourceManager.GetString("R60010", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R60011() As String
            Get
                Return ResourceManager.GetString("R60011", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R60012() As String
            Get
                Return ResourceManager.GetString("R60012", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R60013() As String
            Get
                Return ResourceManager.GetString("R60013", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R60014() As String
            Get
                Return ResourceManager.GetString("R60014", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R60015() As String
            Get
                Return ResourceManager.GetString("R60015", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R60016() As String
            Get
                Return ResourceManager.GetString("R60016", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R60017() As String
            Get
                Return ResourceManager.GetString("R60017", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R60018() As String
            Get
                Return ResourceManager.GetString("R60018", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R60019() As String
            Get
                Return ResourceManager.GetString("R60019", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R60020() As String
            Get
                Return ResourceManager.GetString("R60020", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R60021() As String
            Get
                Return ResourceManager.GetString("R60021", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R60022() As String
            Get
                Return ResourceManager.GetString("R60022", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R60023() As String
            Get
                Return ResourceManager.GetString("R60023", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R60024() As String
            Get
                Return ResourceManager.GetString("R60024", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R60025() As String
            Get
                Return ResourceManager.GetString("R60025", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R60026() As String
            Get
                Return ResourceManager.GetString("R60026", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R60027() As String
            Get
                Return ResourceManager.GetString("R60027", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R60028() As String
            Get
                Return ResourceManager.GetString("R60028", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R60029() As String
            Get
                Return ResourceManager.GetString("R60029", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R60030() As String
            Get
                Return ResourceManager.GetString("R60030", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R60031() As String
            Get
                Return ResourceManager.GetString("R60031", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R60032() As String
            Get
                Return ResourceManager.GetString("R60032", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R60033() As String
            Get
                Return ResourceManager.GetString("R60033", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R60034() As String
            Get
                Return ResourceManager.GetString("R60034", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R60035() As String
            Get
                Return ResourceManager.GetString("R60035", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R60036() As String
            Get
                Return ResourceManager.GetString("R60036", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R60037() As String
            Get
                Return ResourceManager.GetString("R60037", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R60038() As String
            Get
                Return ResourceManager.GetString("R60038", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R60039() As String
            Get
                Return ResourceManager.GetString("R60039", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R60040() As String
            Get
                Return ResourceManager.GetString("R60040", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R60041() As String
            Get
                Return ResourceManager.GetString("R60041", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R60042() As String
            Get
                Return ResourceManager.GetString("R60042", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R60043() As String
            Get
                Return ResourceManager.GetString("R60043", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R60044() As String
            Get
                Return ResourceManager.GetString("R60044", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R60045() As String
            Get
                Return ResourceManager.GetString("R60045", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R60046() As String
            Get
                Return ResourceManager.GetString("R60046", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R60047() As String
            Get
                Return ResourceManager.GetString("R60047", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R60048() As String
            Get
                Return ResourceManager.GetString("R60048", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R60049() As String
            Get
                Return ResourceManager.GetString("R60049", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R60050() As String
            Get
                Return ResourceManager.GetString("R60050", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R60051() As String
            Get
                Return ResourceManager.GetString("R60051", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R60052() As String
            Get
                Return ResourceManager.GetString("R60052", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R60053() As String
            Get
                Return ResourceManager.GetString("R60053", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R60054() As String
            Get
                Return ResourceManager.GetString("R60054", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R60055() As String
            Get
                Return ResourceManager.GetString("R60055", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R60056() As String
            Get
                Return ResourceManager.GetString("R60056", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R60057() As String
            Get
                Return ResourceManager.GetString("R60057", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R60058() As String
            Get
                Return ResourceManager.GetString("R60058", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R60059() As String
            Get
                Return ResourceManager.GetString("R60059", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R60060() As String
            Get
                Return ResourceManager.GetString("R60060", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R60061() As String
            Get
                Return ResourceManager.GetString("R60061", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R60062() As String
            Get
                Return ResourceManager.GetString("R60062", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R60063() As String
            Get
                Return ResourceManager.GetString("R60063", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R60064() As String
            Get
                Return ResourceManager.GetString("R60064", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R60065() As String
            Get
                Return ResourceManager.GetString("R60065", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R60066() As String
            Get
                Return ResourceManager.GetString("R60066", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R60067() As String
            Get
                Return ResourceManager.GetString("R60067", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R60068() As String
            Get
                Return ResourceManager.GetString("R60068", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R60069() As String
            Get
                Return ResourceManager.GetString("R60069", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R60072() As String
            Get
                Return ResourceManager.GetString("R60072", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R60073() As String
            Get
                Return ResourceManager.GetString("R60073", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R60074() As String
            Get
                Return ResourceManager.GetString("R60074", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R60075() As String
            Get
                Return ResourceManager.GetString("R60075", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R60076() As String
            Get
                Return ResourceManager.GetString("R60076", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R60077() As String
            Get
                Return ResourceManager.GetString("R60077", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R60078() As String
            Get
                Return ResourceManager.GetString("R60078", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R60079() As String
            Get
                Return ResourceManager.GetString("R60079", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R60080() As String
            Get
                Return ResourceManager.GetString("R60080", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R60081() As String
            Get
                Return ResourceManager.GetString("R60081", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R60082() As String
            Get
                Return ResourceManager.GetString("R60082", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R60083() As String
            Get
                Return ResourceManager.GetString("R60083", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R60084() As String
            Get
                Return ResourceManager.GetString("R60084", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R60085() As String
            Get
                Return ResourceManager.GetString("R60085", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R60086() As String
            Get
                Return ResourceManager.GetString("R60086", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R60087() As String
            Get
                Return ResourceManager.GetString("R60087", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R60088() As String
            Get
                Return ResourceManager.GetString("R60088", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R60089() As String
            Get
                Return ResourceManager.GetString("R60089", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R60090() As String
            Get
                Return ResourceManager.GetString("R60090", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R60091() As String
            Get
                Return ResourceManager.GetString("R60091", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R60092() As String
            Get
                Return ResourceManager.GetString("R60092", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R60093() As String
            Get
                Return ResourceManager.GetString("R60093", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R60094() As String
            Get
                Return ResourceManager.GetString("R60094", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R60095() As String
            Get
                Return ResourceManager.GetString("R60095", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R60096() As String
            Get
                Return ResourceManager.GetString("R60096", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R60097() As String
            Get
                Return ResourceManager.GetString("R60097", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R60098() As String
            Get
                Return ResourceManager.GetString("R60098", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R60099() As String
            Get
                Return ResourceManager.GetString("R60099", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R601() As String
            Get
                Return ResourceManager.GetString("R601", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R602() As String
            Get
                Return ResourceManager.GetString("R602", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R60200() As String
            Get
                Return ResourceManager.GetString("R60200", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R60201() As String
            Get
                Return ResourceManager.GetString("R60201", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R60202() As String
            Get
                Return ResourceManager.GetString("R60202", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R60203() As String
            Get
                Return ResourceManager.GetString("R60203", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R60204() As String
            Get
                Return ResourceManager.GetString("R60204", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R603() As String
            Get
                Return ResourceManager.GetString("R603", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R60300() As String
            Get
                Return ResourceManager.GetString("R60300", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R60301() As String
            Get
                Return ResourceManager.GetString("R60301", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R60400() As String
            Get
                Return ResourceManager.GetString("R60400", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R60401() As String
            Get
                Return ResourceManager.GetString("R60401", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R60402() As String
            Get
                Return ResourceManager.GetString("R60402", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R60403() As String
            Get
                Return ResourceManager.GetString("R60403", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R60404() As String
            Get
                Return ResourceManager.GetString("R60404", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R60405() As String
            Get
                Return ResourceManager.GetString("R60405", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R60406() As String
            Get
                Return ResourceManager.GetString("R60406", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R60407() As String
            Get
                Return ResourceManager.GetString("R60407", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R60408() As String
            Get
                Return ResourceManager.GetString("R60408", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R60500() As String
            Get
                Return ResourceManager.GetString("R60500", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R60600() As String
            Get
                Return ResourceManager.GetString("R60600", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R60601() As String
            Get
                Return ResourceManager.GetString("R60601", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R60602() As String
            Get
                Return ResourceManager.GetString("R60602", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R60603() As String
            Get
                Return ResourceManager.GetString("R60603", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R60604() As String
            Get
                Return ResourceManager.GetString("R60604", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R60605() As String
            Get
                Return ResourceManager.GetString("R60605", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R60606() As String
            Get
                Return ResourceManager.GetString("R60606", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R60607() As String
            Get
                Return ResourceManager.GetString("R60607", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R60608() As String
            Get
                Return ResourceManager.GetString("R60608", resourceCulture)
            End Get
        End Property

    End Class

End Namespace
