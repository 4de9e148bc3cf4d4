Option Strict On
Option Explicit On

Namespace My.Resources

    Partial Friend Class res

        Friend Shared ReadOnly Property R35060() As String
            Get
                Return ResourceManager.GetString("R35060", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R35061() As String
            Get
                Return ResourceManager.GetString("R35061", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R35062() As String
            Get
                Return ResourceManager.GetString("R35062", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R35063() As String
            Get
                Return ResourceManager.GetString("R35063", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R35064() As String
            Get
                Return ResourceManager.GetString("R35064", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R35065() As String
            Get
                Return ResourceManager.GetString("R35065", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R35066() As String
            Get
                Return ResourceManager.GetString("R35066", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R35067() As String
            Get
                Return ResourceManager.GetString("R35067", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R35068() As String
            Get
                Return ResourceManager.GetString("R35068", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R35069() As String
            Get
                Return ResourceManager.GetString("R35069", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R35070() As String
            Get
                Return ResourceManager.GetString("R35070", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R35071() As String
            Get
                Return ResourceManager.GetString("R35071", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R35072() As String
            Get
                Return ResourceManager.GetString("R35072", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R35073() As String
            Get
                Return ResourceManager.GetString("R35073", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R35074() As String
            Get
                Return ResourceManager.GetString("R35074", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R35075() As String
            Get
                Return ResourceManager.GetString("R35075", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R35076() As String
            Get
                Return ResourceManager.GetString("R35076", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R35077() As String
            Get
                Return ResourceManager.GetString("R35077", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R35078() As String
            Get
                Return ResourceManager.GetString("R35078", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R35079() As String
            Get
                Return ResourceManager.GetString("R35079", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R35080() As String
            Get
                Return ResourceManager.GetString("R35080", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R35081() As String
            Get
                Return ResourceManager.GetString("R35081", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R35082() As String
            Get
                Return ResourceManager.GetString("R35082", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R35083() As String
            Get
                Return ResourceManager.GetString("R35083", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R35084() As String
            Get
                Return ResourceManager.GetString("R35084", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R35085() As String
            Get
                Return ResourceManager.GetString("R35085", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R35086() As String
            Get
                Return ResourceManager.GetString("R35086", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R35087() As String
            Get
                Return ResourceManager.GetString("R35087", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R35088() As String
            Get
                Return ResourceManager.GetString("R35088", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R35089() As String
            Get
                Return ResourceManager.GetString("R35089", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R35090() As String
            Get
                Return ResourceManager.GetString("R35090", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R35091() As String
            Get
                Return ResourceManager.GetString("R35091", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R35092() As String
            Get
                Return ResourceManager.GetString("R35092", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R35093() As String
            Get
                Return ResourceManager.GetString("R35093", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R35094() As String
            Get
                Return ResourceManager.GetString("R35094", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R35095() As String
            Get
                Return ResourceManager.GetString("R35095", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R35096() As String
            Get
                Return ResourceManager.GetString("R35096", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R35097() As String
            Get
                Return ResourceManager.GetString("R35097", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R35098() As String
            Get
                Return ResourceManager.GetString("R35098", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R35099() As String
            Get
                Return ResourceManager.GetString("R35099", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R35100() As String
            Get
                Return ResourceManager.GetString("R35100", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R35101() As String
            Get
                Return ResourceManager.GetString("R35101", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R35102() As String
            Get
                Return ResourceManager.GetString("R35102", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R35103() As String
            Get
                Return ResourceManager.GetString("R35103", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R35104() As String
            Get
                Return ResourceManager.GetString("R35104", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R35200() As String
            Get
                Return ResourceManager.GetString("R35200", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R35201() As String
            Get
                Return ResourceManager.GetString("R35201", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R35202() As String
            Get
                Return ResourceManager.GetString("R35202", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R35203() As String
            Get
                Return ResourceManager.GetString("R35203", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R35204() As String
            Get
                Return ResourceManager.GetString("R35204", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R35205() As String
            Get
                Return ResourceManager.GetString("R35205", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R35206() As String
            Get
                Return ResourceManager.GetString("R35206", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R35207() As String
            Get
                Return ResourceManager.GetString("R35207", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R35208() As String
            Get
                Return ResourceManager.GetString("R35208", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R35209() As String
            Get
                Return ResourceManager.GetString("R35209", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R35210() As String
            Get
                Return ResourceManager.GetString("R35210", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R35211() As String
            Get
                Return ResourceManager.GetString("R35211", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R35212() As String
            Get
                Return ResourceManager.GetString("R35212", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R35213() As String
            Get
                Return ResourceManager.GetString("R35213", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R35214() As String
            Get
                Return ResourceManager.GetString("R35214", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R35215() As String
            Get
                Return ResourceManager.GetString("R35215", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R35300() As String
            Get
                Return ResourceManager.GetString("R35300", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R35301() As String
            Get
                Return ResourceManager.GetString("R35301", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R35302() As String
            Get
                Return ResourceManager.GetString("R35302", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R35303() As String
            Get
                Return ResourceManager.GetString("R35303", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R35304() As String
            Get
                Return ResourceManager.GetString("R35304", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R35305() As String
            Get
                Return ResourceManager.GetString("R35305", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R35306() As String
            Get
                Return ResourceManager.GetString("R35306", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R35307() As String
            Get
                Return ResourceManager.GetString("R35307", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R35308() As String
            Get
                Return ResourceManager.GetString("R35308", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R35309() As String
            Get
                Return ResourceManager.GetString("R35309", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R35310() As String
            Get
                Return ResourceManager.GetString("R35310", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R35311() As String
            Get
                Return ResourceManager.GetString("R35311", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R35312() As String
            Get
                Return ResourceManager.GetString("R35312", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R35313() As String
            Get
                Return ResourceManager.GetString("R35313", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R35314() As String
            Get
                Return ResourceManager.GetString("R35314", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R35315() As String
            Get
                Return ResourceManager.GetString("R35315", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R35316() As String
            Get
                Return ResourceManager.GetString("R35316", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R35317() As String
            Get
                Return ResourceManager.GetString("R35317", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R35700() As String
            Get
                Return ResourceManager.GetString("R35700", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R35701() As String
            Get
                Return ResourceManager.GetString("R35701", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R35702() As String
            Get
                Return ResourceManager.GetString("R35702", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R35703() As String
            Get
                Return ResourceManager.GetString("R35703", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R35704() As String
            Get
                Return ResourceManager.GetString("R35704", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R35705() As String
            Get
                Return ResourceManager.GetString("R35705", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R35706() As String
            Get
                Return ResourceManager.GetString("R35706", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R35707() As String
            Get
                Return ResourceManager.GetString("R35707", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R35708() As String
            Get
                Return ResourceManager.GetString("R35708", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R35709() As String
            Get
                Return ResourceManager.GetString("R35709", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R35710() As String
            Get
                Return ResourceManager.GetString("R35710", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R35711() As String
            Get
                Return ResourceManager.GetString("R35711", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R35712() As String
            Get
                Return ResourceManager.GetString("R35712", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R35713() As String
            Get
                Return ResourceManager.GetString("R35713", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R35714() As String
            Get
                Return ResourceManager.GetString("R35714", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R35715() As String
            Get
                Return ResourceManager.GetString("R35715", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R35716() As String
            Get
                Return ResourceManager.GetString("R35716", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R35717() As String
            Get
                Return ResourceManager.GetString("R35717", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R35718() As String
            Get
                Return ResourceManager.GetString("R35718", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R35719() As String
            Get
                Return ResourceManager.GetString("R35719", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R35720() As String
            Get
                Return ResourceManager.GetString("R35720", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R35721() As String
            Get
                Return ResourceManager.GetString("R35721", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R35722() As String
            Get
                Return ResourceManager.GetString("R35722", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R35723() As String
            Get
                Return ResourceManager.GetString("R35723", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R35724() As String
            Get
                Return ResourceManager.GetString("R35724", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R35725() As String
            Get
                Return ResourceManager.GetString("R35725", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R35726() As String
            Get
                Return ResourceManager.GetString("R35726", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R35727() As String
            Get
                Return ResourceManager.GetString("R35727", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R35728() As String
            Get
                Return ResourceManager.GetString("R35728", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R35729() As String
            Get
                Return ResourceManager.GetString("R35729", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R35730() As String
            Get
                Return ResourceManager.GetString("R35730", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R35731() As String
            Get
                Return ResourceManager.GetString("R35731", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R35732() As String
            Get
                Return ResourceManager.GetString("R35732", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R35733() As String
            Get
                Return ResourceManager.GetString("R35733", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R35734() As String
            Get
                Return ResourceManager.GetString("R35734", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R35735() As String
            Get
                Return ResourceManager.GetString("R35735", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R35736() As String
            Get
                Return ResourceManager.GetString("R35736", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R35737() As String
            Get
                Return ResourceManager.GetString("R35737", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R35738() As String
            Get
                Return ResourceManager.GetString("R35738", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R35739() As String
            Get
                Return ResourceManager.GetString("R35739", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R35740() As String
            Get
                Return ResourceManager.GetString("R35740", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R35741() As String
            Get
                Return ResourceManager.GetString("R35741", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R35742() As String
            Get
                Return ResourceManager.GetString("R35742", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R35743() As String
            Get
                Return ResourceManager.GetString("R35743", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R35744() As String
            Get
                Return ResourceManager.GetString("R35744", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R35745() As String
            Get
                Return ResourceManager.GetString("R35745", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R35746() As String
            Get
                Return ResourceManager.GetString("R35746", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R35747() As String
            Get
                Return ResourceManager.GetString("R35747", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R35748() As String
            Get
                Return ResourceManager.GetString("R35748", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R35749() As String
            Get
                Return ResourceManager.GetString("R35749", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R35750() As String
            Get
                Return ResourceManager.GetString("R35750", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R35751() As String
            Get
                Return ResourceManager.GetString("R35751", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R35752() As String
            Get
                Return ResourceManager.GetString("R35752", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R35753() As String
            Get
                Return ResourceManager.GetString("R35753", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R35754() As String
            Get
                Return ResourceManager.GetString("R35754", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R35755() As String
            Get
                Return ResourceManager.GetString("R35755", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R35756() As String
            Get
                Return ResourceManager.GetString("R35756", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R35757() As String
            Get
                Return ResourceManager.GetString("R35757", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R35758() As String
            Get
                Return ResourceManager.GetString("R35758", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R35759() As String
            Get
                Return ResourceManager.GetString("R35759", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R35760() As String
            Get
                Return ResourceManager.GetString("R35760", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R35761() As String
            Get
                Return ResourceManager.GetString("R35761", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R35762() As String
            Get
                Return ResourceManager.GetString("R35762", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R35763() As String
            Get
                Return ResourceManager.GetString("R35763", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R35764() As String
            Get
                Return ResourceManager.GetString("R35764", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R35765() As String
            Get
                Return ResourceManager.GetString("R35765", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R35766() As String
            Get
                Return ResourceManager.GetString("R35766", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R35767() As String
            Get
                Return ResourceManager.GetString("R35767", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R35768() As String
            Get
                Return ResourceManager.GetString("R35768", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R35769() As String
            Get
                Return ResourceManager.GetString("R35769", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R35770() As String
            Get
                Return ResourceManager.GetString("R35770", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R35771() As String
            Get
                Return ResourceManager.GetString("R35771", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R35772() As String
            Get
                Return ResourceManager.GetString("R35772", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R35773() As String
            Get
                Return ResourceManager.GetString("R35773", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R35774() As String
            Get
                Return ResourceManager.GetString("R35774", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R35775() As String
            Get
                Return ResourceManager.GetString("R35775", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R35776() As String
            Get
                Return ResourceManager.GetString("R35776", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R35777() As String
            Get
                Return ResourceManager.GetString("R35777", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R35900() As String
            Get
                Return ResourceManager.GetString("R35900", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R35901() As String
            Get
                Return ResourceManager.GetString("R35901", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R35902() As String
            Get
                Return ResourceManager.GetString("R35902", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R35903() As String
            Get
                Return ResourceManager.GetString("R35903", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R35904() As String
            Get
                Return ResourceManager.GetString("R35904", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R35905() As String
            Get
                Return ResourceManager.GetString("R35905", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R35906() As String
            Get
                Return ResourceManager.GetString("R35906", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R35907() As String
            Get
                Return ResourceManager.GetString("R35907", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R35908() As String
            Get
                Return ResourceManager.GetString("R35908", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R35909() As String
            Get
                Return ResourceManager.GetString("R35909", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R35910() As String
            Get
                Return ResourceManager.GetString("R35910", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R35911() As String
            Get
                Return ResourceManager.GetString("R35911", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R35912() As String
            Get
                Return ResourceManager.GetString("R35912", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R35913() As String
            Get
                Return ResourceManager.GetString("R35913", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R35914() As String
            Get
                Return ResourceManager.GetString("R35914", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R35915() As String
            Get
                Return ResourceManager.GetString("R35915", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R35916() As String
            Get
                Return ResourceManager.GetString("R35916", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R35917() As String
            Get
                Return ResourceManager.GetString("R35917", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R35918() As String
            Get
                Return ResourceManager.GetString("R35918", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R35919() As String
            Get
                Return ResourceManager.GetString("R35919", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R35920() As String
            Get
                Return ResourceManager.GetString("R35920", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R35921() As String
            Get
                Return ResourceManager.GetString("R35921", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R35922() As String
            Get
                Return ResourceManager.GetString("R35922", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R35923() As String
            Get
                Return ResourceManager.GetString("R35923", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R35924() As String
            Get
                Return ResourceManager.GetString("R35924", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R35925() As String
            Get
                Return ResourceManager.GetString("R35925", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R35926() As String
            Get
                Return ResourceManager.GetString("R35926", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R35927() As String
            Get
                Return ResourceManager.GetString("R35927", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R35928() As String
            Get
                Return ResourceManager.GetString("R35928", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R35929() As String
            Get
                Return ResourceManager.GetString("R35929", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R35930() As String
            Get
                Return ResourceManager.GetString("R35930", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R35931() As String
            Get
                Return ResourceManager.GetString("R35931", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R35932() As String
            Get
                Return ResourceManager.GetString("R35932", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R35933() As String
            Get
                Return ResourceManager.GetString("R35933", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R35934() As String
            Get
                Return ResourceManager.GetString("R35934", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R35935() As String
            Get
                Return ResourceManager.GetString("R35935", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R35936() As String
            Get
                Return ResourceManager.GetString("R35936", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R35937() As String
            Get
                Return ResourceManager.GetString("R35937", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R35938() As String
            Get
                Return ResourceManager.GetString("R35938", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R35939() As String
            Get
                Return ResourceManager.GetString("R35939", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R35940() As String
            Get
                Return ResourceManager.GetString("R35940", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R35941() As String
            Get
                Return ResourceManager.GetString("R35941", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R35942() As String
            Get
                Return ResourceManager.GetString("R35942", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R35943() As String
            Get
                Return ResourceManager.GetString("R35943", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R35944() As String
            Get
                Return ResourceManager.GetString("R35944", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R35945() As String
            Get
                Return ResourceManager.GetString("R35945", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R35946() As String
            Get
                Return ResourceManager.GetString("R35946", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R35947() As String
            Get
                Return ResourceManager.GetString("R35947", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R35948() As String
            Get
                Return ResourceManager.GetString("R35948", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R35949() As String
            Get
                Return ResourceManager.GetString("R35949", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R35950() As String
            Get
                Return ResourceManager.GetString("R35950", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R35951() As String
            Get
                Return ResourceManager.GetString("R35951", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R35952() As String
            Get
                Return ResourceManager.GetString("R35952", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R35953() As String
            Get
                Return ResourceManager.GetString("R35953", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R35954() As String
            Get
                Return ResourceManager.GetString("R35954", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R35955() As String
            Get
                Return ResourceManager.GetString("R35955", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R35956() As String
            Get
                Return ResourceManager.GetString("R35956", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R35957() As String
            Get
                Return ResourceManager.GetString("R35957", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R35958() As String
            Get
                Return ResourceManager.GetString("R35958", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R35959() As String
            Get
                Return ResourceManager.GetString("R35959", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R35960() As String
            Get
                Return ResourceManager.GetString("R35960", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R35961() As String
            Get
                Return ResourceManager.GetString("R35961", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R35962() As String
            Get
                Return ResourceManager.GetString("R35962", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R35963() As String
            Get
                Return ResourceManager.GetString("R35963", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R35964() As String
            Get
                Return ResourceManager.GetString("R35964", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R35965() As String
            Get
                Return ResourceManager.GetString("R35965", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R35966() As String
            Get
                Return ResourceManager.GetString("R35966", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R35967() As String
            Get
                Return ResourceManager.GetString("R35967", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R35968() As String
            Get
                Return ResourceManager.GetString("R35968", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R35969() As String
            Get
                Return ResourceManager.GetString("R35969", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R35970() As String
            Get
                Return ResourceManager.GetString("R35970", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R35971() As String
            Get
                Return ResourceManager.GetString("R35971", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R35972() As String
            Get
                Return ResourceManager.GetString("R35972", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R35973() As String
            Get
                Return ResourceManager.GetString("R35973", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R35974() As String
            Get
                Return ResourceManager.GetString("R35974", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R35975() As String
            Get
                Return ResourceManager.GetString("R35975", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R35976() As String
            Get
                Return ResourceManager.GetString("R35976", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R35977() As String
            Get
                Return ResourceManager.GetString("R35977", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R35978() As String
            Get
                Return ResourceManager.GetString("R35978", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R35979() As String
            Get
                Return ResourceManager.GetString("R35979", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R35980() As String
            Get
                Return ResourceManager.GetString("R35980", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R35981() As String
            Get
                Return ResourceManager.GetString("R35981", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R35982() As String
            Get
                Return ResourceManager.GetString("R35982", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R35983() As String
            Get
                Return ResourceManager.GetString("R35983", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R35984() As String
            Get
                Return ResourceManager.GetString("R35984", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R35985() As String
            Get
                Return ResourceManager.GetString("R35985", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R35986() As String
            Get
                Return ResourceManager.GetString("R35986", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R35987() As String
            Get
                Return ResourceManager.GetString("R35987", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R35988() As String
            Get
                Return ResourceManager.GetString("R35988", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R35989() As String
            Get
                Return ResourceManager.GetString("R35989", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R35990() As String
            Get
                Return ResourceManager.GetString("R35990", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R35991() As String
            Get
                Return ResourceManager.GetString("R35991", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R35992() As String
            Get
                Return ResourceManager.GetString("R35992", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R35993() As String
            Get
                Return ResourceManager.GetString("R35993", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R35994() As String
            Get
                Return ResourceManager.GetString("R35994", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R35995() As String
            Get
                Return ResourceManager.GetString("R35995", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R35996() As String
            Get
                Return ResourceManager.GetString("R35996", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R35997() As String
            Get
                Return ResourceManager.GetString("R35997", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R35998() As String
            Get
                Return ResourceManager.GetString("R35998", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R35999() As String
            Get
                Return ResourceManager.GetString("R35999", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R36() As String
            Get
                Return ResourceManager.GetString("R36", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R3601() As String
            Get
                Return ResourceManager.GetString("R3601", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R3602() As String
            Get
                Return ResourceManager.GetString("R3602", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R3603() As String
            Get
                Return ResourceManager.GetString("R3603", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R36031() As String
            Get
                Return ResourceManager.GetString("R36031", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R3604() As String
            Get
                Return ResourceManager.GetString("R3604", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R3605() As String
            Get
                Return ResourceManager.GetString("R3605", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R3606() As String
            Get
                Return ResourceManager.GetString("R3606", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R3607() As String
            Get
                Return ResourceManager.GetString("R3607", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R3608() As String
            Get
                Return ResourceManager.GetString("R3608", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R3609() As String
            Get
                Return ResourceManager.GetString("R3609", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R36100() As String
            Get
                Return ResourceManager.GetString("R36100", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R36102() As String
            Get
                Return ResourceManager.GetString("R36102", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R36103() As String
            Get
                Return ResourceManager.GetString("R36103", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R36104() As String
            Get
                Return ResourceManager.GetString("R36104", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R36105() As String
            Get
                Return ResourceManager.GetString("R36105", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R36106() As String
            Get
                Return ResourceManager.GetString("R36106", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R36107() As String
            Get
                Return ResourceManager.GetString("R36107", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R36108() As String
            Get
                Return ResourceManager.GetString("R36108", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R36109() As String
            Get
                Return ResourceManager.GetString("R36109", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R36110() As String
            Get
                Return ResourceManager.GetString("R36110", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R36111() As String
            Get
                Return ResourceManager.GetString("R36111", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R36112() As String
            Get
                Return ResourceManager.GetString("R36112", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R36113() As String
            Get
                Return ResourceManager.GetString("R36113", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R36114() As String
            Get
                Return ResourceManager.GetString("R36114", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R36115() As String
            Get
                Return ResourceManager.GetString("R36115", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R36116() As String
            Get
                Return ResourceManager.GetString("R36116", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R36117() As String
            Get
                Return ResourceManager.GetString("R36117", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R36118() As String
            Get
                Return ResourceManager.GetString("R36118", resourceCulture)
            End Get
        End Property

    End Class
End Namespace
