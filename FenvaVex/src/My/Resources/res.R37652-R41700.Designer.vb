Namespace My.Resources

    Partial Friend Class res

        Friend Shared ReadOnly Property R37652() As String
            Get
                Return ResourceManager.GetString("R37652", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R37653() As String
            Get
                Return ResourceManager.GetString("R37653", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R37654() As String
            Get
                Return ResourceManager.GetString("R37654", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R37655() As String
            Get
                Return ResourceManager.GetString("R37655", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R37656() As String
            Get
                Return ResourceManager.GetString("R37656", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R37657() As String
            Get
                Return ResourceManager.GetString("R37657", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R37658() As String
            Get
                Return ResourceManager.GetString("R37658", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R37659() As String
            Get
                Return ResourceManager.GetString("R37659", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R37660() As String
            Get
                Return ResourceManager.GetString("R37660", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R37661() As String
            Get
                Return ResourceManager.GetString("R37661", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R37662() As String
            Get
                Return ResourceManager.GetString("R37662", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R37663() As String
            Get
                Return ResourceManager.GetString("R37663", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R37664() As String
            Get
                Return ResourceManager.GetString("R37664", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R37665() As String
            Get
                Return ResourceManager.GetString("R37665", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R37666() As String
            Get
                Return ResourceManager.GetString("R37666", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R37667() As String
            Get
                Return ResourceManager.GetString("R37667", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R37668() As String
            Get
                Return ResourceManager.GetString("R37668", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R37669() As String
            Get
                Return ResourceManager.GetString("R37669", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R37670() As String
            Get
                Return ResourceManager.GetString("R37670", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R37671() As String
            Get
                Return ResourceManager.GetString("R37671", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R37672() As String
            Get
                Return ResourceManager.GetString("R37672", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R37673() As String
            Get
                Return ResourceManager.GetString("R37673", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R37674() As String
            Get
                Return ResourceManager.GetString("R37674", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R37675() As String
            Get
                Return ResourceManager.GetString("R37675", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R37676() As String
            Get
                Return ResourceManager.GetString("R37676", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R37677() As String
            Get
                Return ResourceManager.GetString("R37677", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R37678() As String
            Get
                Return ResourceManager.GetString("R37678", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R37679() As String
            Get
                Return ResourceManager.GetString("R37679", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R37680() As String
            Get
                Return ResourceManager.GetString("R37680", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R37681() As String
            Get
                Return ResourceManager.GetString("R37681", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R37682() As String
            Get
                Return ResourceManager.GetString("R37682", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R37683() As String
            Get
                Return ResourceManager.GetString("R37683", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R37684() As String
            Get
                Return ResourceManager.GetString("R37684", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R37685() As String
            Get
                Return ResourceManager.GetString("R37685", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R37686() As String
            Get
                Return ResourceManager.GetString("R37686", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R37687() As String
            Get
                Return ResourceManager.GetString("R37687", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R37688() As String
            Get
                Return ResourceManager.GetString("R37688", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R37689() As String
            Get
                Return ResourceManager.GetString("R37689", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R37690() As String
            Get
                Return ResourceManager.GetString("R37690", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R37691() As String
            Get
                Return ResourceManager.GetString("R37691", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R37692() As String
            Get
                Return ResourceManager.GetString("R37692", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R37693() As String
            Get
                Return ResourceManager.GetString("R37693", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R37694() As String
            Get
                Return ResourceManager.GetString("R37694", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R37695() As String
            Get
                Return ResourceManager.GetString("R37695", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R37701() As String
            Get
                Return ResourceManager.GetString("R37701", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R37702() As String
            Get
                Return ResourceManager.GetString("R37702", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R37703() As String
            Get
                Return ResourceManager.GetString("R37703", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R37704() As String
            Get
                Return ResourceManager.GetString("R37704", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R37705() As String
            Get
                Return ResourceManager.GetString("R37705", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R37706() As String
            Get
                Return ResourceManager.GetString("R37706", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R37707() As String
            Get
                Return ResourceManager.GetString("R37707", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R37708() As String
            Get
                Return ResourceManager.GetString("R37708", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R37709() As String
            Get
                Return ResourceManager.GetString("R37709", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R37710() As String
            Get
                Return ResourceManager.GetString("R37710", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R37711() As String
            Get
                Return ResourceManager.GetString("R37711", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R37712() As String
            Get
                Return ResourceManager.GetString("R37712", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R37713() As String
            Get
                Return ResourceManager.GetString("R37713", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R37714() As String
            Get
                Return ResourceManager.GetString("R37714", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R37715() As String
            Get
                Return ResourceManager.GetString("R37715", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R37716() As String
            Get
                Return ResourceManager.GetString("R37716", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R37717() As String
            Get
                Return ResourceManager.GetString("R37717", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R37718() As String
            Get
                Return ResourceManager.GetString("R37718", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R37719() As String
            Get
                Return ResourceManager.GetString("R37719", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R37800() As String
            Get
                Return ResourceManager.GetString("R37800", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R37801() As String
            Get
                Return ResourceManager.GetString("R37801", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R37802() As String
            Get
                Return ResourceManager.GetString("R37802", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R37803() As String
            Get
                Return ResourceManager.GetString("R37803", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R37804() As String
            Get
                Return ResourceManager.GetString("R37804", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R37805() As String
            Get
                Return ResourceManager.GetString("R37805", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R37806() As String
            Get
                Return ResourceManager.GetString("R37806", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R37807() As String
            Get
                Return ResourceManager.GetString("R37807", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R37808() As String
            Get
                Return ResourceManager.GetString("R37808", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R37900() As String
            Get
                Return ResourceManager.GetString("R37900", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R37901() As String
            Get
                Return ResourceManager.GetString("R37901", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R37902() As String
            Get
                Return ResourceManager.GetString("R37902", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R37903() As String
            Get
                Return ResourceManager.GetString("R37903", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R37904() As String
            Get
                Return ResourceManager.GetString("R37904", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R37905() As String
            Get
                Return ResourceManager.GetString("R37905", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R37906() As String
            Get
                Return ResourceManager.GetString("R37906", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R37907() As String
            Get
                Return ResourceManager.GetString("R37907", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R38() As String
            Get
                Return ResourceManager.GetString("R38", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R38100() As String
            Get
                Return ResourceManager.GetString("R38100", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R38102() As String
            Get
                Return ResourceManager.GetString("R38102", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R38103() As String
            Get
                Return ResourceManager.GetString("R38103", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R38104() As String
            Get
                Return ResourceManager.GetString("R38104", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R38105() As String
            Get
                Return ResourceManager.GetString("R38105", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R38106() As String
            Get
                Return ResourceManager.GetString("R38106", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R38107() As String
            Get
                Return ResourceManager.GetString("R38107", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R38108() As String
            Get
                Return ResourceManager.GetString("R38108", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R38109() As String
            Get
                Return ResourceManager.GetString("R38109", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R38110() As String
            Get
                Return ResourceManager.GetString("R38110", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R38111() As String
            Get
                Return ResourceManager.GetString("R38111", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R38112() As String
            Get
                Return ResourceManager.GetString("R38112", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R38113() As String
            Get
                Return ResourceManager.GetString("R38113", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R38114() As String
            Get
                Return ResourceManager.GetString("R38114", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R38115() As String
            Get
                Return ResourceManager.GetString("R38115", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R38116() As String
            Get
                Return ResourceManager.GetString("R38116", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R38117() As String
            Get
                Return ResourceManager.GetString("R38117", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R38118() As String
            Get
                Return ResourceManager.GetString("R38118", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R38119() As String
            Get
                Return ResourceManager.GetString("R38119", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R38120() As String
            Get
                Return ResourceManager.GetString("R38120", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R38121() As String
            Get
                Return ResourceManager.GetString("R38121", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R38122() As String
            Get
                Return ResourceManager.GetString("R38122", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R38123() As String
            Get
                Return ResourceManager.GetString("R38123", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R38124() As String
            Get
                Return ResourceManager.GetString("R38124", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R38125() As String
            Get
                Return ResourceManager.GetString("R38125", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R38126() As String
            Get
                Return ResourceManager.GetString("R38126", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R38127() As String
            Get
                Return ResourceManager.GetString("R38127", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R38128() As String
            Get
                Return ResourceManager.GetString("R38128", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R38200() As String
            Get
                Return ResourceManager.GetString("R38200", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R38201() As String
            Get
                Return ResourceManager.GetString("R38201", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R38202() As String
            Get
                Return ResourceManager.GetString("R38202", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R38203() As String
            Get
                Return ResourceManager.GetString("R38203", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R38204() As String
            Get
                Return ResourceManager.GetString("R38204", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R38205() As String
            Get
                Return ResourceManager.GetString("R38205", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R38206() As String
            Get
                Return ResourceManager.GetString("R38206", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R38207() As String
            Get
                Return ResourceManager.GetString("R38207", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R38208() As String
            Get
                Return ResourceManager.GetString("R38208", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R38209() As String
            Get
                Return ResourceManager.GetString("R38209", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R38210() As String
            Get
                Return ResourceManager.GetString("R38210", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R38211() As String
            Get
                Return ResourceManager.GetString("R38211", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R38212() As String
            Get
                Return ResourceManager.GetString("R38212", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R38300() As String
            Get
                Return ResourceManager.GetString("R38300", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R38301() As String
            Get
                Return ResourceManager.GetString("R38301", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R38302() As String
            Get
                Return ResourceManager.GetString("R38302", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R38303() As String
            Get
                Return ResourceManager.GetString("R38303", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R38304() As String
            Get
                Return ResourceManager.GetString("R38304", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R38305() As String
            Get
                Return ResourceManager.GetString("R38305", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R38306() As String
            Get
                Return ResourceManager.GetString("R38306", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R38307() As String
            Get
                Return ResourceManager.GetString("R38307", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R38308() As String
            Get
                Return ResourceManager.GetString("R38308", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R38309() As String
            Get
                Return ResourceManager.GetString("R38309", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R38310() As String
            Get
                Return ResourceManager.GetString("R38310", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R38311() As String
            Get
                Return ResourceManager.GetString("R38311", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R38312() As String
            Get
                Return ResourceManager.GetString("R38312", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R38313() As String
            Get
                Return ResourceManager.GetString("R38313", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R38314() As String
            Get
                Return ResourceManager.GetString("R38314", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R38315() As String
            Get
                Return ResourceManager.GetString("R38315", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R38316() As String
            Get
                Return ResourceManager.GetString("R38316", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R38317() As String
            Get
                Return ResourceManager.GetString("R38317", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R38318() As String
            Get
                Return ResourceManager.GetString("R38318", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R38319() As String
            Get
                Return ResourceManager.GetString("R38319", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R38320() As String
            Get
                Return ResourceManager.GetString("R38320", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R38321() As String
            Get
                Return ResourceManager.GetString("R38321", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R38322() As String
            Get
                Return ResourceManager.GetString("R38322", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R38323() As String
            Get
                Return ResourceManager.GetString("R38323", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R39() As String
            Get
                Return ResourceManager.GetString("R39", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R39600() As String
            Get
                Return ResourceManager.GetString("R39600", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R39601() As String
            Get
                Return ResourceManager.GetString("R39601", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R39602() As String
            Get
                Return ResourceManager.GetString("R39602", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R39603() As String
            Get
                Return ResourceManager.GetString("R39603", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R39896() As String
            Get
                Return ResourceManager.GetString("R39896", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R39897() As String
            Get
                Return ResourceManager.GetString("R39897", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R39898() As String
            Get
                Return ResourceManager.GetString("R39898", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R39899() As String
            Get
                Return ResourceManager.GetString("R39899", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R39900() As String
            Get
                Return ResourceManager.GetString("R39900", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R39901() As String
            Get
                Return ResourceManager.GetString("R39901", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R39902() As String
            Get
                Return ResourceManager.GetString("R39902", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R39903() As String
            Get
                Return ResourceManager.GetString("R39903", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R39904() As String
            Get
                Return ResourceManager.GetString("R39904", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R39905() As String
            Get
                Return ResourceManager.GetString("R39905", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R39906() As String
            Get
                Return ResourceManager.GetString("R39906", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R39907() As String
            Get
                Return ResourceManager.GetString("R39907", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R39908() As String
            Get
                Return ResourceManager.GetString("R39908", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R39909() As String
            Get
                Return ResourceManager.GetString("R39909", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R39910() As String
            Get
                Return ResourceManager.GetString("R39910", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R39911() As String
            Get
                Return ResourceManager.GetString("R39911", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R39912() As String
            Get
                Return ResourceManager.GetString("R39912", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R39913() As String
            Get
                Return ResourceManager.GetString("R39913", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R39914() As String
            Get
                Return ResourceManager.GetString("R39914", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R39915() As String
            Get
                Return ResourceManager.GetString("R39915", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R39916() As String
            Get
                Return ResourceManager.GetString("R39916", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R39917() As String
            Get
                Return ResourceManager.GetString("R39917", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R39918() As String
            Get
                Return ResourceManager.GetString("R39918", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R39919() As String
            Get
                Return ResourceManager.GetString("R39919", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R39920() As String
            Get
                Return ResourceManager.GetString("R39920", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R39921() As String
            Get
                Return ResourceManager.GetString("R39921", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R39922() As String
            Get
                Return ResourceManager.GetString("R39922", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R39923() As String
            Get
                Return ResourceManager.GetString("R39923", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R39924() As String
            Get
                Return ResourceManager.GetString("R39924", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R39925() As String
            Get
                Return ResourceManager.GetString("R39925", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R39926() As String
            Get
                Return ResourceManager.GetString("R39926", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R39927() As String
            Get
                Return ResourceManager.GetString("R39927", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R39928() As String
            Get
                Return ResourceManager.GetString("R39928", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R39929() As String
            Get
                Return ResourceManager.GetString("R39929", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R39930() As String
            Get
                Return ResourceManager.GetString("R39930", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R39931() As String
            Get
                Return ResourceManager.GetString("R39931", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R39932() As String
            Get
                Return ResourceManager.GetString("R39932", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R39933() As String
            Get
                Return ResourceManager.GetString("R39933", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R39934() As String
            Get
                Return ResourceManager.GetString("R39934", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R39935() As String
            Get
                Return ResourceManager.GetString("R39935", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R39936() As String
            Get
                Return ResourceManager.GetString("R39936", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R39937() As String
            Get
                Return ResourceManager.GetString("R39937", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R39938() As String
            Get
                Return ResourceManager.GetString("R39938", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R39939() As String
            Get
                Return ResourceManager.GetString("R39939", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R39940() As String
            Get
                Return ResourceManager.GetString("R39940", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R39941() As String
            Get
                Return ResourceManager.GetString("R39941", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R39942() As String
            Get
                Return ResourceManager.GetString("R39942", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R39943() As String
            Get
                Return ResourceManager.GetString("R39943", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R39944() As String
            Get
                Return ResourceManager.GetString("R39944", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R39945() As String
            Get
                Return ResourceManager.GetString("R39945", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R39946() As String
            Get
                Return ResourceManager.GetString("R39946", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R39947() As String
            Get
                Return ResourceManager.GetString("R39947", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R39948() As String
            Get
                Return ResourceManager.GetString("R39948", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R39949() As String
            Get
                Return ResourceManager.GetString("R39949", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R39950() As String
            Get
                Return ResourceManager.GetString("R39950", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R39951() As String
            Get
                Return ResourceManager.GetString("R39951", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R39952() As String
            Get
                Return ResourceManager.GetString("R39952", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R39953() As String
            Get
                Return ResourceManager.GetString("R39953", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R39954() As String
            Get
                Return ResourceManager.GetString("R39954", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R39955() As String
            Get
                Return ResourceManager.GetString("R39955", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R39956() As String
            Get
                Return ResourceManager.GetString("R39956", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R39957() As String
            Get
                Return ResourceManager.GetString("R39957", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R39959() As String
            Get
                Return ResourceManager.GetString("R39959", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R39960() As String
            Get
                Return ResourceManager.GetString("R39960", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R39961() As String
            Get
                Return ResourceManager.GetString("R39961", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R39962() As String
            Get
                Return ResourceManager.GetString("R39962", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R39963() As String
            Get
                Return ResourceManager.GetString("R39963", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R39964() As String
            Get
                Return ResourceManager.GetString("R39964", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R39965() As String
            Get
                Return ResourceManager.GetString("R39965", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R39966() As String
            Get
                Return ResourceManager.GetString("R39966", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R39967() As String
            Get
                Return ResourceManager.GetString("R39967", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R39968() As String
            Get
                Return ResourceManager.GetString("R39968", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R39969() As String
            Get
                Return ResourceManager.GetString("R39969", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R39970() As String
            Get
                Return ResourceManager.GetString("R39970", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R39971() As String
            Get
                Return ResourceManager.GetString("R39971", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R39972() As String
            Get
                Return ResourceManager.GetString("R39972", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R39973() As String
            Get
                Return ResourceManager.GetString("R39973", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R39974() As String
            Get
                Return ResourceManager.GetString("R39974", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R39975() As String
            Get
                Return ResourceManager.GetString("R39975", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R39976() As String
            Get
                Return ResourceManager.GetString("R39976", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R39977() As String
            Get
                Return ResourceManager.GetString("R39977", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R39978() As String
            Get
                Return ResourceManager.GetString("R39978", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R39979() As String
            Get
                Return ResourceManager.GetString("R39979", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R39980() As String
            Get
                Return ResourceManager.GetString("R39980", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R39981() As String
            Get
                Return ResourceManager.GetString("R39981", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R39982() As String
            Get
                Return ResourceManager.GetString("R39982", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R39983() As String
            Get
                Return ResourceManager.GetString("R39983", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R39984() As String
            Get
                Return ResourceManager.GetString("R39984", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R39985() As String
            Get
                Return ResourceManager.GetString("R39985", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R39986() As String
            Get
                Return ResourceManager.GetString("R39986", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R39987() As String
            Get
                Return ResourceManager.GetString("R39987", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R39988() As String
            Get
                Return ResourceManager.GetString("R39988", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R39989() As String
            Get
                Return ResourceManager.GetString("R39989", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R39990() As String
            Get
                Return ResourceManager.GetString("R39990", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R39991() As String
            Get
                Return ResourceManager.GetString("R39991", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R39992() As String
            Get
                Return ResourceManager.GetString("R39992", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R39993() As String
            Get
                Return ResourceManager.GetString("R39993", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R39994() As String
            Get
                Return ResourceManager.GetString("R39994", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R39995() As String
            Get
                Return ResourceManager.GetString("R39995", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R39996() As String
            Get
                Return ResourceManager.GetString("R39996", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R39997() As String
            Get
                Return ResourceManager.GetString("R39997", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R39998() As String
            Get
                Return ResourceManager.GetString("R39998", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R39999() As String
            Get
                Return ResourceManager.GetString("R39999", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R4() As String
            Get
                Return ResourceManager.GetString("R4", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R40() As String
            Get
                Return ResourceManager.GetString("R40", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R40100() As String
            Get
                Return ResourceManager.GetString("R40100", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R40101() As String
            Get
                Return ResourceManager.GetString("R40101", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R40102() As String
            Get
                Return ResourceManager.GetString("R40102", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R40700() As String
            Get
                Return ResourceManager.GetString("R40700", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R40701() As String
            Get
                Return ResourceManager.GetString("R40701", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R40702() As String
            Get
                Return ResourceManager.GetString("R40702", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R40703() As String
            Get
                Return ResourceManager.GetString("R40703", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R40704() As String
            Get
                Return ResourceManager.GetString("R40704", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R40705() As String
            Get
                Return ResourceManager.GetString("R40705", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R40706() As String
            Get
                Return ResourceManager.GetString("R40706", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R40707() As String
            Get
                Return ResourceManager.GetString("R40707", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R40708() As String
            Get
                Return ResourceManager.GetString("R40708", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R40709() As String
            Get
                Return ResourceManager.GetString("R40709", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R40710() As String
            Get
                Return ResourceManager.GetString("R40710", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R40711() As String
            Get
                Return ResourceManager.GetString("R40711", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R40712() As String
            Get
                Return ResourceManager.GetString("R40712", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R40713() As String
            Get
                Return ResourceManager.GetString("R40713", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R40714() As String
            Get
                Return ResourceManager.GetString("R40714", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R40715() As String
            Get
                Return ResourceManager.GetString("R40715", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R40716() As String
            Get
                Return ResourceManager.GetString("R40716", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R40717() As String
            Get
                Return ResourceManager.GetString("R40717", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R40718() As String
            Get
                Return ResourceManager.GetString("R40718", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R40719() As String
            Get
                Return ResourceManager.GetString("R40719", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R41() As String
            Get
                Return ResourceManager.GetString("R41", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R41400() As String
            Get
                Return ResourceManager.GetString("R41400", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R41401() As String
            Get
                Return ResourceManager.GetString("R41401", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R41402() As String
            Get
                Return ResourceManager.GetString("R41402", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R41403() As String
            Get
                Return ResourceManager.GetString("R41403", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R41404() As String
            Get
                Return ResourceManager.GetString("R41404", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R41700() As String
            Get
                Return ResourceManager.GetString("R41700", resourceCulture)
            End Get
        End Property
    End Class
End Namespace
