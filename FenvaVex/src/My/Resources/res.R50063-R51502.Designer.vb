Namespace My.Resources

    Partial Friend Class res

        Friend Shared ReadOnly Property R50063() As String
            Get
                Return ResourceManager.GetString("R50063", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R50064() As String
            Get
                Return ResourceManager.GetString("R50064", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R50065() As String
            Get
                Return ResourceManager.GetString("R50065", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R50066() As String
            Get
                Return ResourceManager.GetString("R50066", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R50067() As String
            Get
                Return ResourceManager.GetString("R50067", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R50068() As String
            Get
                Return ResourceManager.GetString("R50068", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R50069() As String
            Get
                Return ResourceManager.GetString("R50069", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R50070() As String
            Get
                Return ResourceManager.GetString("R50070", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R50071() As String
            Get
                Return ResourceManager.GetString("R50071", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R50072() As String
            Get
                Return ResourceManager.GetString("R50072", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R50073() As String
            Get
                Return ResourceManager.GetString("R50073", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R50074() As String
            Get
                Return ResourceManager.GetString("R50074", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R50075() As String
            Get
                Return ResourceManager.GetString("R50075", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R50076() As String
            Get
                Return ResourceManager.GetString("R50076", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R50077() As String
            Get
                Return ResourceManager.GetString("R50077", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R50078() As String
            Get
                Return ResourceManager.GetString("R50078", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R50079() As String
            Get
                Return ResourceManager.GetString("R50079", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R50080() As String
            Get
                Return ResourceManager.GetString("R50080", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R50081() As String
            Get
                Return ResourceManager.GetString("R50081", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R50082() As String
            Get
                Return ResourceManager.GetString("R50082", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R50083() As String
            Get
                Return ResourceManager.GetString("R50083", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R50084() As String
            Get
                Return ResourceManager.GetString("R50084", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R50085() As String
            Get
                Return ResourceManager.GetString("R50085", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R50086() As String
            Get
                Return ResourceManager.GetString("R50086", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R50087() As String
            Get
                Return ResourceManager.GetString("R50087", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R50088() As String
            Get
                Return ResourceManager.GetString("R50088", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R50089() As String
            Get
                Return ResourceManager.GetString("R50089", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R50090() As String
            Get
                Return ResourceManager.GetString("R50090", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R50091() As String
            Get
                Return ResourceManager.GetString("R50091", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R50092() As String
            Get
                Return ResourceManager.GetString("R50092", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R50093() As String
            Get
                Return ResourceManager.GetString("R50093", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R50094() As String
            Get
                Return ResourceManager.GetString("R50094", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R50095() As String
            Get
                Return ResourceManager.GetString("R50095", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R50096() As String
            Get
                Return ResourceManager.GetString("R50096", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R50097() As String
            Get
                Return ResourceManager.GetString("R50097", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R50098() As String
            Get
                Return ResourceManager.GetString("R50098", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R50099() As String
            Get
                Return ResourceManager.GetString("R50099", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R50100() As String
            Get
                Return ResourceManager.GetString("R50100", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R50101() As String
            Get
                Return ResourceManager.GetString("R50101", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R50102() As String
            Get
                Return ResourceManager.GetString("R50102", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R50103() As String
            Get
                Return ResourceManager.GetString("R50103", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R50104() As String
            Get
                Return ResourceManager.GetString("R50104", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R50105() As String
            Get
                Return ResourceManager.GetString("R50105", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R50106() As String
            Get
                Return ResourceManager.GetString("R50106", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R50107() As String
            Get
                Return ResourceManager.GetString("R50107", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R50108() As String
            Get
                Return ResourceManager.GetString("R50108", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R50109() As String
            Get
                Return ResourceManager.GetString("R50109", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R50110() As String
            Get
                Return ResourceManager.GetString("R50110", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R50111() As String
            Get
                Return ResourceManager.GetString("R50111", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R50112() As String
            Get
                Return ResourceManager.GetString("R50112", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R50113() As String
            Get
                Return ResourceManager.GetString("R50113", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R50114() As String
            Get
                Return ResourceManager.GetString("R50114", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R50115() As String
            Get
                Return ResourceManager.GetString("R50115", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R50116() As String
            Get
                Return ResourceManager.GetString("R50116", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R50117() As String
            Get
                Return ResourceManager.GetString("R50117", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R50118() As String
            Get
                Return ResourceManager.GetString("R50118", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R50119() As String
            Get
                Return ResourceManager.GetString("R50119", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R50120() As String
            Get
                Return ResourceManager.GetString("R50120", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R50121() As String
            Get
                Return ResourceManager.GetString("R50121", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R50122() As String
            Get
                Return ResourceManager.GetString("R50122", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R50123() As String
            Get
                Return ResourceManager.GetString("R50123", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R50124() As String
            Get
                Return ResourceManager.GetString("R50124", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R50125() As String
            Get
                Return ResourceManager.GetString("R50125", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R50126() As String
            Get
                Return ResourceManager.GetString("R50126", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R50127() As String
            Get
                Return ResourceManager.GetString("R50127", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R50128() As String
            Get
                Return ResourceManager.GetString("R50128", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R50129() As String
            Get
                Return ResourceManager.GetString("R50129", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R50130() As String
            Get
                Return ResourceManager.GetString("R50130", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R50131() As String
            Get
                Return ResourceManager.GetString("R50131", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R50132() As String
            Get
                Return ResourceManager.GetString("R50132", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R50133() As String
            Get
                Return ResourceManager.GetString("R50133", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R50134() As String
            Get
                Return ResourceManager.GetString("R50134", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R50135() As String
            Get
                Return ResourceManager.GetString("R50135", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R50136() As String
            Get
                Return ResourceManager.GetString("R50136", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R50137() As String
            Get
                Return ResourceManager.GetString("R50137", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R50138() As String
            Get
                Return ResourceManager.GetString("R50138", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R50139() As String
            Get
                Return ResourceManager.GetString("R50139", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R50140() As String
            Get
                Return ResourceManager.GetString("R50140", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R50141() As String
            Get
                Return ResourceManager.GetString("R50141", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R50142() As String
            Get
                Return ResourceManager.GetString("R50142", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R50143() As String
            Get
                Return ResourceManager.GetString("R50143", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R50144() As String
            Get
                Return ResourceManager.GetString("R50144", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R50145() As String
            Get
                Return ResourceManager.GetString("R50145", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R50146() As String
            Get
                Return ResourceManager.GetString("R50146", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R50147() As String
            Get
                Return ResourceManager.GetString("R50147", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R50148() As String
            Get
                Return ResourceManager.GetString("R50148", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R50149() As String
            Get
                Return ResourceManager.GetString("R50149", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R50150() As String
            Get
                Return ResourceManager.GetString("R50150", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R50151() As String
            Get
                Return ResourceManager.GetString("R50151", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R50152() As String
            Get
                Return ResourceManager.GetString("R50152", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R50153() As String
            Get
                Return ResourceManager.GetString("R50153", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R50154() As String
            Get
                Return ResourceManager.GetString("R50154", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R50155() As String
            Get
                Return ResourceManager.GetString("R50155", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R50156() As String
            Get
                Return ResourceManager.GetString("R50156", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R50157() As String
            Get
                Return ResourceManager.GetString("R50157", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R50158() As String
            Get
                Return ResourceManager.GetString("R50158", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R50159() As String
            Get
                Return ResourceManager.GetString("R50159", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R50160() As String
            Get
                Return ResourceManager.GetString("R50160", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R50161() As String
            Get
                Return ResourceManager.GetString("R50161", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R50162() As String
            Get
                Return ResourceManager.GetString("R50162", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R50163() As String
            Get
                Return ResourceManager.GetString("R50163", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R50164() As String
            Get
                Return ResourceManager.GetString("R50164", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R50165() As String
            Get
                Return ResourceManager.GetString("R50165", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R50166() As String
            Get
                Return ResourceManager.GetString("R50166", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R50167() As String
            Get
                Return ResourceManager.GetString("R50167", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R50168() As String
            Get
                Return ResourceManager.GetString("R50168", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R50169() As String
            Get
                Return ResourceManager.GetString("R50169", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R50170() As String
            Get
                Return ResourceManager.GetString("R50170", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R50171() As String
            Get
                Return ResourceManager.GetString("R50171", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R50172() As String
            Get
                Return ResourceManager.GetString("R50172", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R50173() As String
            Get
                Return ResourceManager.GetString("R50173", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R50174() As String
            Get
                Return ResourceManager.GetString("R50174", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R50175() As String
            Get
                Return ResourceManager.GetString("R50175", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R50176() As String
            Get
                Return ResourceManager.GetString("R50176", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R50177() As String
            Get
                Return ResourceManager.GetString("R50177", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R50178() As String
            Get
                Return ResourceManager.GetString("R50178", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R50179() As String
            Get
                Return ResourceManager.GetString("R50179", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R50180() As String
            Get
                Return ResourceManager.GetString("R50180", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R50181() As String
            Get
                Return ResourceManager.GetString("R50181", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R50182() As String
            Get
                Return ResourceManager.GetString("R50182", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R50183() As String
            Get
                Return ResourceManager.GetString("R50183", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R50184() As String
            Get
                Return ResourceManager.GetString("R50184", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R50185() As String
            Get
                Return ResourceManager.GetString("R50185", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R50186() As String
            Get
                Return ResourceManager.GetString("R50186", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R50187() As String
            Get
                Return ResourceManager.GetString("R50187", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R50188() As String
            Get
                Return ResourceManager.GetString("R50188", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R50189() As String
            Get
                Return ResourceManager.GetString("R50189", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R50190() As String
            Get
                Return ResourceManager.GetString("R50190", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R50191() As String
            Get
                Return ResourceManager.GetString("R50191", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R50192() As String
            Get
                Return ResourceManager.GetString("R50192", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R50193() As String
            Get
                Return ResourceManager.GetString("R50193", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R50194() As String
            Get
                Return ResourceManager.GetString("R50194", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R50195() As String
            Get
                Return ResourceManager.GetString("R50195", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R50196() As String
            Get
                Return ResourceManager.GetString("R50196", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R50197() As String
            Get
                Return ResourceManager.GetString("R50197", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R50198() As String
            Get
                Return ResourceManager.GetString("R50198", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R50199() As String
            Get
                Return ResourceManager.GetString("R50199", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R50200() As String
            Get
                Return ResourceManager.GetString("R50200", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R50201() As String
            Get
                Return ResourceManager.GetString("R50201", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R50202() As String
            Get
                Return ResourceManager.GetString("R50202", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R50203() As String
            Get
                Return ResourceManager.GetString("R50203", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R50204() As String
            Get
                Return ResourceManager.GetString("R50204", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R50205() As String
            Get
                Return ResourceManager.GetString("R50205", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R50206() As String
            Get
                Return ResourceManager.GetString("R50206", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R50207() As String
            Get
                Return ResourceManager.GetString("R50207", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R50208() As String
            Get
                Return ResourceManager.GetString("R50208", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R50209() As String
            Get
                Return ResourceManager.GetString("R50209", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R50210() As String
            Get
                Return ResourceManager.GetString("R50210", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R50211() As String
            Get
                Return ResourceManager.GetString("R50211", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R50212() As String
            Get
                Return ResourceManager.GetString("R50212", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R50213() As String
            Get
                Return ResourceManager.GetString("R50213", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R50214() As String
            Get
                Return ResourceManager.GetString("R50214", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R50215() As String
            Get
                Return ResourceManager.GetString("R50215", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R50216() As String
            Get
                Return ResourceManager.GetString("R50216", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R50217() As String
            Get
                Return ResourceManager.GetString("R50217", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R50218() As String
            Get
                Return ResourceManager.GetString("R50218", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R50219() As String
            Get
                Return ResourceManager.GetString("R50219", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R50220() As String
            Get
                Return ResourceManager.GetString("R50220", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R50221() As String
            Get
                Return ResourceManager.GetString("R50221", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R50222() As String
            Get
                Return ResourceManager.GetString("R50222", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R50223() As String
            Get
                Return ResourceManager.GetString("R50223", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R50224() As String
            Get
                Return ResourceManager.GetString("R50224", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R50225() As String
            Get
                Return ResourceManager.GetString("R50225", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R50226() As String
            Get
                Return ResourceManager.GetString("R50226", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R50227() As String
            Get
                Return ResourceManager.GetString("R50227", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R50228() As String
            Get
                Return ResourceManager.GetString("R50228", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R50229() As String
            Get
                Return ResourceManager.GetString("R50229", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R50230() As String
            Get
                Return ResourceManager.GetString("R50230", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R50231() As String
            Get
                Return ResourceManager.GetString("R50231", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R50232() As String
            Get
                Return ResourceManager.GetString("R50232", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R50233() As String
            Get
                Return ResourceManager.GetString("R50233", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R50234() As String
            Get
                Return ResourceManager.GetString("R50234", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R50235() As String
            Get
                Return ResourceManager.GetString("R50235", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R50236() As String
            Get
                Return ResourceManager.GetString("R50236", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R50237() As String
            Get
                Return ResourceManager.GetString("R50237", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R50238() As String
            Get
                Return ResourceManager.GetString("R50238", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R50239() As String
            Get
                Return ResourceManager.GetString("R50239", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R50240() As String
            Get
                Return ResourceManager.GetString("R50240", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R50241() As String
            Get
                Return ResourceManager.GetString("R50241", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R50242() As String
            Get
                Return ResourceManager.GetString("R50242", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R50243() As String
            Get
                Return ResourceManager.GetString("R50243", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R50244() As String
            Get
                Return ResourceManager.GetString("R50244", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R50245() As String
            Get
                Return ResourceManager.GetString("R50245", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R50246() As String
            Get
                Return ResourceManager.GetString("R50246", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R50247() As String
            Get
                Return ResourceManager.GetString("R50247", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R50248() As String
            Get
                Return ResourceManager.GetString("R50248", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R50249() As String
            Get
                Return ResourceManager.GetString("R50249", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R50250() As String
            Get
                Return ResourceManager.GetString("R50250", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R50251() As String
            Get
                Return ResourceManager.GetString("R50251", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R50252() As String
            Get
                Return ResourceManager.GetString("R50252", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R50253() As String
            Get
                Return ResourceManager.GetString("R50253", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R50254() As String
            Get
                Return ResourceManager.GetString("R50254", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R50256() As String
            Get
                Return ResourceManager.GetString("R50256", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R50257() As String
            Get
                Return ResourceManager.GetString("R50257", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R50258() As String
            Get
                Return ResourceManager.GetString("R50258", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R50259() As String
            Get
                Return ResourceManager.GetString("R50259", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R50260() As String
            Get
                Return ResourceManager.GetString("R50260", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R50261() As String
            Get
                Return ResourceManager.GetString("R50261", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R50262() As String
            Get
                Return ResourceManager.GetString("R50262", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R50263() As String
            Get
                Return ResourceManager.GetString("R50263", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R50264() As String
            Get
                Return ResourceManager.GetString("R50264", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R50265() As String
            Get
                Return ResourceManager.GetString("R50265", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R50266() As String
            Get
                Return ResourceManager.GetString("R50266", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R50267() As String
            Get
                Return ResourceManager.GetString("R50267", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R50268() As String
            Get
                Return ResourceManager.GetString("R50268", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R50269() As String
            Get
                Return ResourceManager.GetString("R50269", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R50270() As String
            Get
                Return ResourceManager.GetString("R50270", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R50271() As String
            Get
                Return ResourceManager.GetString("R50271", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R50272() As String
            Get
                Return ResourceManager.GetString("R50272", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R50273() As String
            Get
                Return ResourceManager.GetString("R50273", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R50274() As String
            Get
                Return ResourceManager.GetString("R50274", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R50275() As String
            Get
                Return ResourceManager.GetString("R50275", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R50276() As String
            Get
                Return ResourceManager.GetString("R50276", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R50277() As String
            Get
                Return ResourceManager.GetString("R50277", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R50278() As String
            Get
                Return ResourceManager.GetString("R50278", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R50279() As String
            Get
                Return ResourceManager.GetString("R50279", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R50280() As String
            Get
                Return ResourceManager.GetString("R50280", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R50281() As String
            Get
                Return ResourceManager.GetString("R50281", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R50282() As String
            Get
                Return ResourceManager.GetString("R50282", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R50283() As String
            Get
                Return ResourceManager.GetString("R50283", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R50284() As String
            Get
                Return ResourceManager.GetString("R50284", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R50285() As String
            Get
                Return ResourceManager.GetString("R50285", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R50286() As String
            Get
                Return ResourceManager.GetString("R50286", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R50287() As String
            Get
                Return ResourceManager.GetString("R50287", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R50288() As String
            Get
                Return ResourceManager.GetString("R50288", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R50289() As String
            Get
                Return ResourceManager.GetString("R50289", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R50290() As String
            Get
                Return ResourceManager.GetString("R50290", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R50291() As String
            Get
                Return ResourceManager.GetString("R50291", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R51() As String
            Get
                Return ResourceManager.GetString("R51", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R51100() As String
            Get
                Return ResourceManager.GetString("R51100", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R51102() As String
            Get
                Return ResourceManager.GetString("R51102", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R51103() As String
            Get
                Return ResourceManager.GetString("R51103", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R51104() As String
            Get
                Return ResourceManager.GetString("R51104", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R51105() As String
            Get
                Return ResourceManager.GetString("R51105", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R51106() As String
            Get
                Return ResourceManager.GetString("R51106", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R51107() As String
            Get
                Return ResourceManager.GetString("R51107", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R51108() As String
            Get
                Return ResourceManager.GetString("R51108", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R51109() As String
            Get
                Return ResourceManager.GetString("R51109", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R51110() As String
            Get
                Return ResourceManager.GetString("R51110", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R51111() As String
            Get
                Return ResourceManager.GetString("R51111", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R51112() As String
            Get
                Return ResourceManager.GetString("R51112", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R51113() As String
            Get
                Return ResourceManager.GetString("R51113", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R51114() As String
            Get
                Return ResourceManager.GetString("R51114", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R51115() As String
            Get
                Return ResourceManager.GetString("R51115", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R51116() As String
            Get
                Return ResourceManager.GetString("R51116", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R51200() As String
            Get
                Return ResourceManager.GetString("R51200", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R51202() As String
            Get
                Return ResourceManager.GetString("R51202", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R51203() As String
            Get
                Return ResourceManager.GetString("R51203", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R51204() As String
            Get
                Return ResourceManager.GetString("R51204", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R51205() As String
            Get
                Return ResourceManager.GetString("R51205", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R51206() As String
            Get
                Return ResourceManager.GetString("R51206", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R51207() As String
            Get
                Return ResourceManager.GetString("R51207", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R51208() As String
            Get
                Return ResourceManager.GetString("R51208", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R51209() As String
            Get
                Return ResourceManager.GetString("R51209", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R51210() As String
            Get
                Return ResourceManager.GetString("R51210", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R51211() As String
            Get
                Return ResourceManager.GetString("R51211", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R51212() As String
            Get
                Return ResourceManager.GetString("R51212", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R51213() As String
            Get
                Return ResourceManager.GetString("R51213", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R51214() As String
            Get
                Return ResourceManager.GetString("R51214", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R51215() As String
            Get
                Return ResourceManager.GetString("R51215", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R51216() As String
            Get
                Return ResourceManager.GetString("R51216", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R51217() As String
            Get
                Return ResourceManager.GetString("R51217", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R51218() As String
            Get
                Return ResourceManager.GetString("R51218", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R51219() As String
            Get
                Return ResourceManager.GetString("R51219", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R51220() As String
            Get
                Return ResourceManager.GetString("R51220", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R51221() As String
            Get
                Return ResourceManager.GetString("R51221", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R51222() As String
            Get
                Return ResourceManager.GetString("R51222", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R51223() As String
            Get
                Return ResourceManager.GetString("R51223", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R51224() As String
            Get
                Return ResourceManager.GetString("R51224", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R51301() As String
            Get
                Return ResourceManager.GetString("R51301", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R51302() As String
            Get
                Return ResourceManager.GetString("R51302", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R51303() As String
            Get
                Return ResourceManager.GetString("R51303", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R51304() As String
            Get
                Return ResourceManager.GetString("R51304", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R51305() As String
            Get
                Return ResourceManager.GetString("R51305", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R51306() As String
            Get
                Return ResourceManager.GetString("R51306", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R51401() As String
            Get
                Return ResourceManager.GetString("R51401", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R51402() As String
            Get
                Return ResourceManager.GetString("R51402", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R51403() As String
            Get
                Return ResourceManager.GetString("R51403", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R51404() As String
            Get
                Return ResourceManager.GetString("R51404", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R51405() As String
            Get
                Return ResourceManager.GetString("R51405", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R51406() As String
            Get
                Return ResourceManager.GetString("R51406", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R51407() As String
            Get
                Return ResourceManager.GetString("R51407", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R51408() As String
            Get
                Return ResourceManager.GetString("R51408", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R51409() As String
            Get
                Return ResourceManager.GetString("R51409", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R51500() As String
            Get
                Return ResourceManager.GetString("R51500", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R51502() As String
            Get
                Return ResourceManager.GetString("R51502", resourceCulture)
            End Get
        End Property
    End Class
End Namespace
