Namespace My.Resources

    Partial Friend Class res

        Friend Shared ReadOnly Property R27234() As String
            Get
                Return ResourceManager.GetString("R27234", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R27235() As String
            Get
                Return ResourceManager.GetString("R27235", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R27236() As String
            Get
                Return ResourceManager.GetString("R27236", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R27237() As String
            Get
                Return ResourceManager.GetString("R27237", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R27238() As String
            Get
                Return ResourceManager.GetString("R27238", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R27239() As String
            Get
                Return ResourceManager.GetString("R27239", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R2724() As String
            Get
                Return ResourceManager.GetString("R2724", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R27240() As String
            Get
                Return ResourceManager.GetString("R27240", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R27241() As String
            Get
                Return ResourceManager.GetString("R27241", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R27242() As String
            Get
                Return ResourceManager.GetString("R27242", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R27500() As String
            Get
                Return ResourceManager.GetString("R27500", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R27501() As String
            Get
                Return ResourceManager.GetString("R27501", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R27502() As String
            Get
                Return ResourceManager.GetString("R27502", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R27503() As String
            Get
                Return ResourceManager.GetString("R27503", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R27504() As String
            Get
                Return ResourceManager.GetString("R27504", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R27505() As String
            Get
                Return ResourceManager.GetString("R27505", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R27506() As String
            Get
                Return ResourceManager.GetString("R27506", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R27507() As String
            Get
                Return ResourceManager.GetString("R27507", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R27508() As String
            Get
                Return ResourceManager.GetString("R27508", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R27509() As String
            Get
                Return ResourceManager.GetString("R27509", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R27510() As String
            Get
                Return ResourceManager.GetString("R27510", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R27511() As String
            Get
                Return ResourceManager.GetString("R27511", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R27512() As String
            Get
                Return ResourceManager.GetString("R27512", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R27513() As String
            Get
                Return ResourceManager.GetString("R27513", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R27514() As String
            Get
                Return ResourceManager.GetString("R27514", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R27515() As String
            Get
                Return ResourceManager.GetString("R27515", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R27516() As String
            Get
                Return ResourceManager.GetString("R27516", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R27517() As String
            Get
                Return ResourceManager.GetString("R27517", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R27518() As String
            Get
                Return ResourceManager.GetString("R27518", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R27519() As String
            Get
                Return ResourceManager.GetString("R27519", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R27520() As String
            Get
                Return ResourceManager.GetString("R27520", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R27521() As String
            Get
                Return ResourceManager.GetString("R27521", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R27522() As String
            Get
                Return ResourceManager.GetString("R27522", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R27523() As String
            Get
                Return ResourceManager.GetString("R27523", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R27524() As String
            Get
                Return ResourceManager.GetString("R27524", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R27525() As String
            Get
                Return ResourceManager.GetString("R27525", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R27526() As String
            Get
                Return ResourceManager.GetString("R27526", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R27527() As String
            Get
                Return ResourceManager.GetString("R27527", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R27528() As String
            Get
                Return ResourceManager.GetString("R27528", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R27529() As String
            Get
                Return ResourceManager.GetString("R27529", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R27530() As String
            Get
                Return ResourceManager.GetString("R27530", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R27531() As String
            Get
                Return ResourceManager.GetString("R27531", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R27532() As String
            Get
                Return ResourceManager.GetString("R27532", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R27533() As String
            Get
                Return ResourceManager.GetString("R27533", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R27534() As String
            Get
                Return ResourceManager.GetString("R27534", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R27535() As String
            Get
                Return ResourceManager.GetString("R27535", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R27536() As String
            Get
                Return ResourceManager.GetString("R27536", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R27537() As String
            Get
                Return ResourceManager.GetString("R27537", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R27538() As String
            Get
                Return ResourceManager.GetString("R27538", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R27539() As String
            Get
                Return ResourceManager.GetString("R27539", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R27540() As String
            Get
                Return ResourceManager.GetString("R27540", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R27541() As String
            Get
                Return ResourceManager.GetString("R27541", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R27542() As String
            Get
                Return ResourceManager.GetString("R27542", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R27543() As String
            Get
                Return ResourceManager.GetString("R27543", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R27544() As String
            Get
                Return ResourceManager.GetString("R27544", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R27545() As String
            Get
                Return ResourceManager.GetString("R27545", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R27546() As String
            Get
                Return ResourceManager.GetString("R27546", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R27547() As String
            Get
                Return ResourceManager.GetString("R27547", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R27548() As String
            Get
                Return ResourceManager.GetString("R27548", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R27600() As String
            Get
                Return ResourceManager.GetString("R27600", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R27601() As String
            Get
                Return ResourceManager.GetString("R27601", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R27602() As String
            Get
                Return ResourceManager.GetString("R27602", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R27603() As String
            Get
                Return ResourceManager.GetString("R27603", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R27604() As String
            Get
                Return ResourceManager.GetString("R27604", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R27605() As String
            Get
                Return ResourceManager.GetString("R27605", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R27606() As String
            Get
                Return ResourceManager.GetString("R27606", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R27607() As String
            Get
                Return ResourceManager.GetString("R27607", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R27608() As String
            Get
                Return ResourceManager.GetString("R27608", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R27609() As String
            Get
                Return ResourceManager.GetString("R27609", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R27610() As String
            Get
                Return ResourceManager.GetString("R27610", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R27611() As String
            Get
                Return ResourceManager.GetString("R27611", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R27612() As String
            Get
                Return ResourceManager.GetString("R27612", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R27613() As String
            Get
                Return ResourceManager.GetString("R27613", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R27614() As String
            Get
                Return ResourceManager.GetString("R27614", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R27615() As String
            Get
                Return ResourceManager.GetString("R27615", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R27616() As String
            Get
                Return ResourceManager.GetString("R27616", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R27617() As String
            Get
                Return ResourceManager.GetString("R27617", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R27618() As String
            Get
                Return ResourceManager.GetString("R27618", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R27619() As String
            Get
                Return ResourceManager.GetString("R27619", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R27620() As String
            Get
                Return ResourceManager.GetString("R27620", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R27621() As String
            Get
                Return ResourceManager.GetString("R27621", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R27622() As String
            Get
                Return ResourceManager.GetString("R27622", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R27623() As String
            Get
                Return ResourceManager.GetString("R27623", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R27624() As String
            Get
                Return ResourceManager.GetString("R27624", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R27625() As String
            Get
                Return ResourceManager.GetString("R27625", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R27626() As String
            Get
                Return ResourceManager.GetString("R27626", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R27627() As String
            Get
                Return ResourceManager.GetString("R27627", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R27628() As String
            Get
                Return ResourceManager.GetString("R27628", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R27629() As String
            Get
                Return ResourceManager.GetString("R27629", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R27630() As String
            Get
                Return ResourceManager.GetString("R27630", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R27631() As String
            Get
                Return ResourceManager.GetString("R27631", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R27632() As String
            Get
                Return ResourceManager.GetString("R27632", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R27633() As String
            Get
                Return ResourceManager.GetString("R27633", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R27634() As String
            Get
                Return ResourceManager.GetString("R27634", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R27635() As String
            Get
                Return ResourceManager.GetString("R27635", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R27636() As String
            Get
                Return ResourceManager.GetString("R27636", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R27637() As String
            Get
                Return ResourceManager.GetString("R27637", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R27638() As String
            Get
                Return ResourceManager.GetString("R27638", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R27639() As String
            Get
                Return ResourceManager.GetString("R27639", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R27640() As String
            Get
                Return ResourceManager.GetString("R27640", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R27641() As String
            Get
                Return ResourceManager.GetString("R27641", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R27642() As String
            Get
                Return ResourceManager.GetString("R27642", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R27643() As String
            Get
                Return ResourceManager.GetString("R27643", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R27644() As String
            Get
                Return ResourceManager.GetString("R27644", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R27645() As String
            Get
                Return ResourceManager.GetString("R27645", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R27646() As String
            Get
                Return ResourceManager.GetString("R27646", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R27647() As String
            Get
                Return ResourceManager.GetString("R27647", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R27648() As String
            Get
                Return ResourceManager.GetString("R27648", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R27649() As String
            Get
                Return ResourceManager.GetString("R27649", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R27650() As String
            Get
                Return ResourceManager.GetString("R27650", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R27651() As String
            Get
                Return ResourceManager.GetString("R27651", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R27652() As String
            Get
                Return ResourceManager.GetString("R27652", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R27653() As String
            Get
                Return ResourceManager.GetString("R27653", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R27654() As String
            Get
                Return ResourceManager.GetString("R27654", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R27655() As String
            Get
                Return ResourceManager.GetString("R27655", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R27656() As String
            Get
                Return ResourceManager.GetString("R27656", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R27657() As String
            Get
                Return ResourceManager.GetString("R27657", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R27658() As String
            Get
                Return ResourceManager.GetString("R27658", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R27659() As String
            Get
                Return ResourceManager.GetString("R27659", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R27660() As String
            Get
                Return ResourceManager.GetString("R27660", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R27661() As String
            Get
                Return ResourceManager.GetString("R27661", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R27662() As String
            Get
                Return ResourceManager.GetString("R27662", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R27663() As String
            Get
                Return ResourceManager.GetString("R27663", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R27664() As String
            Get
                Return ResourceManager.GetString("R27664", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R27665() As String
            Get
                Return ResourceManager.GetString("R27665", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R27666() As String
            Get
                Return ResourceManager.GetString("R27666", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R27667() As String
            Get
                Return ResourceManager.GetString("R27667", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R27668() As String
            Get
                Return ResourceManager.GetString("R27668", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R27669() As String
            Get
                Return ResourceManager.GetString("R27669", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R27670() As String
            Get
                Return ResourceManager.GetString("R27670", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R27671() As String
            Get
                Return ResourceManager.GetString("R27671", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R27672() As String
            Get
                Return ResourceManager.GetString("R27672", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R27673() As String
            Get
                Return ResourceManager.GetString("R27673", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R27674() As String
            Get
                Return ResourceManager.GetString("R27674", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R27675() As String
            Get
                Return ResourceManager.GetString("R27675", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R27676() As String
            Get
                Return ResourceManager.GetString("R27676", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R27677() As String
            Get
                Return ResourceManager.GetString("R27677", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R27678() As String
            Get
                Return ResourceManager.GetString("R27678", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R27679() As String
            Get
                Return ResourceManager.GetString("R27679", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R27680() As String
            Get
                Return ResourceManager.GetString("R27680", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R27681() As String
            Get
                Return ResourceManager.GetString("R27681", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R27682() As String
            Get
                Return ResourceManager.GetString("R27682", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R27683() As String
            Get
                Return ResourceManager.GetString("R27683", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R27684() As String
            Get
                Return ResourceManager.GetString("R27684", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R27685() As String
            Get
                Return ResourceManager.GetString("R27685", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R27686() As String
            Get
                Return ResourceManager.GetString("R27686", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R27687() As String
            Get
                Return ResourceManager.GetString("R27687", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R27688() As String
            Get
                Return ResourceManager.GetString("R27688", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R27689() As String
            Get
                Return ResourceManager.GetString("R27689", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R27690() As String
            Get
                Return ResourceManager.GetString("R27690", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R27691() As String
            Get
                Return ResourceManager.GetString("R27691", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R27692() As String
            Get
                Return ResourceManager.GetString("R27692", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R27693() As String
            Get
                Return ResourceManager.GetString("R27693", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R27694() As String
            Get
                Return ResourceManager.GetString("R27694", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R27695() As String
            Get
                Return ResourceManager.GetString("R27695", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R27696() As String
            Get
                Return ResourceManager.GetString("R27696", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R27697() As String
            Get
                Return ResourceManager.GetString("R27697", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R27698() As String
            Get
                Return ResourceManager.GetString("R27698", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R27699() As String
            Get
                Return ResourceManager.GetString("R27699", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R27700() As String
            Get
                Return ResourceManager.GetString("R27700", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R27701() As String
            Get
                Return ResourceManager.GetString("R27701", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R27702() As String
            Get
                Return ResourceManager.GetString("R27702", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R27703() As String
            Get
                Return ResourceManager.GetString("R27703", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R27704() As String
            Get
                Return ResourceManager.GetString("R27704", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R27705() As String
            Get
                Return ResourceManager.GetString("R27705", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R27706() As String
            Get
                Return ResourceManager.GetString("R27706", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R27707() As String
            Get
                Return ResourceManager.GetString("R27707", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R27708() As String
            Get
                Return ResourceManager.GetString("R27708", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R27709() As String
            Get
                Return ResourceManager.GetString("R27709", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R27710() As String
            Get
                Return ResourceManager.GetString("R27710", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R27711() As String
            Get
                Return ResourceManager.GetString("R27711", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R27712() As String
            Get
                Return ResourceManager.GetString("R27712", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R27713() As String
            Get
                Return ResourceManager.GetString("R27713", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R27714() As String
            Get
                Return ResourceManager.GetString("R27714", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R27715() As String
            Get
                Return ResourceManager.GetString("R27715", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R27716() As String
            Get
                Return ResourceManager.GetString("R27716", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R27717() As String
            Get
                Return ResourceManager.GetString("R27717", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R27718() As String
            Get
                Return ResourceManager.GetString("R27718", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R27719() As String
            Get
                Return ResourceManager.GetString("R27719", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R27720() As String
            Get
                Return ResourceManager.GetString("R27720", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R27721() As String
            Get
                Return ResourceManager.GetString("R27721", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R27722() As String
            Get
                Return ResourceManager.GetString("R27722", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R27723() As String
            Get
                Return ResourceManager.GetString("R27723", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R27724() As String
            Get
                Return ResourceManager.GetString("R27724", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R27725() As String
            Get
                Return ResourceManager.GetString("R27725", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R27726() As String
            Get
                Return ResourceManager.GetString("R27726", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R27727() As String
            Get
                Return ResourceManager.GetString("R27727", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R27728() As String
            Get
                Return ResourceManager.GetString("R27728", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R27729() As String
            Get
                Return ResourceManager.GetString("R27729", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R27730() As String
            Get
                Return ResourceManager.GetString("R27730", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R28() As String
            Get
                Return ResourceManager.GetString("R28", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R28200() As String
            Get
                Return ResourceManager.GetString("R28200", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R28201() As String
            Get
                Return ResourceManager.GetString("R28201", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R28202() As String
            Get
                Return ResourceManager.GetString("R28202", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R28203() As String
            Get
                Return ResourceManager.GetString("R28203", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R28204() As String
            Get
                Return ResourceManager.GetString("R28204", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R28205() As String
            Get
                Return ResourceManager.GetString("R28205", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R28206() As String
            Get
                Return ResourceManager.GetString("R28206", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R28207() As String
            Get
                Return ResourceManager.GetString("R28207", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R28208() As String
            Get
                Return ResourceManager.GetString("R28208", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R28209() As String
            Get
                Return ResourceManager.GetString("R28209", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R28210() As String
            Get
                Return ResourceManager.GetString("R28210", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R28211() As String
            Get
                Return ResourceManager.GetString("R28211", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R28212() As String
            Get
                Return ResourceManager.GetString("R28212", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R28213() As String
            Get
                Return ResourceManager.GetString("R28213", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R28214() As String
            Get
                Return ResourceManager.GetString("R28214", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R28215() As String
            Get
                Return ResourceManager.GetString("R28215", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R28216() As String
            Get
                Return ResourceManager.GetString("R28216", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R28217() As String
            Get
                Return ResourceManager.GetString("R28217", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R28218() As String
            Get
                Return ResourceManager.GetString("R28218", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R28219() As String
            Get
                Return ResourceManager.GetString("R28219", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R28220() As String
            Get
                Return ResourceManager.GetString("R28220", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R28221() As String
            Get
                Return ResourceManager.GetString("R28221", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R28222() As String
            Get
                Return ResourceManager.GetString("R28222", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R28223() As String
            Get
                Return ResourceManager.GetString("R28223", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R28224() As String
            Get
                Return ResourceManager.GetString("R28224", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R28225() As String
            Get
                Return ResourceManager.GetString("R28225", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R28226() As String
            Get
                Return ResourceManager.GetString("R28226", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R28227() As String
            Get
                Return ResourceManager.GetString("R28227", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R28228() As String
            Get
                Return ResourceManager.GetString("R28228", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R28229() As String
            Get
                Return ResourceManager.GetString("R28229", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R28230() As String
            Get
                Return ResourceManager.GetString("R28230", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R28231() As String
            Get
                Return ResourceManager.GetString("R28231", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R28232() As String
            Get
                Return ResourceManager.GetString("R28232", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R28233() As String
            Get
                Return ResourceManager.GetString("R28233", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R28234() As String
            Get
                Return ResourceManager.GetString("R28234", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R28235() As String
            Get
                Return ResourceManager.GetString("R28235", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R28237() As String
            Get
                Return ResourceManager.GetString("R28237", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R28238() As String
            Get
                Return ResourceManager.GetString("R28238", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R28239() As String
            Get
                Return ResourceManager.GetString("R28239", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R28240() As String
            Get
                Return ResourceManager.GetString("R28240", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R28241() As String
            Get
                Return ResourceManager.GetString("R28241", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R28242() As String
            Get
                Return ResourceManager.GetString("R28242", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R28243() As String
            Get
                Return ResourceManager.GetString("R28243", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R28244() As String
            Get
                Return ResourceManager.GetString("R28244", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R28245() As String
            Get
                Return ResourceManager.GetString("R28245", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R28251() As String
            Get
                Return ResourceManager.GetString("R28251", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R28252() As String
            Get
                Return ResourceManager.GetString("R28252", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R28300() As String
            Get
                Return ResourceManager.GetString("R28300", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R28301() As String
            Get
                Return ResourceManager.GetString("R28301", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R28302() As String
            Get
                Return ResourceManager.GetString("R28302", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R28303() As String
            Get
                Return ResourceManager.GetString("R28303", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R28304() As String
            Get
                Return ResourceManager.GetString("R28304", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R28305() As String
            Get
                Return ResourceManager.GetString("R28305", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R28306() As String
            Get
                Return ResourceManager.GetString("R28306", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R28307() As String
            Get
                Return ResourceManager.GetString("R28307", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R28600() As String
            Get
                Return ResourceManager.GetString("R28600", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R28601() As String
            Get
                Return ResourceManager.GetString("R28601", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R28602() As String
            Get
                Return ResourceManager.GetString("R28602", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R28603() As String
            Get
                Return ResourceManager.GetString("R28603", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R28604() As String
            Get
                Return ResourceManager.GetString("R28604", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R28605() As String
            Get
                Return ResourceManager.GetString("R28605", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R28606() As String
            Get
                Return ResourceManager.GetString("R28606", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R28607() As String
            Get
                Return ResourceManager.GetString("R28607", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R28608() As String
            Get
                Return ResourceManager.GetString("R28608", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R28609() As String
            Get
                Return ResourceManager.GetString("R28609", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R28610() As String
            Get
                Return ResourceManager.GetString("R28610", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R28611() As String
            Get
                Return ResourceManager.GetString("R28611", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R28612() As String
            Get
                Return ResourceManager.GetString("R28612", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R28613() As String
            Get
                Return ResourceManager.GetString("R28613", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R28614() As String
            Get
                Return ResourceManager.GetString("R28614", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R28615() As String
            Get
                Return ResourceManager.GetString("R28615", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R28616() As String
            Get
                Return ResourceManager.GetString("R28616", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R28617() As String
            Get
                Return ResourceManager.GetString("R28617", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R28618() As String
            Get
                Return ResourceManager.GetString("R28618", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R28619() As String
            Get
                Return ResourceManager.GetString("R28619", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R28620() As String
            Get
                Return ResourceManager.GetString("R28620", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R28621() As String
            Get
                Return ResourceManager.GetString("R28621", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R28622() As String
            Get
                Return ResourceManager.GetString("R28622", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R28623() As String
            Get
                Return ResourceManager.GetString("R28623", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R28624() As String
            Get
                Return ResourceManager.GetString("R28624", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R28625() As String
            Get
                Return ResourceManager.GetString("R28625", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R28626() As String
            Get
                Return ResourceManager.GetString("R28626", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R28627() As String
            Get
                Return ResourceManager.GetString("R28627", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R28628() As String
            Get
                Return ResourceManager.GetString("R28628", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R28629() As String
            Get
                Return ResourceManager.GetString("R28629", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R28630() As String
            Get
                Return ResourceManager.GetString("R28630", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R28631() As String
            Get
                Return ResourceManager.GetString("R28631", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R28632() As String
            Get
                Return ResourceManager.GetString("R28632", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R28633() As String
            Get
                Return ResourceManager.GetString("R28633", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R28700() As String
            Get
                Return ResourceManager.GetString("R28700", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R28701() As String
            Get
                Return ResourceManager.GetString("R28701", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R28800() As String
            Get
                Return ResourceManager.GetString("R28800", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R28801() As String
            Get
                Return ResourceManager.GetString("R28801", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R28802() As String
            Get
                Return ResourceManager.GetString("R28802", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R28803() As String
            Get
                Return ResourceManager.GetString("R28803", resourceCulture)
            End Get
        End Property
    End Class
End Namespace
