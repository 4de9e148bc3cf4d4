Namespace My.Resources

    Partial Friend Class res

        Friend Shared ReadOnly Property R60609() As String
            Get
                Return ResourceManager.GetString("R60609", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R60610() As String
            Get
                Return ResourceManager.GetString("R60610", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R60611() As String
            Get
                Return ResourceManager.GetString("R60611", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R60612() As String
            Get
                Return ResourceManager.GetString("R60612", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R60613() As String
            Get
                Return ResourceManager.GetString("R60613", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R60701() As String
            Get
                Return ResourceManager.GetString("R60701", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R60702() As String
            Get
                Return ResourceManager.GetString("R60702", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R60703() As String
            Get
                Return ResourceManager.GetString("R60703", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R60704() As String
            Get
                Return ResourceManager.GetString("R60704", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R60705() As String
            Get
                Return ResourceManager.GetString("R60705", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R60706() As String
            Get
                Return ResourceManager.GetString("R60706", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R60800() As String
            Get
                Return ResourceManager.GetString("R60800", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R60801() As String
            Get
                Return ResourceManager.GetString("R60801", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R60802() As String
            Get
                Return ResourceManager.GetString("R60802", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R60803() As String
            Get
                Return ResourceManager.GetString("R60803", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R60804() As String
            Get
                Return ResourceManager.GetString("R60804", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R60805() As String
            Get
                Return ResourceManager.GetString("R60805", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R60806() As String
            Get
                Return ResourceManager.GetString("R60806", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R60807() As String
            Get
                Return ResourceManager.GetString("R60807", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R60808() As String
            Get
                Return ResourceManager.GetString("R60808", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R60809() As String
            Get
                Return ResourceManager.GetString("R60809", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R60810() As String
            Get
                Return ResourceManager.GetString("R60810", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R60811() As String
            Get
                Return ResourceManager.GetString("R60811", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R60812() As String
            Get
                Return ResourceManager.GetString("R60812", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R60813() As String
            Get
                Return ResourceManager.GetString("R60813", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R60814() As String
            Get
                Return ResourceManager.GetString("R60814", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R60815() As String
            Get
                Return ResourceManager.GetString("R60815", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R60816() As String
            Get
                Return ResourceManager.GetString("R60816", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R60817() As String
            Get
                Return ResourceManager.GetString("R60817", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R60818() As String
            Get
                Return ResourceManager.GetString("R60818", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R60819() As String
            Get
                Return ResourceManager.GetString("R60819", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R60820() As String
            Get
                Return ResourceManager.GetString("R60820", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R60821() As String
            Get
                Return ResourceManager.GetString("R60821", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R60822() As String
            Get
                Return ResourceManager.GetString("R60822", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R60823() As String
            Get
                Return ResourceManager.GetString("R60823", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R60824() As String
            Get
                Return ResourceManager.GetString("R60824", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R60825() As String
            Get
                Return ResourceManager.GetString("R60825", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R60826() As String
            Get
                Return ResourceManager.GetString("R60826", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R60827() As String
            Get
                Return ResourceManager.GetString("R60827", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R60828() As String
            Get
                Return ResourceManager.GetString("R60828", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R60900() As String
            Get
                Return ResourceManager.GetString("R60900", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R60901() As String
            Get
                Return ResourceManager.GetString("R60901", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R60902() As String
            Get
                Return ResourceManager.GetString("R60902", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R60903() As String
            Get
                Return ResourceManager.GetString("R60903", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R60904() As String
            Get
                Return ResourceManager.GetString("R60904", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R60905() As String
            Get
                Return ResourceManager.GetString("R60905", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R60906() As String
            Get
                Return ResourceManager.GetString("R60906", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R60907() As String
            Get
                Return ResourceManager.GetString("R60907", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R60908() As String
            Get
                Return ResourceManager.GetString("R60908", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R60909() As String
            Get
                Return ResourceManager.GetString("R60909", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R60910() As String
            Get
                Return ResourceManager.GetString("R60910", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R60911() As String
            Get
                Return ResourceManager.GetString("R60911", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R60912() As String
            Get
                Return ResourceManager.GetString("R60912", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R60913() As String
            Get
                Return ResourceManager.GetString("R60913", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R60914() As String
            Get
                Return ResourceManager.GetString("R60914", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R60915() As String
            Get
                Return ResourceManager.GetString("R60915", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R60916() As String
            Get
                Return ResourceManager.GetString("R60916", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R60917() As String
            Get
                Return ResourceManager.GetString("R60917", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R60918() As String
            Get
                Return ResourceManager.GetString("R60918", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R60919() As String
            Get
                Return ResourceManager.GetString("R60919", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R60920() As String
            Get
                Return ResourceManager.GetString("R60920", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R60921() As String
            Get
                Return ResourceManager.GetString("R60921", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R60922() As String
            Get
                Return ResourceManager.GetString("R60922", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R60923() As String
            Get
                Return ResourceManager.GetString("R60923", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R60924() As String
            Get
                Return ResourceManager.GetString("R60924", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R60925() As String
            Get
                Return ResourceManager.GetString("R60925", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R60926() As String
            Get
                Return ResourceManager.GetString("R60926", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R60927() As String
            Get
                Return ResourceManager.GetString("R60927", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R60928() As String
            Get
                Return ResourceManager.GetString("R60928", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R60929() As String
            Get
                Return ResourceManager.GetString("R60929", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R60930() As String
            Get
                Return ResourceManager.GetString("R60930", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R60931() As String
            Get
                Return ResourceManager.GetString("R60931", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R60932() As String
            Get
                Return ResourceManager.GetString("R60932", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R60933() As String
            Get
                Return ResourceManager.GetString("R60933", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R60934() As String
            Get
                Return ResourceManager.GetString("R60934", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R60935() As String
            Get
                Return ResourceManager.GetString("R60935", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R60936() As String
            Get
                Return ResourceManager.GetString("R60936", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R60937() As String
            Get
                Return ResourceManager.GetString("R60937", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R60938() As String
            Get
                Return ResourceManager.GetString("R60938", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R60939() As String
            Get
                Return ResourceManager.GetString("R60939", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R60940() As String
            Get
                Return ResourceManager.GetString("R60940", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R60941() As String
            Get
                Return ResourceManager.GetString("R60941", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R60942() As String
            Get
                Return ResourceManager.GetString("R60942", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R60943() As String
            Get
                Return ResourceManager.GetString("R60943", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R60944() As String
            Get
                Return ResourceManager.GetString("R60944", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R60945() As String
            Get
                Return ResourceManager.GetString("R60945", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R60946() As String
            Get
                Return ResourceManager.GetString("R60946", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R60947() As String
            Get
                Return ResourceManager.GetString("R60947", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R61() As String
            Get
                Return ResourceManager.GetString("R61", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R61001() As String
            Get
                Return ResourceManager.GetString("R61001", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R61002() As String
            Get
                Return ResourceManager.GetString("R61002", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R61003() As String
            Get
                Return ResourceManager.GetString("R61003", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R61004() As String
            Get
                Return ResourceManager.GetString("R61004", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R61005() As String
            Get
                Return ResourceManager.GetString("R61005", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R61006() As String
            Get
                Return ResourceManager.GetString("R61006", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R61007() As String
            Get
                Return ResourceManager.GetString("R61007", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R61008() As String
            Get
                Return ResourceManager.GetString("R61008", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R61009() As String
            Get
                Return ResourceManager.GetString("R61009", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R61010() As String
            Get
                Return ResourceManager.GetString("R61010", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R61011() As String
            Get
                Return ResourceManager.GetString("R61011", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R61012() As String
            Get
                Return ResourceManager.GetString("R61012", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R61013() As String
            Get
                Return ResourceManager.GetString("R61013", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R61101() As String
            Get
                Return ResourceManager.GetString("R61101", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R61102() As String
            Get
                Return ResourceManager.GetString("R61102", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R61103() As String
            Get
                Return ResourceManager.GetString("R61103", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R61104() As String
            Get
                Return ResourceManager.GetString("R61104", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R61200() As String
            Get
                Return ResourceManager.GetString("R61200", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R61201() As String
            Get
                Return ResourceManager.GetString("R61201", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R61202() As String
            Get
                Return ResourceManager.GetString("R61202", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R61203() As String
            Get
                Return ResourceManager.GetString("R61203", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R61204() As String
            Get
                Return ResourceManager.GetString("R61204", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R61205() As String
            Get
                Return ResourceManager.GetString("R61205", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R61206() As String
            Get
                Return ResourceManager.GetString("R61206", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R61207() As String
            Get
                Return ResourceManager.GetString("R61207", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R61208() As String
            Get
                Return ResourceManager.GetString("R61208", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R61209() As String
            Get
                Return ResourceManager.GetString("R61209", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R61300() As String
            Get
                Return ResourceManager.GetString("R61300", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R61301() As String
            Get
                Return ResourceManager.GetString("R61301", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R61302() As String
            Get
                Return ResourceManager.GetString("R61302", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R61303() As String
            Get
                Return ResourceManager.GetString("R61303", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R61304() As String
            Get
                Return ResourceManager.GetString("R61304", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R61305() As String
            Get
                Return ResourceManager.GetString("R61305", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R61306() As String
            Get
                Return ResourceManager.GetString("R61306", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R61307() As String
            Get
                Return ResourceManager.GetString("R61307", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R61308() As String
            Get
                Return ResourceManager.GetString("R61308", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R61400() As String
            Get
                Return ResourceManager.GetString("R61400", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R61401() As String
            Get
                Return ResourceManager.GetString("R61401", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R61402() As String
            Get
                Return ResourceManager.GetString("R61402", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R61500() As String
            Get
                Return ResourceManager.GetString("R61500", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R61501() As String
            Get
                Return ResourceManager.GetString("R61501", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R61502() As String
            Get
                Return ResourceManager.GetString("R61502", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R61503() As String
            Get
                Return ResourceManager.GetString("R61503", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R61504() As String
            Get
                Return ResourceManager.GetString("R61504", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R61505() As String
            Get
                Return ResourceManager.GetString("R61505", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R61506() As String
            Get
                Return ResourceManager.GetString("R61506", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R61507() As String
            Get
                Return ResourceManager.GetString("R61507", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R61508() As String
            Get
                Return ResourceManager.GetString("R61508", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R61509() As String
            Get
                Return ResourceManager.GetString("R61509", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R61510() As String
            Get
                Return ResourceManager.GetString("R61510", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R61511() As String
            Get
                Return ResourceManager.GetString("R61511", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R61512() As String
            Get
                Return ResourceManager.GetString("R61512", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R61513() As String
            Get
                Return ResourceManager.GetString("R61513", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R61600() As String
            Get
                Return ResourceManager.GetString("R61600", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R61601() As String
            Get
                Return ResourceManager.GetString("R61601", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R61602() As String
            Get
                Return ResourceManager.GetString("R61602", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R61603() As String
            Get
                Return ResourceManager.GetString("R61603", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R61604() As String
            Get
                Return ResourceManager.GetString("R61604", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R61605() As String
            Get
                Return ResourceManager.GetString("R61605", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R61606() As String
            Get
                Return ResourceManager.GetString("R61606", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R61607() As String
            Get
                Return ResourceManager.GetString("R61607", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R61608() As String
            Get
                Return ResourceManager.GetString("R61608", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R61609() As String
            Get
                Return ResourceManager.GetString("R61609", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R61610() As String
            Get
                Return ResourceManager.GetString("R61610", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R61611() As String
            Get
                Return ResourceManager.GetString("R61611", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R61612() As String
            Get
                Return ResourceManager.GetString("R61612", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R61613() As String
            Get
                Return ResourceManager.GetString("R61613", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R61614() As String
            Get
                Return ResourceManager.GetString("R61614", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R61615() As String
            Get
                Return ResourceManager.GetString("R61615", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R61616() As String
            Get
                Return ResourceManager.GetString("R61616", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R61700() As String
            Get
                Return ResourceManager.GetString("R61700", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R61701() As String
            Get
                Return ResourceManager.GetString("R61701", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R61702() As String
            Get
                Return ResourceManager.GetString("R61702", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R61703() As String
            Get
                Return ResourceManager.GetString("R61703", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R61704() As String
            Get
                Return ResourceManager.GetString("R61704", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R61705() As String
            Get
                Return ResourceManager.GetString("R61705", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R61706() As String
            Get
                Return ResourceManager.GetString("R61706", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R61707() As String
            Get
                Return ResourceManager.GetString("R61707", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R61708() As String
            Get
                Return ResourceManager.GetString("R61708", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R61709() As String
            Get
                Return ResourceManager.GetString("R61709", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R61710() As String
            Get
                Return ResourceManager.GetString("R61710", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R61711() As String
            Get
                Return ResourceManager.GetString("R61711", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R61712() As String
            Get
                Return ResourceManager.GetString("R61712", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R61713() As String
            Get
                Return ResourceManager.GetString("R61713", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R61714() As String
            Get
                Return ResourceManager.GetString("R61714", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R61715() As String
            Get
                Return ResourceManager.GetString("R61715", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R61800() As String
            Get
                Return ResourceManager.GetString("R61800", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R61801() As String
            Get
                Return ResourceManager.GetString("R61801", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R61802() As String
            Get
                Return ResourceManager.GetString("R61802", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R61803() As String
            Get
                Return ResourceManager.GetString("R61803", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R61804() As String
            Get
                Return ResourceManager.GetString("R61804", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R61805() As String
            Get
                Return ResourceManager.GetString("R61805", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R61806() As String
            Get
                Return ResourceManager.GetString("R61806", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R61807() As String
            Get
                Return ResourceManager.GetString("R61807", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R61808() As String
            Get
                Return ResourceManager.GetString("R61808", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R61809() As String
            Get
                Return ResourceManager.GetString("R61809", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R61810() As String
            Get
                Return ResourceManager.GetString("R61810", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R61811() As String
            Get
                Return ResourceManager.GetString("R61811", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R61812() As String
            Get
                Return ResourceManager.GetString("R61812", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R61813() As String
            Get
                Return ResourceManager.GetString("R61813", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R61814() As String
            Get
                Return ResourceManager.GetString("R61814", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R61815() As String
            Get
                Return ResourceManager.GetString("R61815", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R61816() As String
            Get
                Return ResourceManager.GetString("R61816", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R61817() As String
            Get
                Return ResourceManager.GetString("R61817", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R61900() As String
            Get
                Return ResourceManager.GetString("R61900", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R61901() As String
            Get
                Return ResourceManager.GetString("R61901", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R61902() As String
            Get
                Return ResourceManager.GetString("R61902", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R61903() As String
            Get
                Return ResourceManager.GetString("R61903", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R62() As String
            Get
                Return ResourceManager.GetString("R62", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R62000() As String
            Get
                Return ResourceManager.GetString("R62000", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R62100() As String
            Get
                Return ResourceManager.GetString("R62100", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R62101() As String
            Get
                Return ResourceManager.GetString("R62101", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R62200() As String
            Get
                Return ResourceManager.GetString("R62200", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R62201() As String
            Get
                Return ResourceManager.GetString("R62201", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R62202() As String
            Get
                Return ResourceManager.GetString("R62202", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R62203() As String
            Get
                Return ResourceManager.GetString("R62203", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R62300() As String
            Get
                Return ResourceManager.GetString("R62300", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R62600() As String
            Get
                Return ResourceManager.GetString("R62600", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R62601() As String
            Get
                Return ResourceManager.GetString("R62601", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R62602() As String
            Get
                Return ResourceManager.GetString("R62602", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R62603() As String
            Get
                Return ResourceManager.GetString("R62603", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R62604() As String
            Get
                Return ResourceManager.GetString("R62604", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R62605() As String
            Get
                Return ResourceManager.GetString("R62605", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R62801() As String
            Get
                Return ResourceManager.GetString("R62801", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R62802() As String
            Get
                Return ResourceManager.GetString("R62802", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R62803() As String
            Get
                Return ResourceManager.GetString("R62803", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R62804() As String
            Get
                Return ResourceManager.GetString("R62804", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R62805() As String
            Get
                Return ResourceManager.GetString("R62805", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R62806() As String
            Get
                Return ResourceManager.GetString("R62806", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R62807() As String
            Get
                Return ResourceManager.GetString("R62807", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R62808() As String
            Get
                Return ResourceManager.GetString("R62808", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R62809() As String
            Get
                Return ResourceManager.GetString("R62809", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R62810() As String
            Get
                Return ResourceManager.GetString("R62810", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R62900() As String
            Get
                Return ResourceManager.GetString("R62900", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R62901() As String
            Get
                Return ResourceManager.GetString("R62901", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R62902() As String
            Get
                Return ResourceManager.GetString("R62902", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R62903() As String
            Get
                Return ResourceManager.GetString("R62903", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R62904() As String
            Get
                Return ResourceManager.GetString("R62904", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R62905() As String
            Get
                Return ResourceManager.GetString("R62905", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R62906() As String
            Get
                Return ResourceManager.GetString("R62906", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R63() As String
            Get
                Return ResourceManager.GetString("R63", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R6304() As String
            Get
                Return ResourceManager.GetString("R6304", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R6305() As String
            Get
                Return ResourceManager.GetString("R6305", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R6306() As String
            Get
                Return ResourceManager.GetString("R6306", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R6307() As String
            Get
                Return ResourceManager.GetString("R6307", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R6308() As String
            Get
                Return ResourceManager.GetString("R6308", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R6309() As String
            Get
                Return ResourceManager.GetString("R6309", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R63100() As String
            Get
                Return ResourceManager.GetString("R63100", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R63101() As String
            Get
                Return ResourceManager.GetString("R63101", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R63102() As String
            Get
                Return ResourceManager.GetString("R63102", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R63103() As String
            Get
                Return ResourceManager.GetString("R63103", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R63104() As String
            Get
                Return ResourceManager.GetString("R63104", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R63105() As String
            Get
                Return ResourceManager.GetString("R63105", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R63106() As String
            Get
                Return ResourceManager.GetString("R63106", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R63107() As String
            Get
                Return ResourceManager.GetString("R63107", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R63108() As String
            Get
                Return ResourceManager.GetString("R63108", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R63109() As String
            Get
                Return ResourceManager.GetString("R63109", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R63110() As String
            Get
                Return ResourceManager.GetString("R63110", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R63111() As String
            Get
                Return ResourceManager.GetString("R63111", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R63200() As String
            Get
                Return ResourceManager.GetString("R63200", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R63201() As String
            Get
                Return ResourceManager.GetString("R63201", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R63202() As String
            Get
                Return ResourceManager.GetString("R63202", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R63203() As String
            Get
                Return ResourceManager.GetString("R63203", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R63204() As String
            Get
                Return ResourceManager.GetString("R63204", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R63205() As String
            Get
                Return ResourceManager.GetString("R63205", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R63206() As String
            Get
                Return ResourceManager.GetString("R63206", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R63207() As String
            Get
                Return ResourceManager.GetString("R63207", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R63208() As String
            Get
                Return ResourceManager.GetString("R63208", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R63209() As String
            Get
                Return ResourceManager.GetString("R63209", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R63300() As String
            Get
                Return ResourceManager.GetString("R63300", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R63301() As String
            Get
                Return ResourceManager.GetString("R63301", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R63302() As String
            Get
                Return ResourceManager.GetString("R63302", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R63303() As String
            Get
                Return ResourceManager.GetString("R63303", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R63304() As String
            Get
                Return ResourceManager.GetString("R63304", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R63305() As String
            Get
                Return ResourceManager.GetString("R63305", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R63306() As String
            Get
                Return ResourceManager.GetString("R63306", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R63307() As String
            Get
                Return ResourceManager.GetString("R63307", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R63400() As String
            Get
                Return ResourceManager.GetString("R63400", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R63401() As String
            Get
                Return ResourceManager.GetString("R63401", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R63402() As String
            Get
                Return ResourceManager.GetString("R63402", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R64() As String
            Get
                Return ResourceManager.GetString("R64", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R65() As String
            Get
                Return ResourceManager.GetString("R65", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R66() As String
            Get
                Return ResourceManager.GetString("R66", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R661() As String
            Get
                Return ResourceManager.GetString("R661", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R664() As String
            Get
                Return ResourceManager.GetString("R664", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R665() As String
            Get
                Return ResourceManager.GetString("R665", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R666() As String
            Get
                Return ResourceManager.GetString("R666", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R667() As String
            Get
                Return ResourceManager.GetString("R667", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R668() As String
            Get
                Return ResourceManager.GetString("R668", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R669() As String
            Get
                Return ResourceManager.GetString("R669", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R67() As String
            Get
                Return ResourceManager.GetString("R67", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R670() As String
            Get
                Return ResourceManager.GetString("R670", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R6701() As String
            Get
                Return ResourceManager.GetString("R6701", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R6702() As String
            Get
                Return ResourceManager.GetString("R6702", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R6703() As String
            Get
                Return ResourceManager.GetString("R6703", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R6704() As String
            Get
                Return ResourceManager.GetString("R6704", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R6705() As String
            Get
                Return ResourceManager.GetString("R6705", resourceCulture)
            End Get
        End Property
    End Class
End Namespace
