Namespace My.Resources

    Partial Friend Class res

        Friend Shared ReadOnly Property R53608() As String
            Get
                Return ResourceManager.GetString("R53608", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R53609() As String
            Get
                Return ResourceManager.GetString("R53609", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R53610() As String
            Get
                Return ResourceManager.GetString("R53610", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R53611() As String
            Get
                Return ResourceManager.GetString("R53611", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R53612() As String
            Get
                Return ResourceManager.GetString("R53612", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R53613() As String
            Get
                Return ResourceManager.GetString("R53613", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R53614() As String
            Get
                Return ResourceManager.GetString("R53614", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R53615() As String
            Get
                Return ResourceManager.GetString("R53615", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R53616() As String
            Get
                Return ResourceManager.GetString("R53616", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R53617() As String
            Get
                Return ResourceManager.GetString("R53617", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R53618() As String
            Get
                Return ResourceManager.GetString("R53618", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R53619() As String
            Get
                Return ResourceManager.GetString("R53619", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R53620() As String
            Get
                Return ResourceManager.GetString("R53620", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R53621() As String
            Get
                Return ResourceManager.GetString("R53621", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R53622() As String
            Get
                Return ResourceManager.GetString("R53622", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R53623() As String
            Get
                Return ResourceManager.GetString("R53623", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R53624() As String
            Get
                Return ResourceManager.GetString("R53624", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R53625() As String
            Get
                Return ResourceManager.GetString("R53625", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R53626() As String
            Get
                Return ResourceManager.GetString("R53626", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R53627() As String
            Get
                Return ResourceManager.GetString("R53627", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R53628() As String
            Get
                Return ResourceManager.GetString("R53628", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R53629() As String
            Get
                Return ResourceManager.GetString("R53629", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R53630() As String
            Get
                Return ResourceManager.GetString("R53630", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R53631() As String
            Get
                Return ResourceManager.GetString("R53631", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R53632() As String
            Get
                Return ResourceManager.GetString("R53632", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R53633() As String
            Get
                Return ResourceManager.GetString("R53633", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R53634() As String
            Get
                Return ResourceManager.GetString("R53634", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R53635() As String
            Get
                Return ResourceManager.GetString("R53635", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R53636() As String
            Get
                Return ResourceManager.GetString("R53636", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R53637() As String
            Get
                Return ResourceManager.GetString("R53637", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R53638() As String
            Get
                Return ResourceManager.GetString("R53638", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R53639() As String
            Get
                Return ResourceManager.GetString("R53639", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R53640() As String
            Get
                Return ResourceManager.GetString("R53640", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R53641() As String
            Get
                Return ResourceManager.GetString("R53641", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R53642() As String
            Get
                Return ResourceManager.GetString("R53642", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R53643() As String
            Get
                Return ResourceManager.GetString("R53643", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R53644() As String
            Get
                Return ResourceManager.GetString("R53644", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R53645() As String
            Get
                Return ResourceManager.GetString("R53645", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R53646() As String
            Get
                Return ResourceManager.GetString("R53646", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R53647() As String
            Get
                Return ResourceManager.GetString("R53647", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R53648() As String
            Get
                Return ResourceManager.GetString("R53648", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R53649() As String
            Get
                Return ResourceManager.GetString("R53649", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R53650() As String
            Get
                Return ResourceManager.GetString("R53650", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R53651() As String
            Get
                Return ResourceManager.GetString("R53651", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R53652() As String
            Get
                Return ResourceManager.GetString("R53652", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R53653() As String
            Get
                Return ResourceManager.GetString("R53653", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R53654() As String
            Get
                Return ResourceManager.GetString("R53654", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R53655() As String
            Get
                Return ResourceManager.GetString("R53655", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R53900() As String
            Get
                Return ResourceManager.GetString("R53900", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R53901() As String
            Get
                Return ResourceManager.GetString("R53901", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R53902() As String
            Get
                Return ResourceManager.GetString("R53902", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R53903() As String
            Get
                Return ResourceManager.GetString("R53903", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R53904() As String
            Get
                Return ResourceManager.GetString("R53904", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R53905() As String
            Get
                Return ResourceManager.GetString("R53905", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R53906() As String
            Get
                Return ResourceManager.GetString("R53906", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R53907() As String
            Get
                Return ResourceManager.GetString("R53907", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R53908() As String
            Get
                Return ResourceManager.GetString("R53908", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R53909() As String
            Get
                Return ResourceManager.GetString("R53909", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R53910() As String
            Get
                Return ResourceManager.GetString("R53910", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R53911() As String
            Get
                Return ResourceManager.GetString("R53911", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R53912() As String
            Get
                Return ResourceManager.GetString("R53912", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R53913() As String
            Get
                Return ResourceManager.GetString("R53913", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R53914() As String
            Get
                Return ResourceManager.GetString("R53914", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R53915() As String
            Get
                Return ResourceManager.GetString("R53915", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R53916() As String
            Get
                Return ResourceManager.GetString("R53916", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R53917() As String
            Get
                Return ResourceManager.GetString("R53917", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R53918() As String
            Get
                Return ResourceManager.GetString("R53918", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R53919() As String
            Get
                Return ResourceManager.GetString("R53919", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R53920() As String
            Get
                Return ResourceManager.GetString("R53920", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R53921() As String
            Get
                Return ResourceManager.GetString("R53921", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R53922() As String
            Get
                Return ResourceManager.GetString("R53922", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R53923() As String
            Get
                Return ResourceManager.GetString("R53923", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R53924() As String
            Get
                Return ResourceManager.GetString("R53924", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R53925() As String
            Get
                Return ResourceManager.GetString("R53925", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R53926() As String
            Get
                Return ResourceManager.GetString("R53926", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R53927() As String
            Get
                Return ResourceManager.GetString("R53927", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R53928() As String
            Get
                Return ResourceManager.GetString("R53928", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R53929() As String
            Get
                Return ResourceManager.GetString("R53929", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R53930() As String
            Get
                Return ResourceManager.GetString("R53930", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R53931() As String
            Get
                Return ResourceManager.GetString("R53931", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R53932() As String
            Get
                Return ResourceManager.GetString("R53932", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R53933() As String
            Get
                Return ResourceManager.GetString("R53933", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R53934() As String
            Get
                Return ResourceManager.GetString("R53934", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R53935() As String
            Get
                Return ResourceManager.GetString("R53935", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R53936() As String
            Get
                Return ResourceManager.GetString("R53936", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R53937() As String
            Get
                Return ResourceManager.GetString("R53937", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R53938() As String
            Get
                Return ResourceManager.GetString("R53938", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R53939() As String
            Get
                Return ResourceManager.GetString("R53939", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R53940() As String
            Get
                Return ResourceManager.GetString("R53940", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R53941() As String
            Get
                Return ResourceManager.GetString("R53941", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R53942() As String
            Get
                Return ResourceManager.GetString("R53942", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R53943() As String
            Get
                Return ResourceManager.GetString("R53943", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R53944() As String
            Get
                Return ResourceManager.GetString("R53944", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R53945() As String
            Get
                Return ResourceManager.GetString("R53945", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R53946() As String
            Get
                Return ResourceManager.GetString("R53946", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R53947() As String
            Get
                Return ResourceManager.GetString("R53947", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R53948() As String
            Get
                Return ResourceManager.GetString("R53948", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R53949() As String
            Get
                Return ResourceManager.GetString("R53949", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R53950() As String
            Get
                Return ResourceManager.GetString("R53950", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R53951() As String
            Get
                Return ResourceManager.GetString("R53951", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R53952() As String
            Get
                Return ResourceManager.GetString("R53952", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R53953() As String
            Get
                Return ResourceManager.GetString("R53953", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R53954() As String
            Get
                Return ResourceManager.GetString("R53954", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R53955() As String
            Get
                Return ResourceManager.GetString("R53955", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R53956() As String
            Get
                Return ResourceManager.GetString("R53956", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R53957() As String
            Get
                Return ResourceManager.GetString("R53957", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R53958() As String
            Get
                Return ResourceManager.GetString("R53958", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R53959() As String
            Get
                Return ResourceManager.GetString("R53959", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R53960() As String
            Get
                Return ResourceManager.GetString("R53960", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R53961() As String
            Get
                Return ResourceManager.GetString("R53961", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R53962() As String
            Get
                Return ResourceManager.GetString("R53962", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R53963() As String
            Get
                Return ResourceManager.GetString("R53963", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R53964() As String
            Get
                Return ResourceManager.GetString("R53964", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R53965() As String
            Get
                Return ResourceManager.GetString("R53965", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R53966() As String
            Get
                Return ResourceManager.GetString("R53966", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R53967() As String
            Get
                Return ResourceManager.GetString("R53967", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R53968() As String
            Get
                Return ResourceManager.GetString("R53968", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R53969() As String
            Get
                Return ResourceManager.GetString("R53969", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R53970() As String
            Get
                Return ResourceManager.GetString("R53970", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R53971() As String
            Get
                Return ResourceManager.GetString("R53971", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R53972() As String
            Get
                Return ResourceManager.GetString("R53972", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R53973() As String
            Get
                Return ResourceManager.GetString("R53973", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R53974() As String
            Get
                Return ResourceManager.GetString("R53974", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R53975() As String
            Get
                Return ResourceManager.GetString("R53975", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R53976() As String
            Get
                Return ResourceManager.GetString("R53976", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R53977() As String
            Get
                Return ResourceManager.GetString("R53977", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R53978() As String
            Get
                Return ResourceManager.GetString("R53978", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R53979() As String
            Get
                Return ResourceManager.GetString("R53979", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R53980() As String
            Get
                Return ResourceManager.GetString("R53980", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R53981() As String
            Get
                Return ResourceManager.GetString("R53981", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R53982() As String
            Get
                Return ResourceManager.GetString("R53982", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R53983() As String
            Get
                Return ResourceManager.GetString("R53983", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R53984() As String
            Get
                Return ResourceManager.GetString("R53984", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R54() As String
            Get
                Return ResourceManager.GetString("R54", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R5400() As String
            Get
                Return ResourceManager.GetString("R5400", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R5401() As String
            Get
                Return ResourceManager.GetString("R5401", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R5402() As String
            Get
                Return ResourceManager.GetString("R5402", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R5403() As String
            Get
                Return ResourceManager.GetString("R5403", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R5404() As String
            Get
                Return ResourceManager.GetString("R5404", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R5405() As String
            Get
                Return ResourceManager.GetString("R5405", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R5406() As String
            Get
                Return ResourceManager.GetString("R5406", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R5407() As String
            Get
                Return ResourceManager.GetString("R5407", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R5408() As String
            Get
                Return ResourceManager.GetString("R5408", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R5409() As String
            Get
                Return ResourceManager.GetString("R5409", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R5410() As String
            Get
                Return ResourceManager.GetString("R5410", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R5411() As String
            Get
                Return ResourceManager.GetString("R5411", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R5412() As String
            Get
                Return ResourceManager.GetString("R5412", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R5413() As String
            Get
                Return ResourceManager.GetString("R5413", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R5414() As String
            Get
                Return ResourceManager.GetString("R5414", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R5416() As String
            Get
                Return ResourceManager.GetString("R5416", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R5417() As String
            Get
                Return ResourceManager.GetString("R5417", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R5418() As String
            Get
                Return ResourceManager.GetString("R5418", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R5419() As String
            Get
                Return ResourceManager.GetString("R5419", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R5420() As String
            Get
                Return ResourceManager.GetString("R5420", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R54200() As String
            Get
                Return ResourceManager.GetString("R54200", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R54201() As String
            Get
                Return ResourceManager.GetString("R54201", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R54202() As String
            Get
                Return ResourceManager.GetString("R54202", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R54203() As String
            Get
                Return ResourceManager.GetString("R54203", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R54204() As String
            Get
                Return ResourceManager.GetString("R54204", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R54205() As String
            Get
                Return ResourceManager.GetString("R54205", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R54206() As String
            Get
                Return ResourceManager.GetString("R54206", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R54207() As String
            Get
                Return ResourceManager.GetString("R54207", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R54208() As String
            Get
                Return ResourceManager.GetString("R54208", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R54209() As String
            Get
                Return ResourceManager.GetString("R54209", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R5421() As String
            Get
                Return ResourceManager.GetString("R5421", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R54210() As String
            Get
                Return ResourceManager.GetString("R54210", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R54211() As String
            Get
                Return ResourceManager.GetString("R54211", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R54212() As String
            Get
                Return ResourceManager.GetString("R54212", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R54213() As String
            Get
                Return ResourceManager.GetString("R54213", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R5422() As String
            Get
                Return ResourceManager.GetString("R5422", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R5423() As String
            Get
                Return ResourceManager.GetString("R5423", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R5424() As String
            Get
                Return ResourceManager.GetString("R5424", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R5425() As String
            Get
                Return ResourceManager.GetString("R5425", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R5426() As String
            Get
                Return ResourceManager.GetString("R5426", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R54300() As String
            Get
                Return ResourceManager.GetString("R54300", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R54301() As String
            Get
                Return ResourceManager.GetString("R54301", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R54302() As String
            Get
                Return ResourceManager.GetString("R54302", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R54303() As String
            Get
                Return ResourceManager.GetString("R54303", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R54304() As String
            Get
                Return ResourceManager.GetString("R54304", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R54305() As String
            Get
                Return ResourceManager.GetString("R54305", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R54306() As String
            Get
                Return ResourceManager.GetString("R54306", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R54307() As String
            Get
                Return ResourceManager.GetString("R54307", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R54308() As String
            Get
                Return ResourceManager.GetString("R54308", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R54309() As String
            Get
                Return ResourceManager.GetString("R54309", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R54310() As String
            Get
                Return ResourceManager.GetString("R54310", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R54311() As String
            Get
                Return ResourceManager.GetString("R54311", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R54312() As String
            Get
                Return ResourceManager.GetString("R54312", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R54313() As String
            Get
                Return ResourceManager.GetString("R54313", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R54314() As String
            Get
                Return ResourceManager.GetString("R54314", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R54315() As String
            Get
                Return ResourceManager.GetString("R54315", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R54316() As String
            Get
                Return ResourceManager.GetString("R54316", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R54317() As String
            Get
                Return ResourceManager.GetString("R54317", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R54318() As String
            Get
                Return ResourceManager.GetString("R54318", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R54319() As String
            Get
                Return ResourceManager.GetString("R54319", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R54320() As String
            Get
                Return ResourceManager.GetString("R54320", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R54321() As String
            Get
                Return ResourceManager.GetString("R54321", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R54322() As String
            Get
                Return ResourceManager.GetString("R54322", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R54323() As String
            Get
                Return ResourceManager.GetString("R54323", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R54324() As String
            Get
                Return ResourceManager.GetString("R54324", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R54325() As String
            Get
                Return ResourceManager.GetString("R54325", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R54326() As String
            Get
                Return ResourceManager.GetString("R54326", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R54327() As String
            Get
                Return ResourceManager.GetString("R54327", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R54328() As String
            Get
                Return ResourceManager.GetString("R54328", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R54329() As String
            Get
                Return ResourceManager.GetString("R54329", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R54330() As String
            Get
                Return ResourceManager.GetString("R54330", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R54331() As String
            Get
                Return ResourceManager.GetString("R54331", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R54332() As String
            Get
                Return ResourceManager.GetString("R54332", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R54333() As String
            Get
                Return ResourceManager.GetString("R54333", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R54334() As String
            Get
                Return ResourceManager.GetString("R54334", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R54335() As String
            Get
                Return ResourceManager.GetString("R54335", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R54336() As String
            Get
                Return ResourceManager.GetString("R54336", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R54337() As String
            Get
                Return ResourceManager.GetString("R54337", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R54338() As String
            Get
                Return ResourceManager.GetString("R54338", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R54339() As String
            Get
                Return ResourceManager.GetString("R54339", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R54340() As String
            Get
                Return ResourceManager.GetString("R54340", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R54341() As String
            Get
                Return ResourceManager.GetString("R54341", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R54342() As String
            Get
                Return ResourceManager.GetString("R54342", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R54343() As String
            Get
                Return ResourceManager.GetString("R54343", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R54344() As String
            Get
                Return ResourceManager.GetString("R54344", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R54345() As String
            Get
                Return ResourceManager.GetString("R54345", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R54346() As String
            Get
                Return ResourceManager.GetString("R54346", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R54347() As String
            Get
                Return ResourceManager.GetString("R54347", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R54348() As String
            Get
                Return ResourceManager.GetString("R54348", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R54349() As String
            Get
                Return ResourceManager.GetString("R54349", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R54350() As String
            Get
                Return ResourceManager.GetString("R54350", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R54351() As String
            Get
                Return ResourceManager.GetString("R54351", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R54352() As String
            Get
                Return ResourceManager.GetString("R54352", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R54353() As String
            Get
                Return ResourceManager.GetString("R54353", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R54354() As String
            Get
                Return ResourceManager.GetString("R54354", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R54355() As String
            Get
                Return ResourceManager.GetString("R54355", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R54356() As String
            Get
                Return ResourceManager.GetString("R54356", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R54357() As String
            Get
                Return ResourceManager.GetString("R54357", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R54358() As String
            Get
                Return ResourceManager.GetString("R54358", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R54359() As String
            Get
                Return ResourceManager.GetString("R54359", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R54360() As String
            Get
                Return ResourceManager.GetString("R54360", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R54361() As String
            Get
                Return ResourceManager.GetString("R54361", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R54362() As String
            Get
                Return ResourceManager.GetString("R54362", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R54363() As String
            Get
                Return ResourceManager.GetString("R54363", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R54364() As String
            Get
                Return ResourceManager.GetString("R54364", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R54365() As String
            Get
                Return ResourceManager.GetString("R54365", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R54366() As String
            Get
                Return ResourceManager.GetString("R54366", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R54367() As String
            Get
                Return ResourceManager.GetString("R54367", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R54368() As String
            Get
                Return ResourceManager.GetString("R54368", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R54369() As String
            Get
                Return ResourceManager.GetString("R54369", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R54370() As String
            Get
                Return ResourceManager.GetString("R54370", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R54700() As String
            Get
                Return ResourceManager.GetString("R54700", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R54701() As String
            Get
                Return ResourceManager.GetString("R54701", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R54702() As String
            Get
                Return ResourceManager.GetString("R54702", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R54703() As String
            Get
                Return ResourceManager.GetString("R54703", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R54704() As String
            Get
                Return ResourceManager.GetString("R54704", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R54705() As String
            Get
                Return ResourceManager.GetString("R54705", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R54706() As String
            Get
                Return ResourceManager.GetString("R54706", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R54707() As String
            Get
                Return ResourceManager.GetString("R54707", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R54708() As String
            Get
                Return ResourceManager.GetString("R54708", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R54709() As String
            Get
                Return ResourceManager.GetString("R54709", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R54710() As String
            Get
                Return ResourceManager.GetString("R54710", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R54711() As String
            Get
                Return ResourceManager.GetString("R54711", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R54712() As String
            Get
                Return ResourceManager.GetString("R54712", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R54800() As String
            Get
                Return ResourceManager.GetString("R54800", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R54801() As String
            Get
                Return ResourceManager.GetString("R54801", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R54802() As String
            Get
                Return ResourceManager.GetString("R54802", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R54803() As String
            Get
                Return ResourceManager.GetString("R54803", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R54804() As String
            Get
                Return ResourceManager.GetString("R54804", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R54805() As String
            Get
                Return ResourceManager.GetString("R54805", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R54806() As String
            Get
                Return ResourceManager.GetString("R54806", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R54807() As String
            Get
                Return ResourceManager.GetString("R54807", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R54808() As String
            Get
                Return ResourceManager.GetString("R54808", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R54809() As String
            Get
                Return ResourceManager.GetString("R54809", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R54900() As String
            Get
                Return ResourceManager.GetString("R54900", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R54901() As String
            Get
                Return ResourceManager.GetString("R54901", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R54902() As String
            Get
                Return ResourceManager.GetString("R54902", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R54903() As String
            Get
                Return ResourceManager.GetString("R54903", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R54904() As String
            Get
                Return ResourceManager.GetString("R54904", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R54905() As String
            Get
                Return ResourceManager.GetString("R54905", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R54906() As String
            Get
                Return ResourceManager.GetString("R54906", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R54907() As String
            Get
                Return ResourceManager.GetString("R54907", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R54908() As String
            Get
                Return ResourceManager.GetString("R54908", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R54909() As String
            Get
                Return ResourceManager.GetString("R54909", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R54910() As String
            Get
                Return ResourceManager.GetString("R54910", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R54911() As String
            Get
                Return ResourceManager.GetString("R54911", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R54912() As String
            Get
                Return ResourceManager.GetString("R54912", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R54913() As String
            Get
                Return ResourceManager.GetString("R54913", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R54914() As String
            Get
                Return ResourceManager.GetString("R54914", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R54915() As String
            Get
                Return ResourceManager.GetString("R54915", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R54916() As String
            Get
                Return ResourceManager.GetString("R54916", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R54917() As String
            Get
                Return ResourceManager.GetString("R54917", resourceCulture)
            End Get
        End Property
    End Class
End Namespace
