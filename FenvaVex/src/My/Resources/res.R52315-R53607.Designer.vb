Option Strict On
Option Explicit On


Namespace My.Resources
    
    '''<summary>
    '''  A strongly-typed resource class, for looking up localized strings, etc.
    '''</summary>
    Partial Friend Class res
        
        Friend Shared ReadOnly Property R52315() As String
            Get
                Return ResourceManager.GetString("R52315", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property R52316() As String
            Get
                Return ResourceManager.GetString("R52316", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property R52317() As String
            Get
                Return ResourceManager.GetString("R52317", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property R52318() As String
            Get
                Return ResourceManager.GetString("R52318", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property R52319() As String
            Get
                Return ResourceManager.GetString("R52319", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property R52320() As String
            Get
                Return ResourceManager.GetString("R52320", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property R52321() As String
            Get
                Return ResourceManager.GetString("R52321", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property R52322() As String
            Get
                Return ResourceManager.GetString("R52322", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property R52323() As String
            Get
                Return ResourceManager.GetString("R52323", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property R52324() As String
            Get
                Return ResourceManager.GetString("R52324", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property R52325() As String
            Get
                Return ResourceManager.GetString("R52325", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property R52400() As String
            Get
                Return ResourceManager.GetString("R52400", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property R52401() As String
            Get
                Return ResourceManager.GetString("R52401", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property R52402() As String
            Get
                Return ResourceManager.GetString("R52402", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property R52403() As String
            Get
                Return ResourceManager.GetString("R52403", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property R52404() As String
            Get
                Return ResourceManager.GetString("R52404", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property R52405() As String
            Get
                Return ResourceManager.GetString("R52405", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property R52406() As String
            Get
                Return ResourceManager.GetString("R52406", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property R52407() As String
            Get
                Return ResourceManager.GetString("R52407", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property R52408() As String
            Get
                Return ResourceManager.GetString("R52408", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property R52409() As String
            Get
                Return ResourceManager.GetString("R52409", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property R52410() As String
            Get
                Return ResourceManager.GetString("R52410", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property R52411() As String
            Get
                Return ResourceManager.GetString("R52411", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property R52412() As String
            Get
                Return ResourceManager.GetString("R52412", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property R52413() As String
            Get
                Return ResourceManager.GetString("R52413", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property R52414() As String
            Get
                Return ResourceManager.GetString("R52414", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property R52415() As String
            Get
                Return ResourceManager.GetString("R52415", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property R52416() As String
            Get
                Return ResourceManager.GetString("R52416", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property R52417() As String
            Get
                Return ResourceManager.GetString("R52417", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property R52418() As String
            Get
                Return ResourceManager.GetString("R52418", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property R52419() As String
            Get
                Return ResourceManager.GetString("R52419", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property R52420() As String
            Get
                Return ResourceManager.GetString("R52420", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property R52421() As String
            Get
                Return ResourceManager.GetString("R52421", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property R52422() As String
            Get
                Return ResourceManager.GetString("R52422", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property R52423() As String
            Get
                Return ResourceManager.GetString("R52423", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property R52424() As String
            Get
                Return ResourceManager.GetString("R52424", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property R52425() As String
            Get
                Return ResourceManager.GetString("R52425", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property R52426() As String
            Get
                Return ResourceManager.GetString("R52426", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property R52427() As String
            Get
                Return ResourceManager.GetString("R52427", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property R52428() As String
            Get
                Return ResourceManager.GetString("R52428", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property R52429() As String
            Get
                Return ResourceManager.GetString("R52429", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property R52430() As String
            Get
                Return ResourceManager.GetString("R52430", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property R52431() As String
            Get
                Return ResourceManager.GetString("R52431", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property R52432() As String
            Get
                Return ResourceManager.GetString("R52432", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property R52433() As String
            Get
                Return ResourceManager.GetString("R52433", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property R52434() As String
            Get
                Return ResourceManager.GetString("R52434", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property R52435() As String
            Get
                Return ResourceManager.GetString("R52435", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property R52436() As String
            Get
                Return ResourceManager.GetString("R52436", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property R52437() As String
            Get
                Return ResourceManager.GetString("R52437", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property R52438() As String
            Get
                Return ResourceManager.GetString("R52438", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property R52439() As String
            Get
                Return ResourceManager.GetString("R52439", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property R52440() As String
            Get
                Return ResourceManager.GetString("R52440", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property R52441() As String
            Get
                Return ResourceManager.GetString("R52441", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property R52442() As String
            Get
                Return ResourceManager.GetString("R52442", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property R52443() As String
            Get
                Return ResourceManager.GetString("R52443", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property R52444() As String
            Get
                Return ResourceManager.GetString("R52444", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property R52445() As String
            Get
                Return ResourceManager.GetString("R52445", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property R52446() As String
            Get
                Return ResourceManager.GetString("R52446", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property R52447() As String
            Get
                Return ResourceManager.GetString("R52447", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property R52448() As String
            Get
                Return ResourceManager.GetString("R52448", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property R52449() As String
            Get
                Return ResourceManager.GetString("R52449", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property R52450() As String
            Get
                Return ResourceManager.GetString("R52450", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property R52451() As String
            Get
                Return ResourceManager.GetString("R52451", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property R52452() As String
            Get
                Return ResourceManager.GetString("R52452", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property R52453() As String
            Get
                Return ResourceManager.GetString("R52453", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property R52454() As String
            Get
                Return ResourceManager.GetString("R52454", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property R52455() As String
            Get
                Return ResourceManager.GetString("R52455", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property R52456() As String
            Get
                Return ResourceManager.GetString("R52456", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property R52457() As String
            Get
                Return ResourceManager.GetString("R52457", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property R52458() As String
            Get
                Return ResourceManager.GetString("R52458", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property R52459() As String
            Get
                Return ResourceManager.GetString("R52459", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property R52460() As String
            Get
                Return ResourceManager.GetString("R52460", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property R52461() As String
            Get
                Return ResourceManager.GetString("R52461", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property R52462() As String
            Get
                Return ResourceManager.GetString("R52462", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property R52463() As String
            Get
                Return ResourceManager.GetString("R52463", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property R52464() As String
            Get
                Return ResourceManager.GetString("R52464", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property R52465() As String
            Get
                Return ResourceManager.GetString("R52465", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property R52466() As String
            Get
                Return ResourceManager.GetString("R52466", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property R52467() As String
            Get
                Return ResourceManager.GetString("R52467", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property R52468() As String
            Get
                Return ResourceManager.GetString("R52468", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property R52469() As String
            Get
                Return ResourceManager.GetString("R52469", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property R52470() As String
            Get
                Return ResourceManager.GetString("R52470", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property R52471() As String
            Get
                Return ResourceManager.GetString("R52471", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property R52472() As String
            Get
                Return ResourceManager.GetString("R52472", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property R52473() As String
            Get
                Return ResourceManager.GetString("R52473", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property R52500() As String
            Get
                Return ResourceManager.GetString("R52500", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property R52501() As String
            Get
                Return ResourceManager.GetString("R52501", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property R52502() As String
            Get
                Return ResourceManager.GetString("R52502", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property R52503() As String
            Get
                Return ResourceManager.GetString("R52503", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property R52504() As String
            Get
                Return ResourceManager.GetString("R52504", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property R52505() As String
            Get
                Return ResourceManager.GetString("R52505", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property R52506() As String
            Get
                Return ResourceManager.GetString("R52506", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property R52507() As String
            Get
                Return ResourceManager.GetString("R52507", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property R52508() As String
            Get
                Return ResourceManager.GetString("R52508", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property R52509() As String
            Get
                Return ResourceManager.GetString("R52509", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property R52510() As String
            Get
                Return ResourceManager.GetString("R52510", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property R52511() As String
            Get
                Return ResourceManager.GetString("R52511", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property R52512() As String
            Get
                Return ResourceManager.GetString("R52512", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property R52513() As String
            Get
                Return ResourceManager.GetString("R52513", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property R52514() As String
            Get
                Return ResourceManager.GetString("R52514", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property R52515() As String
            Get
                Return ResourceManager.GetString("R52515", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property R52516() As String
            Get
                Return ResourceManager.GetString("R52516", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property R52517() As String
            Get
                Return ResourceManager.GetString("R52517", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property R52518() As String
            Get
                Return ResourceManager.GetString("R52518", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property R52519() As String
            Get
                Return ResourceManager.GetString("R52519", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property R52520() As String
            Get
                Return ResourceManager.GetString("R52520", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property R52900() As String
            Get
                Return ResourceManager.GetString("R52900", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property R52901() As String
            Get
                Return ResourceManager.GetString("R52901", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property R52902() As String
            Get
                Return ResourceManager.GetString("R52902", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property R52903() As String
            Get
                Return ResourceManager.GetString("R52903", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property R52904() As String
            Get
                Return ResourceManager.GetString("R52904", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property R52905() As String
            Get
                Return ResourceManager.GetString("R52905", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property R52906() As String
            Get
                Return ResourceManager.GetString("R52906", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property R52907() As String
            Get
                Return ResourceManager.GetString("R52907", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property R52908() As String
            Get
                Return ResourceManager.GetString("R52908", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property R52909() As String
            Get
                Return ResourceManager.GetString("R52909", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property R52910() As String
            Get
                Return ResourceManager.GetString("R52910", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property R52911() As String
            Get
                Return ResourceManager.GetString("R52911", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property R52912() As String
            Get
                Return ResourceManager.GetString("R52912", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property R52913() As String
            Get
                Return ResourceManager.GetString("R52913", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property R52914() As String
            Get
                Return ResourceManager.GetString("R52914", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property R52915() As String
            Get
                Return ResourceManager.GetString("R52915", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property R52916() As String
            Get
                Return ResourceManager.GetString("R52916", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property R52917() As String
            Get
                Return ResourceManager.GetString("R52917", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property R52918() As String
            Get
                Return ResourceManager.GetString("R52918", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property R52919() As String
            Get
                Return ResourceManager.GetString("R52919", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property R52920() As String
            Get
                Return ResourceManager.GetString("R52920", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property R52921() As String
            Get
                Return ResourceManager.GetString("R52921", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property R52922() As String
            Get
                Return ResourceManager.GetString("R52922", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property R52923() As String
            Get
                Return ResourceManager.GetString("R52923", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property R52924() As String
            Get
                Return ResourceManager.GetString("R52924", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property R52925() As String
            Get
                Return ResourceManager.GetString("R52925", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property R52926() As String
            Get
                Return ResourceManager.GetString("R52926", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property R52927() As String
            Get
                Return ResourceManager.GetString("R52927", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property R52928() As String
            Get
                Return ResourceManager.GetString("R52928", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property R52929() As String
            Get
                Return ResourceManager.GetString("R52929", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property R52930() As String
            Get
                Return ResourceManager.GetString("R52930", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property R52931() As String
            Get
                Return ResourceManager.GetString("R52931", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property R52932() As String
            Get
                Return ResourceManager.GetString("R52932", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property R52933() As String
            Get
                Return ResourceManager.GetString("R52933", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property R52934() As String
            Get
                Return ResourceManager.GetString("R52934", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property R52935() As String
            Get
                Return ResourceManager.GetString("R52935", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property R52936() As String
            Get
                Return ResourceManager.GetString("R52936", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property R52937() As String
            Get
                Return ResourceManager.GetString("R52937", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property R52938() As String
            Get
                Return ResourceManager.GetString("R52938", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property R52939() As String
            Get
                Return ResourceManager.GetString("R52939", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property R52940() As String
            Get
                Return ResourceManager.GetString("R52940", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property R52941() As String
            Get
                Return ResourceManager.GetString("R52941", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property R52942() As String
            Get
                Return ResourceManager.GetString("R52942", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property R52943() As String
            Get
                Return ResourceManager.GetString("R52943", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property R52944() As String
            Get
                Return ResourceManager.GetString("R52944", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property R52945() As String
            Get
                Return ResourceManager.GetString("R52945", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property R52946() As String
            Get
                Return ResourceManager.GetString("R52946", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property R52947() As String
            Get
                Return ResourceManager.GetString("R52947", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property R52948() As String
            Get
                Return ResourceManager.GetString("R52948", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property R52949() As String
            Get
                Return ResourceManager.GetString("R52949", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property R52950() As String
            Get
                Return ResourceManager.GetString("R52950", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property R52951() As String
            Get
                Return ResourceManager.GetString("R52951", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property R52952() As String
            Get
                Return ResourceManager.GetString("R52952", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property R52953() As String
            Get
                Return ResourceManager.GetString("R52953", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property R52954() As String
            Get
                Return ResourceManager.GetString("R52954", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property R52955() As String
            Get
                Return ResourceManager.GetString("R52955", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property R52956() As String
            Get
                Return ResourceManager.GetString("R52956", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property R52957() As String
            Get
                Return ResourceManager.GetString("R52957", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property R52958() As String
            Get
                Return ResourceManager.GetString("R52958", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property R52959() As String
            Get
                Return ResourceManager.GetString("R52959", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property R52960() As String
            Get
                Return ResourceManager.GetString("R52960", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property R52961() As String
            Get
                Return ResourceManager.GetString("R52961", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property R52962() As String
            Get
                Return ResourceManager.GetString("R52962", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property R52963() As String
            Get
                Return ResourceManager.GetString("R52963", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property R52964() As String
            Get
                Return ResourceManager.GetString("R52964", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property R52965() As String
            Get
                Return ResourceManager.GetString("R52965", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property R52966() As String
            Get
                Return ResourceManager.GetString("R52966", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property R52967() As String
            Get
                Return ResourceManager.GetString("R52967", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property R52968() As String
            Get
                Return ResourceManager.GetString("R52968", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property R52969() As String
            Get
                Return ResourceManager.GetString("R52969", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property R52970() As String
            Get
                Return ResourceManager.GetString("R52970", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property R52971() As String
            Get
                Return ResourceManager.GetString("R52971", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property R52972() As String
            Get
                Return ResourceManager.GetString("R52972", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property R52973() As String
            Get
                Return ResourceManager.GetString("R52973", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property R52974() As String
            Get
                Return ResourceManager.GetString("R52974", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property R52975() As String
            Get
                Return ResourceManager.GetString("R52975", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property R52976() As String
            Get
                Return ResourceManager.GetString("R52976", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property R52977() As String
            Get
                Return ResourceManager.GetString("R52977", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property R52978() As String
            Get
                Return ResourceManager.GetString("R52978", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property R52979() As String
            Get
                Return ResourceManager.GetString("R52979", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property R52980() As String
            Get
                Return ResourceManager.GetString("R52980", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property R52981() As String
            Get
                Return ResourceManager.GetString("R52981", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property R52982() As String
            Get
                Return ResourceManager.GetString("R52982", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property R52983() As String
            Get
                Return ResourceManager.GetString("R52983", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property R52984() As String
            Get
                Return ResourceManager.GetString("R52984", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property R52985() As String
            Get
                Return ResourceManager.GetString("R52985", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property R52986() As String
            Get
                Return ResourceManager.GetString("R52986", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property R52987() As String
            Get
                Return ResourceManager.GetString("R52987", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property R52988() As String
            Get
                Return ResourceManager.GetString("R52988", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property R52989() As String
            Get
                Return ResourceManager.GetString("R52989", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property R52990() As String
            Get
                Return ResourceManager.GetString("R52990", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property R52991() As String
            Get
                Return ResourceManager.GetString("R52991", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property R52992() As String
            Get
                Return ResourceManager.GetString("R52992", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property R52993() As String
            Get
                Return ResourceManager.GetString("R52993", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property R52994() As String
            Get
                Return ResourceManager.GetString("R52994", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property R52995() As String
            Get
                Return ResourceManager.GetString("R52995", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property R52996() As String
            Get
                Return ResourceManager.GetString("R52996", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property R52997() As String
            Get
                Return ResourceManager.GetString("R52997", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property R52998() As String
            Get
                Return ResourceManager.GetString("R52998", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property R52999() As String
            Get
                Return ResourceManager.GetString("R52999", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property R53() As String
            Get
                Return ResourceManager.GetString("R53", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property R53000() As String
            Get
                Return ResourceManager.GetString("R53000", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property R53001() As String
            Get
                Return ResourceManager.GetString("R53001", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property R53002() As String
            Get
                Return ResourceManager.GetString("R53002", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property R53003() As String
            Get
                Return ResourceManager.GetString("R53003", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property R53004() As String
            Get
                Return ResourceManager.GetString("R53004", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property R53005() As String
            Get
                Return ResourceManager.GetString("R53005", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property R53006() As String
            Get
                Return ResourceManager.GetString("R53006", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property R53007() As String
            Get
                Return ResourceManager.GetString("R53007", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property R53008() As String
            Get
                Return ResourceManager.GetString("R53008", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property R53009() As String
            Get
                Return ResourceManager.GetString("R53009", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property R53010() As String
            Get
                Return ResourceManager.GetString("R53010", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property R53011() As String
            Get
                Return ResourceManager.GetString("R53011", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property R53012() As String
            Get
                Return ResourceManager.GetString("R53012", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property R53013() As String
            Get
                Return ResourceManager.GetString("R53013", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property R53014() As String
            Get
                Return ResourceManager.GetString("R53014", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property R53015() As String
            Get
                Return ResourceManager.GetString("R53015", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property R53016() As String
            Get
                Return ResourceManager.GetString("R53016", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property R53017() As String
            Get
                Return ResourceManager.GetString("R53017", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property R53500() As String
            Get
                Return ResourceManager.GetString("R53500", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property R53501() As String
            Get
                Return ResourceManager.GetString("R53501", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property R53502() As String
            Get
                Return ResourceManager.GetString("R53502", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property R53503() As String
            Get
                Return ResourceManager.GetString("R53503", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property R53504() As String
            Get
                Return ResourceManager.GetString("R53504", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property R53505() As String
            Get
                Return ResourceManager.GetString("R53505", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property R53506() As String
            Get
                Return ResourceManager.GetString("R53506", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property R53507() As String
            Get
                Return ResourceManager.GetString("R53507", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property R53508() As String
            Get
                Return ResourceManager.GetString("R53508", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property R53509() As String
            Get
                Return ResourceManager.GetString("R53509", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property R53510() As String
            Get
                Return ResourceManager.GetString("R53510", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property R53511() As String
            Get
                Return ResourceManager.GetString("R53511", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property R53512() As String
            Get
                Return ResourceManager.GetString("R53512", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property R53513() As String
            Get
                Return ResourceManager.GetString("R53513", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property R53514() As String
            Get
                Return ResourceManager.GetString("R53514", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property R53515() As String
            Get
                Return ResourceManager.GetString("R53515", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property R53516() As String
            Get
                Return ResourceManager.GetString("R53516", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property R53517() As String
            Get
                Return ResourceManager.GetString("R53517", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property R53518() As String
            Get
                Return ResourceManager.GetString("R53518", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property R53519() As String
            Get
                Return ResourceManager.GetString("R53519", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property R53520() As String
            Get
                Return ResourceManager.GetString("R53520", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property R53521() As String
            Get
                Return ResourceManager.GetString("R53521", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property R53522() As String
            Get
                Return ResourceManager.GetString("R53522", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property R53523() As String
            Get
                Return ResourceManager.GetString("R53523", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property R53524() As String
            Get
                Return ResourceManager.GetString("R53524", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property R53525() As String
            Get
                Return ResourceManager.GetString("R53525", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property R53526() As String
            Get
                Return ResourceManager.GetString("R53526", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property R53527() As String
            Get
                Return ResourceManager.GetString("R53527", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property R53528() As String
            Get
                Return ResourceManager.GetString("R53528", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property R53529() As String
            Get
                Return ResourceManager.GetString("R53529", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property R53530() As String
            Get
                Return ResourceManager.GetString("R53530", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property R53531() As String
            Get
                Return ResourceManager.GetString("R53531", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property R53532() As String
            Get
                Return ResourceManager.GetString("R53532", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property R53533() As String
            Get
                Return ResourceManager.GetString("R53533", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property R53534() As String
            Get
                Return ResourceManager.GetString("R53534", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property R53535() As String
            Get
                Return ResourceManager.GetString("R53535", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property R53536() As String
            Get
                Return ResourceManager.GetString("R53536", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property R53537() As String
            Get
                Return ResourceManager.GetString("R53537", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property R53538() As String
            Get
                Return ResourceManager.GetString("R53538", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property R53539() As String
            Get
                Return ResourceManager.GetString("R53539", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property R53540() As String
            Get
                Return ResourceManager.GetString("R53540", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property R53541() As String
            Get
                Return ResourceManager.GetString("R53541", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property R53542() As String
            Get
                Return ResourceManager.GetString("R53542", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property R53543() As String
            Get
                Return ResourceManager.GetString("R53543", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property R53544() As String
            Get
                Return ResourceManager.GetString("R53544", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property R53545() As String
            Get
                Return ResourceManager.GetString("R53545", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property R53546() As String
            Get
                Return ResourceManager.GetString("R53546", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property R53547() As String
            Get
                Return ResourceManager.GetString("R53547", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property R53548() As String
            Get
                Return ResourceManager.GetString("R53548", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property R53549() As String
            Get
                Return ResourceManager.GetString("R53549", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property R53550() As String
            Get
                Return ResourceManager.GetString("R53550", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property R53551() As String
            Get
                Return ResourceManager.GetString("R53551", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property R53552() As String
            Get
                Return ResourceManager.GetString("R53552", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property R53600() As String
            Get
                Return ResourceManager.GetString("R53600", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property R53601() As String
            Get
                Return ResourceManager.GetString("R53601", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property R53602() As String
            Get
                Return ResourceManager.GetString("R53602", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property R53603() As String
            Get
                Return ResourceManager.GetString("R53603", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property R53604() As String
            Get
                Return ResourceManager.GetString("R53604", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property R53605() As String
            Get
                Return ResourceManager.GetString("R53605", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property R53606() As String
            Get
                Return ResourceManager.GetString("R53606", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property R53607() As String
            Get
                Return ResourceManager.GetString("R53607", resourceCulture)
            End Get
        End Property
    End Class
End Namespace
