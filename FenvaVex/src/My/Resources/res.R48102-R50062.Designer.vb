Namespace My.Resources

    Partial Friend Class res

        Friend Shared ReadOnly Property R48102() As String
            Get
                Return ResourceManager.GetString("R48102", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R48200() As String
            Get
                Return ResourceManager.GetString("R48200", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R48250() As String
            Get
                Return ResourceManager.GetString("R48250", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R48251() As String
            Get
                Return ResourceManager.GetString("R48251", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R48252() As String
            Get
                Return ResourceManager.GetString("R48252", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R48253() As String
            Get
                Return ResourceManager.GetString("R48253", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R48254() As String
            Get
                Return ResourceManager.GetString("R48254", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R48300() As String
            Get
                Return ResourceManager.GetString("R48300", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R48350() As String
            Get
                Return ResourceManager.GetString("R48350", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R48351() As String
            Get
                Return ResourceManager.GetString("R48351", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R48352() As String
            Get
                Return ResourceManager.GetString("R48352", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R48353() As String
            Get
                Return ResourceManager.GetString("R48353", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R48354() As String
            Get
                Return ResourceManager.GetString("R48354", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R48355() As String
            Get
                Return ResourceManager.GetString("R48355", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R48400() As String
            Get
                Return ResourceManager.GetString("R48400", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R48401() As String
            Get
                Return ResourceManager.GetString("R48401", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R48402() As String
            Get
                Return ResourceManager.GetString("R48402", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R48403() As String
            Get
                Return ResourceManager.GetString("R48403", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R48500() As String
            Get
                Return ResourceManager.GetString("R48500", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R48501() As String
            Get
                Return ResourceManager.GetString("R48501", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R48502() As String
            Get
                Return ResourceManager.GetString("R48502", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R48503() As String
            Get
                Return ResourceManager.GetString("R48503", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R48505() As String
            Get
                Return ResourceManager.GetString("R48505", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R48506() As String
            Get
                Return ResourceManager.GetString("R48506", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R48507() As String
            Get
                Return ResourceManager.GetString("R48507", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R48510() As String
            Get
                Return ResourceManager.GetString("R48510", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R48511() As String
            Get
                Return ResourceManager.GetString("R48511", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R48512() As String
            Get
                Return ResourceManager.GetString("R48512", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R48513() As String
            Get
                Return ResourceManager.GetString("R48513", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R48514() As String
            Get
                Return ResourceManager.GetString("R48514", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R48515() As String
            Get
                Return ResourceManager.GetString("R48515", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R48516() As String
            Get
                Return ResourceManager.GetString("R48516", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R48517() As String
            Get
                Return ResourceManager.GetString("R48517", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R48518() As String
            Get
                Return ResourceManager.GetString("R48518", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R48519() As String
            Get
                Return ResourceManager.GetString("R48519", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R48520() As String
            Get
                Return ResourceManager.GetString("R48520", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R48521() As String
            Get
                Return ResourceManager.GetString("R48521", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R48700() As String
            Get
                Return ResourceManager.GetString("R48700", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R48701() As String
            Get
                Return ResourceManager.GetString("R48701", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R48702() As String
            Get
                Return ResourceManager.GetString("R48702", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R48703() As String
            Get
                Return ResourceManager.GetString("R48703", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R48704() As String
            Get
                Return ResourceManager.GetString("R48704", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R48705() As String
            Get
                Return ResourceManager.GetString("R48705", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R48706() As String
            Get
                Return ResourceManager.GetString("R48706", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R48707() As String
            Get
                Return ResourceManager.GetString("R48707", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R48708() As String
            Get
                Return ResourceManager.GetString("R48708", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R48710() As String
            Get
                Return ResourceManager.GetString("R48710", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R48711() As String
            Get
                Return ResourceManager.GetString("R48711", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R48712() As String
            Get
                Return ResourceManager.GetString("R48712", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R48713() As String
            Get
                Return ResourceManager.GetString("R48713", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R48714() As String
            Get
                Return ResourceManager.GetString("R48714", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R48715() As String
            Get
                Return ResourceManager.GetString("R48715", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R48716() As String
            Get
                Return ResourceManager.GetString("R48716", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R48717() As String
            Get
                Return ResourceManager.GetString("R48717", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R48718() As String
            Get
                Return ResourceManager.GetString("R48718", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R48719() As String
            Get
                Return ResourceManager.GetString("R48719", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R48720() As String
            Get
                Return ResourceManager.GetString("R48720", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R48721() As String
            Get
                Return ResourceManager.GetString("R48721", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R48722() As String
            Get
                Return ResourceManager.GetString("R48722", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R48723() As String
            Get
                Return ResourceManager.GetString("R48723", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R48724() As String
            Get
                Return ResourceManager.GetString("R48724", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R48725() As String
            Get
                Return ResourceManager.GetString("R48725", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R48730() As String
            Get
                Return ResourceManager.GetString("R48730", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R48736() As String
            Get
                Return ResourceManager.GetString("R48736", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R48737() As String
            Get
                Return ResourceManager.GetString("R48737", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R48738() As String
            Get
                Return ResourceManager.GetString("R48738", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R48740() As String
            Get
                Return ResourceManager.GetString("R48740", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R48741() As String
            Get
                Return ResourceManager.GetString("R48741", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R48742() As String
            Get
                Return ResourceManager.GetString("R48742", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R48750() As String
            Get
                Return ResourceManager.GetString("R48750", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R48751() As String
            Get
                Return ResourceManager.GetString("R48751", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R48752() As String
            Get
                Return ResourceManager.GetString("R48752", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R48753() As String
            Get
                Return ResourceManager.GetString("R48753", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R48754() As String
            Get
                Return ResourceManager.GetString("R48754", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R48755() As String
            Get
                Return ResourceManager.GetString("R48755", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R48756() As String
            Get
                Return ResourceManager.GetString("R48756", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R48757() As String
            Get
                Return ResourceManager.GetString("R48757", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R48760() As String
            Get
                Return ResourceManager.GetString("R48760", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R48761() As String
            Get
                Return ResourceManager.GetString("R48761", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R48762() As String
            Get
                Return ResourceManager.GetString("R48762", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R48763() As String
            Get
                Return ResourceManager.GetString("R48763", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R48764() As String
            Get
                Return ResourceManager.GetString("R48764", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R48766() As String
            Get
                Return ResourceManager.GetString("R48766", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R48767() As String
            Get
                Return ResourceManager.GetString("R48767", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R48768() As String
            Get
                Return ResourceManager.GetString("R48768", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R48769() As String
            Get
                Return ResourceManager.GetString("R48769", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R48770() As String
            Get
                Return ResourceManager.GetString("R48770", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R48771() As String
            Get
                Return ResourceManager.GetString("R48771", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R48772() As String
            Get
                Return ResourceManager.GetString("R48772", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R48773() As String
            Get
                Return ResourceManager.GetString("R48773", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R48774() As String
            Get
                Return ResourceManager.GetString("R48774", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R48780() As String
            Get
                Return ResourceManager.GetString("R48780", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R48781() As String
            Get
                Return ResourceManager.GetString("R48781", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R48790() As String
            Get
                Return ResourceManager.GetString("R48790", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R48791() As String
            Get
                Return ResourceManager.GetString("R48791", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R48792() As String
            Get
                Return ResourceManager.GetString("R48792", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R48800() As String
            Get
                Return ResourceManager.GetString("R48800", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R48801() As String
            Get
                Return ResourceManager.GetString("R48801", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R48802() As String
            Get
                Return ResourceManager.GetString("R48802", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R48810() As String
            Get
                Return ResourceManager.GetString("R48810", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R48811() As String
            Get
                Return ResourceManager.GetString("R48811", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R48820() As String
            Get
                Return ResourceManager.GetString("R48820", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R48821() As String
            Get
                Return ResourceManager.GetString("R48821", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R48822() As String
            Get
                Return ResourceManager.GetString("R48822", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R48823() As String
            Get
                Return ResourceManager.GetString("R48823", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R48824() As String
            Get
                Return ResourceManager.GetString("R48824", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R48830() As String
            Get
                Return ResourceManager.GetString("R48830", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R48831() As String
            Get
                Return ResourceManager.GetString("R48831", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R48832() As String
            Get
                Return ResourceManager.GetString("R48832", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R48833() As String
            Get
                Return ResourceManager.GetString("R48833", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R48834() As String
            Get
                Return ResourceManager.GetString("R48834", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R48835() As String
            Get
                Return ResourceManager.GetString("R48835", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R48836() As String
            Get
                Return ResourceManager.GetString("R48836", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R48837() As String
            Get
                Return ResourceManager.GetString("R48837", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R48838() As String
            Get
                Return ResourceManager.GetString("R48838", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R48839() As String
            Get
                Return ResourceManager.GetString("R48839", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R48840() As String
            Get
                Return ResourceManager.GetString("R48840", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R48841() As String
            Get
                Return ResourceManager.GetString("R48841", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R48842() As String
            Get
                Return ResourceManager.GetString("R48842", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R48843() As String
            Get
                Return ResourceManager.GetString("R48843", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R48844() As String
            Get
                Return ResourceManager.GetString("R48844", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R48845() As String
            Get
                Return ResourceManager.GetString("R48845", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R49() As String
            Get
                Return ResourceManager.GetString("R49", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R49000() As String
            Get
                Return ResourceManager.GetString("R49000", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R49001() As String
            Get
                Return ResourceManager.GetString("R49001", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R49002() As String
            Get
                Return ResourceManager.GetString("R49002", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R49003() As String
            Get
                Return ResourceManager.GetString("R49003", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R49004() As String
            Get
                Return ResourceManager.GetString("R49004", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R49005() As String
            Get
                Return ResourceManager.GetString("R49005", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R49006() As String
            Get
                Return ResourceManager.GetString("R49006", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R49007() As String
            Get
                Return ResourceManager.GetString("R49007", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R49008() As String
            Get
                Return ResourceManager.GetString("R49008", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R49009() As String
            Get
                Return ResourceManager.GetString("R49009", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R49010() As String
            Get
                Return ResourceManager.GetString("R49010", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R49011() As String
            Get
                Return ResourceManager.GetString("R49011", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R49100() As String
            Get
                Return ResourceManager.GetString("R49100", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R49101() As String
            Get
                Return ResourceManager.GetString("R49101", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R49102() As String
            Get
                Return ResourceManager.GetString("R49102", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R49103() As String
            Get
                Return ResourceManager.GetString("R49103", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R49104() As String
            Get
                Return ResourceManager.GetString("R49104", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R49105() As String
            Get
                Return ResourceManager.GetString("R49105", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R49106() As String
            Get
                Return ResourceManager.GetString("R49106", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R49107() As String
            Get
                Return ResourceManager.GetString("R49107", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R49108() As String
            Get
                Return ResourceManager.GetString("R49108", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R49200() As String
            Get
                Return ResourceManager.GetString("R49200", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R49201() As String
            Get
                Return ResourceManager.GetString("R49201", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R49202() As String
            Get
                Return ResourceManager.GetString("R49202", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R49203() As String
            Get
                Return ResourceManager.GetString("R49203", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R49204() As String
            Get
                Return ResourceManager.GetString("R49204", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R49205() As String
            Get
                Return ResourceManager.GetString("R49205", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R49206() As String
            Get
                Return ResourceManager.GetString("R49206", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R49207() As String
            Get
                Return ResourceManager.GetString("R49207", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R49208() As String
            Get
                Return ResourceManager.GetString("R49208", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R49209() As String
            Get
                Return ResourceManager.GetString("R49209", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R49210() As String
            Get
                Return ResourceManager.GetString("R49210", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R49211() As String
            Get
                Return ResourceManager.GetString("R49211", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R49212() As String
            Get
                Return ResourceManager.GetString("R49212", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R49213() As String
            Get
                Return ResourceManager.GetString("R49213", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R49214() As String
            Get
                Return ResourceManager.GetString("R49214", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R49215() As String
            Get
                Return ResourceManager.GetString("R49215", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R49216() As String
            Get
                Return ResourceManager.GetString("R49216", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R49217() As String
            Get
                Return ResourceManager.GetString("R49217", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R49218() As String
            Get
                Return ResourceManager.GetString("R49218", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R49219() As String
            Get
                Return ResourceManager.GetString("R49219", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R49220() As String
            Get
                Return ResourceManager.GetString("R49220", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R49221() As String
            Get
                Return ResourceManager.GetString("R49221", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R49222() As String
            Get
                Return ResourceManager.GetString("R49222", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R49223() As String
            Get
                Return ResourceManager.GetString("R49223", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R49224() As String
            Get
                Return ResourceManager.GetString("R49224", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R49225() As String
            Get
                Return ResourceManager.GetString("R49225", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R49226() As String
            Get
                Return ResourceManager.GetString("R49226", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R49227() As String
            Get
                Return ResourceManager.GetString("R49227", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R49700() As String
            Get
                Return ResourceManager.GetString("R49700", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R49701() As String
            Get
                Return ResourceManager.GetString("R49701", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R49702() As String
            Get
                Return ResourceManager.GetString("R49702", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R49703() As String
            Get
                Return ResourceManager.GetString("R49703", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R49704() As String
            Get
                Return ResourceManager.GetString("R49704", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R49705() As String
            Get
                Return ResourceManager.GetString("R49705", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R49706() As String
            Get
                Return ResourceManager.GetString("R49706", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R49707() As String
            Get
                Return ResourceManager.GetString("R49707", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R49708() As String
            Get
                Return ResourceManager.GetString("R49708", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R49709() As String
            Get
                Return ResourceManager.GetString("R49709", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R49710() As String
            Get
                Return ResourceManager.GetString("R49710", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R49711() As String
            Get
                Return ResourceManager.GetString("R49711", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R49712() As String
            Get
                Return ResourceManager.GetString("R49712", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R49713() As String
            Get
                Return ResourceManager.GetString("R49713", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R49714() As String
            Get
                Return ResourceManager.GetString("R49714", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R49715() As String
            Get
                Return ResourceManager.GetString("R49715", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R49716() As String
            Get
                Return ResourceManager.GetString("R49716", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R49717() As String
            Get
                Return ResourceManager.GetString("R49717", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R49718() As String
            Get
                Return ResourceManager.GetString("R49718", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R49719() As String
            Get
                Return ResourceManager.GetString("R49719", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R49720() As String
            Get
                Return ResourceManager.GetString("R49720", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R49721() As String
            Get
                Return ResourceManager.GetString("R49721", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R49722() As String
            Get
                Return ResourceManager.GetString("R49722", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R49723() As String
            Get
                Return ResourceManager.GetString("R49723", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R49800() As String
            Get
                Return ResourceManager.GetString("R49800", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R49801() As String
            Get
                Return ResourceManager.GetString("R49801", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R49802() As String
            Get
                Return ResourceManager.GetString("R49802", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R49803() As String
            Get
                Return ResourceManager.GetString("R49803", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R49804() As String
            Get
                Return ResourceManager.GetString("R49804", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R49805() As String
            Get
                Return ResourceManager.GetString("R49805", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R49806() As String
            Get
                Return ResourceManager.GetString("R49806", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R49807() As String
            Get
                Return ResourceManager.GetString("R49807", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R49808() As String
            Get
                Return ResourceManager.GetString("R49808", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R49809() As String
            Get
                Return ResourceManager.GetString("R49809", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R49810() As String
            Get
                Return ResourceManager.GetString("R49810", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R49811() As String
            Get
                Return ResourceManager.GetString("R49811", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R49812() As String
            Get
                Return ResourceManager.GetString("R49812", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R49813() As String
            Get
                Return ResourceManager.GetString("R49813", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R49814() As String
            Get
                Return ResourceManager.GetString("R49814", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R49900() As String
            Get
                Return ResourceManager.GetString("R49900", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R49901() As String
            Get
                Return ResourceManager.GetString("R49901", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R49903() As String
            Get
                Return ResourceManager.GetString("R49903", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R49904() As String
            Get
                Return ResourceManager.GetString("R49904", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R49905() As String
            Get
                Return ResourceManager.GetString("R49905", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R49906() As String
            Get
                Return ResourceManager.GetString("R49906", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R49907() As String
            Get
                Return ResourceManager.GetString("R49907", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R49908() As String
            Get
                Return ResourceManager.GetString("R49908", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R49909() As String
            Get
                Return ResourceManager.GetString("R49909", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R49910() As String
            Get
                Return ResourceManager.GetString("R49910", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R5() As String
            Get
                Return ResourceManager.GetString("R5", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R50() As String
            Get
                Return ResourceManager.GetString("R50", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R50000() As String
            Get
                Return ResourceManager.GetString("R50000", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R50001() As String
            Get
                Return ResourceManager.GetString("R50001", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R50002() As String
            Get
                Return ResourceManager.GetString("R50002", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R50003() As String
            Get
                Return ResourceManager.GetString("R50003", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R50004() As String
            Get
                Return ResourceManager.GetString("R50004", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R50005() As String
            Get
                Return ResourceManager.GetString("R50005", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R50006() As String
            Get
                Return ResourceManager.GetString("R50006", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R50007() As String
            Get
                Return ResourceManager.GetString("R50007", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R50008() As String
            Get
                Return ResourceManager.GetString("R50008", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R50009() As String
            Get
                Return ResourceManager.GetString("R50009", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R50010() As String
            Get
                Return ResourceManager.GetString("R50010", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R50011() As String
            Get
                Return ResourceManager.GetString("R50011", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R50012() As String
            Get
                Return ResourceManager.GetString("R50012", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R50013() As String
            Get
                Return ResourceManager.GetString("R50013", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R50014() As String
            Get
                Return ResourceManager.GetString("R50014", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R50015() As String
            Get
                Return ResourceManager.GetString("R50015", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R50016() As String
            Get
                Return ResourceManager.GetString("R50016", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R50017() As String
            Get
                Return ResourceManager.GetString("R50017", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R50018() As String
            Get
                Return ResourceManager.GetString("R50018", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R50019() As String
            Get
                Return ResourceManager.GetString("R50019", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R50020() As String
            Get
                Return ResourceManager.GetString("R50020", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R50021() As String
            Get
                Return ResourceManager.GetString("R50021", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R50022() As String
            Get
                Return ResourceManager.GetString("R50022", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R50023() As String
            Get
                Return ResourceManager.GetString("R50023", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R50024() As String
            Get
                Return ResourceManager.GetString("R50024", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R50025() As String
            Get
                Return ResourceManager.GetString("R50025", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R50026() As String
            Get
                Return ResourceManager.GetString("R50026", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R50027() As String
            Get
                Return ResourceManager.GetString("R50027", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R50028() As String
            Get
                Return ResourceManager.GetString("R50028", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R50029() As String
            Get
                Return ResourceManager.GetString("R50029", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R50030() As String
            Get
                Return ResourceManager.GetString("R50030", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R50031() As String
            Get
                Return ResourceManager.GetString("R50031", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R50032() As String
            Get
                Return ResourceManager.GetString("R50032", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R50033() As String
            Get
                Return ResourceManager.GetString("R50033", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R50034() As String
            Get
                Return ResourceManager.GetString("R50034", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R50035() As String
            Get
                Return ResourceManager.GetString("R50035", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R50036() As String
            Get
                Return ResourceManager.GetString("R50036", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R50037() As String
            Get
                Return ResourceManager.GetString("R50037", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R50038() As String
            Get
                Return ResourceManager.GetString("R50038", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R50039() As String
            Get
                Return ResourceManager.GetString("R50039", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R50040() As String
            Get
                Return ResourceManager.GetString("R50040", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R50041() As String
            Get
                Return ResourceManager.GetString("R50041", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R50042() As String
            Get
                Return ResourceManager.GetString("R50042", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R50043() As String
            Get
                Return ResourceManager.GetString("R50043", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R50044() As String
            Get
                Return ResourceManager.GetString("R50044", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R50045() As String
            Get
                Return ResourceManager.GetString("R50045", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R50046() As String
            Get
                Return ResourceManager.GetString("R50046", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R50047() As String
            Get
                Return ResourceManager.GetString("R50047", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R50048() As String
            Get
                Return ResourceManager.GetString("R50048", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R50049() As String
            Get
                Return ResourceManager.GetString("R50049", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R50050() As String
            Get
                Return ResourceManager.GetString("R50050", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R50051() As String
            Get
                Return ResourceManager.GetString("R50051", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R50052() As String
            Get
                Return ResourceManager.GetString("R50052", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R50053() As String
            Get
                Return ResourceManager.GetString("R50053", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R50054() As String
            Get
                Return ResourceManager.GetString("R50054", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R50055() As String
            Get
                Return ResourceManager.GetString("R50055", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R50056() As String
            Get
                Return ResourceManager.GetString("R50056", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R50057() As String
            Get
                Return ResourceManager.GetString("R50057", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R50058() As String
            Get
                Return ResourceManager.GetString("R50058", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R50059() As String
            Get
                Return ResourceManager.GetString("R50059", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R50060() As String
            Get
                Return ResourceManager.GetString("R50060", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R50061() As String
            Get
                Return ResourceManager.GetString("R50061", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R50062() As String
            Get
                Return ResourceManager.GetString("R50062", resourceCulture)
            End Get
        End Property
    End Class
End Namespace
