Option Strict On
Option Explicit On

Imports System

Namespace My.Resources

    Partial Friend Class res

        Friend Shared ReadOnly Property R51503() As String
            Get
                Return ResourceManager.GetString("R51503", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R51504() As String
            Get
                Return ResourceManager.GetString("R51504", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R51505() As String
            Get
                Return ResourceManager.GetString("R51505", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R51506() As String
            Get
                Return ResourceManager.GetString("R51506", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R51507() As String
            Get
                Return ResourceManager.GetString("R51507", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R51508() As String
            Get
                Return ResourceManager.GetString("R51508", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R51509() As String
            Get
                Return ResourceManager.GetString("R51509", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R51510() As String
            Get
                Return ResourceManager.GetString("R51510", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R51511() As String
            Get
                Return ResourceManager.GetString("R51511", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R51512() As String
            Get
                Return ResourceManager.GetString("R51512", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R51513() As String
            Get
                Return ResourceManager.GetString("R51513", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R51514() As String
            Get
                Return ResourceManager.GetString("R51514", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R51515() As String
            Get
                Return ResourceManager.GetString("R51515", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R51516() As String
            Get
                Return ResourceManager.GetString("R51516", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R51517() As String
            Get
                Return ResourceManager.GetString("R51517", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R51518() As String
            Get
                Return ResourceManager.GetString("R51518", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R51519() As String
            Get
                Return ResourceManager.GetString("R51519", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R51520() As String
            Get
                Return ResourceManager.GetString("R51520", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R51521() As String
            Get
                Return ResourceManager.GetString("R51521", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R51522() As String
            Get
                Return ResourceManager.GetString("R51522", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R51523() As String
            Get
                Return ResourceManager.GetString("R51523", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R51524() As String
            Get
                Return ResourceManager.GetString("R51524", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R51525() As String
            Get
                Return ResourceManager.GetString("R51525", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R51526() As String
            Get
                Return ResourceManager.GetString("R51526", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R51527() As String
            Get
                Return ResourceManager.GetString("R51527", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R51528() As String
            Get
                Return ResourceManager.GetString("R51528", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R51529() As String
            Get
                Return ResourceManager.GetString("R51529", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R51530() As String
            Get
                Return ResourceManager.GetString("R51530", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R51531() As String
            Get
                Return ResourceManager.GetString("R51531", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R51532() As String
            Get
                Return ResourceManager.GetString("R51532", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R51533() As String
            Get
                Return ResourceManager.GetString("R51533", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R51534() As String
            Get
                Return ResourceManager.GetString("R51534", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R51535() As String
            Get
                Return ResourceManager.GetString("R51535", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R51536() As String
            Get
                Return ResourceManager.GetString("R51536", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R51537() As String
            Get
                Return ResourceManager.GetString("R51537", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R51538() As String
            Get
                Return ResourceManager.GetString("R51538", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R51539() As String
            Get
                Return ResourceManager.GetString("R51539", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R51540() As String
            Get
                Return ResourceManager.GetString("R51540", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R51541() As String
            Get
                Return ResourceManager.GetString("R51541", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R51542() As String
            Get
                Return ResourceManager.GetString("R51542", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R51543() As String
            Get
                Return ResourceManager.GetString("R51543", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R51544() As String
            Get
                Return ResourceManager.GetString("R51544", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R51545() As String
            Get
                Return ResourceManager.GetString("R51545", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R51546() As String
            Get
                Return ResourceManager.GetString("R51546", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R51547() As String
            Get
                Return ResourceManager.GetString("R51547", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R51548() As String
            Get
                Return ResourceManager.GetString("R51548", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R51600() As String
            Get
                Return ResourceManager.GetString("R51600", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R51602() As String
            Get
                Return ResourceManager.GetString("R51602", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R51603() As String
            Get
                Return ResourceManager.GetString("R51603", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R51604() As String
            Get
                Return ResourceManager.GetString("R51604", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R51605() As String
            Get
                Return ResourceManager.GetString("R51605", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R51606() As String
            Get
                Return ResourceManager.GetString("R51606", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R51607() As String
            Get
                Return ResourceManager.GetString("R51607", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R51608() As String
            Get
                Return ResourceManager.GetString("R51608", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R51609() As String
            Get
                Return ResourceManager.GetString("R51609", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R51610() As String
            Get
                Return ResourceManager.GetString("R51610", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R51611() As String
            Get
                Return ResourceManager.GetString("R51611", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R51612() As String
            Get
                Return ResourceManager.GetString("R51612", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R51613() As String
            Get
                Return ResourceManager.GetString("R51613", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R51614() As String
            Get
                Return ResourceManager.GetString("R51614", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R51615() As String
            Get
                Return ResourceManager.GetString("R51615", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R51616() As String
            Get
                Return ResourceManager.GetString("R51616", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R51617() As String
            Get
                Return ResourceManager.GetString("R51617", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R51618() As String
            Get
                Return ResourceManager.GetString("R51618", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R51619() As String
            Get
                Return ResourceManager.GetString("R51619", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R51620() As String
            Get
                Return ResourceManager.GetString("R51620", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R51621() As String
            Get
                Return ResourceManager.GetString("R51621", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R51700() As String
            Get
                Return ResourceManager.GetString("R51700", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R51701() As String
            Get
                Return ResourceManager.GetString("R51701", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R51702() As String
            Get
                Return ResourceManager.GetString("R51702", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R51703() As String
            Get
                Return ResourceManager.GetString("R51703", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R51704() As String
            Get
                Return ResourceManager.GetString("R51704", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R51705() As String
            Get
                Return ResourceManager.GetString("R51705", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R51707() As String
            Get
                Return ResourceManager.GetString("R51707", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R51708() As String
            Get
                Return ResourceManager.GetString("R51708", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R51709() As String
            Get
                Return ResourceManager.GetString("R51709", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R51710() As String
            Get
                Return ResourceManager.GetString("R51710", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R51711() As String
            Get
                Return ResourceManager.GetString("R51711", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R51712() As String
            Get
                Return ResourceManager.GetString("R51712", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R51713() As String
            Get
                Return ResourceManager.GetString("R51713", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R51714() As String
            Get
                Return ResourceManager.GetString("R51714", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R51715() As String
            Get
                Return ResourceManager.GetString("R51715", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R51716() As String
            Get
                Return ResourceManager.GetString("R51716", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R51717() As String
            Get
                Return ResourceManager.GetString("R51717", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R51718() As String
            Get
                Return ResourceManager.GetString("R51718", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R51719() As String
            Get
                Return ResourceManager.GetString("R51719", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R51720() As String
            Get
                Return ResourceManager.GetString("R51720", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R51721() As String
            Get
                Return ResourceManager.GetString("R51721", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R51722() As String
            Get
                Return ResourceManager.GetString("R51722", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R51723() As String
            Get
                Return ResourceManager.GetString("R51723", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R51724() As String
            Get
                Return ResourceManager.GetString("R51724", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R51725() As String
            Get
                Return ResourceManager.GetString("R51725", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R51726() As String
            Get
                Return ResourceManager.GetString("R51726", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R51727() As String
            Get
                Return ResourceManager.GetString("R51727", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R51728() As String
            Get
                Return ResourceManager.GetString("R51728", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R51729() As String
            Get
                Return ResourceManager.GetString("R51729", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R51730() As String
            Get
                Return ResourceManager.GetString("R51730", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R51731() As String
            Get
                Return ResourceManager.GetString("R51731", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R51732() As String
            Get
                Return ResourceManager.GetString("R51732", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R51733() As String
            Get
                Return ResourceManager.GetString("R51733", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R51734() As String
            Get
                Return ResourceManager.GetString("R51734", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R51735() As String
            Get
                Return ResourceManager.GetString("R51735", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R51736() As String
            Get
                Return ResourceManager.GetString("R51736", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R51737() As String
            Get
                Return ResourceManager.GetString("R51737", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R51738() As String
            Get
                Return ResourceManager.GetString("R51738", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R51739() As String
            Get
                Return ResourceManager.GetString("R51739", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R51740() As String
            Get
                Return ResourceManager.GetString("R51740", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R51741() As String
            Get
                Return ResourceManager.GetString("R51741", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R51742() As String
            Get
                Return ResourceManager.GetString("R51742", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R51743() As String
            Get
                Return ResourceManager.GetString("R51743", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R51744() As String
            Get
                Return ResourceManager.GetString("R51744", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R51745() As String
            Get
                Return ResourceManager.GetString("R51745", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R51746() As String
            Get
                Return ResourceManager.GetString("R51746", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R51747() As String
            Get
                Return ResourceManager.GetString("R51747", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R51748() As String
            Get
                Return ResourceManager.GetString("R51748", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R51749() As String
            Get
                Return ResourceManager.GetString("R51749", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R51750() As String
            Get
                Return ResourceManager.GetString("R51750", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R51751() As String
            Get
                Return ResourceManager.GetString("R51751", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R51752() As String
            Get
                Return ResourceManager.GetString("R51752", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R51753() As String
            Get
                Return ResourceManager.GetString("R51753", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R51754() As String
            Get
                Return ResourceManager.GetString("R51754", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R51755() As String
            Get
                Return ResourceManager.GetString("R51755", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R51756() As String
            Get
                Return ResourceManager.GetString("R51756", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R51757() As String
            Get
                Return ResourceManager.GetString("R51757", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R51758() As String
            Get
                Return ResourceManager.GetString("R51758", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R51759() As String
            Get
                Return ResourceManager.GetString("R51759", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R51760() As String
            Get
                Return ResourceManager.GetString("R51760", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R51761() As String
            Get
                Return ResourceManager.GetString("R51761", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R51762() As String
            Get
                Return ResourceManager.GetString("R51762", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R51763() As String
            Get
                Return ResourceManager.GetString("R51763", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R51764() As String
            Get
                Return ResourceManager.GetString("R51764", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R51765() As String
            Get
                Return ResourceManager.GetString("R51765", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R51766() As String
            Get
                Return ResourceManager.GetString("R51766", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R51767() As String
            Get
                Return ResourceManager.GetString("R51767", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R51768() As String
            Get
                Return ResourceManager.GetString("R51768", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R51769() As String
            Get
                Return ResourceManager.GetString("R51769", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R51770() As String
            Get
                Return ResourceManager.GetString("R51770", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R51771() As String
            Get
                Return ResourceManager.GetString("R51771", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R51772() As String
            Get
                Return ResourceManager.GetString("R51772", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R51773() As String
            Get
                Return ResourceManager.GetString("R51773", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R51774() As String
            Get
                Return ResourceManager.GetString("R51774", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R51775() As String
            Get
                Return ResourceManager.GetString("R51775", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R51776() As String
            Get
                Return ResourceManager.GetString("R51776", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R51777() As String
            Get
                Return ResourceManager.GetString("R51777", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R51778() As String
            Get
                Return ResourceManager.GetString("R51778", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R51779() As String
            Get
                Return ResourceManager.GetString("R51779", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R51780() As String
            Get
                Return ResourceManager.GetString("R51780", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R51781() As String
            Get
                Return ResourceManager.GetString("R51781", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R51782() As String
            Get
                Return ResourceManager.GetString("R51782", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R51783() As String
            Get
                Return ResourceManager.GetString("R51783", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R51784() As String
            Get
                Return ResourceManager.GetString("R51784", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R51785() As String
            Get
                Return ResourceManager.GetString("R51785", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R51786() As String
            Get
                Return ResourceManager.GetString("R51786", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R51787() As String
            Get
                Return ResourceManager.GetString("R51787", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R51788() As String
            Get
                Return ResourceManager.GetString("R51788", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R51789() As String
            Get
                Return ResourceManager.GetString("R51789", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R51790() As String
            Get
                Return ResourceManager.GetString("R51790", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R51791() As String
            Get
                Return ResourceManager.GetString("R51791", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R51792() As String
            Get
                Return ResourceManager.GetString("R51792", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R51793() As String
            Get
                Return ResourceManager.GetString("R51793", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R51794() As String
            Get
                Return ResourceManager.GetString("R51794", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R51795() As String
            Get
                Return ResourceManager.GetString("R51795", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R51796() As String
            Get
                Return ResourceManager.GetString("R51796", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R51797() As String
            Get
                Return ResourceManager.GetString("R51797", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R51798() As String
            Get
                Return ResourceManager.GetString("R51798", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R51800() As String
            Get
                Return ResourceManager.GetString("R51800", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R51801() As String
            Get
                Return ResourceManager.GetString("R51801", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R51802() As String
            Get
                Return ResourceManager.GetString("R51802", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R51803() As String
            Get
                Return ResourceManager.GetString("R51803", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R51804() As String
            Get
                Return ResourceManager.GetString("R51804", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R51805() As String
            Get
                Return ResourceManager.GetString("R51805", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R51806() As String
            Get
                Return ResourceManager.GetString("R51806", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R51807() As String
            Get
                Return ResourceManager.GetString("R51807", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R51808() As String
            Get
                Return ResourceManager.GetString("R51808", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R51809() As String
            Get
                Return ResourceManager.GetString("R51809", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R51810() As String
            Get
                Return ResourceManager.GetString("R51810", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R51811() As String
            Get
                Return ResourceManager.GetString("R51811", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R51812() As String
            Get
                Return ResourceManager.GetString("R51812", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R51813() As String
            Get
                Return ResourceManager.GetString("R51813", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R51814() As String
            Get
                Return ResourceManager.GetString("R51814", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R51815() As String
            Get
                Return ResourceManager.GetString("R51815", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R51816() As String
            Get
                Return ResourceManager.GetString("R51816", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R51817() As String
            Get
                Return ResourceManager.GetString("R51817", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R51818() As String
            Get
                Return ResourceManager.GetString("R51818", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R51819() As String
            Get
                Return ResourceManager.GetString("R51819", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R51820() As String
            Get
                Return ResourceManager.GetString("R51820", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R51821() As String
            Get
                Return ResourceManager.GetString("R51821", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R51822() As String
            Get
                Return ResourceManager.GetString("R51822", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R51823() As String
            Get
                Return ResourceManager.GetString("R51823", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R51824() As String
            Get
                Return ResourceManager.GetString("R51824", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R51825() As String
            Get
                Return ResourceManager.GetString("R51825", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R51826() As String
            Get
                Return ResourceManager.GetString("R51826", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R51827() As String
            Get
                Return ResourceManager.GetString("R51827", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R51828() As String
            Get
                Return ResourceManager.GetString("R51828", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R51829() As String
            Get
                Return ResourceManager.GetString("R51829", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R51830() As String
            Get
                Return ResourceManager.GetString("R51830", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R51831() As String
            Get
                Return ResourceManager.GetString("R51831", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R51832() As String
            Get
                Return ResourceManager.GetString("R51832", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R51833() As String
            Get
                Return ResourceManager.GetString("R51833", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R51834() As String
            Get
                Return ResourceManager.GetString("R51834", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R51835() As String
            Get
                Return ResourceManager.GetString("R51835", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R51836() As String
            Get
                Return ResourceManager.GetString("R51836", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R51837() As String
            Get
                Return ResourceManager.GetString("R51837", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R51838() As String
            Get
                Return ResourceManager.GetString("R51838", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R51839() As String
            Get
                Return ResourceManager.GetString("R51839", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R51840() As String
            Get
                Return ResourceManager.GetString("R51840", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R51841() As String
            Get
                Return ResourceManager.GetString("R51841", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R51842() As String
            Get
                Return ResourceManager.GetString("R51842", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R51843() As String
            Get
                Return ResourceManager.GetString("R51843", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R51844() As String
            Get
                Return ResourceManager.GetString("R51844", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R51899() As String
            Get
                Return ResourceManager.GetString("R51899", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R51900() As String
            Get
                Return ResourceManager.GetString("R51900", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R51902() As String
            Get
                Return ResourceManager.GetString("R51902", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R51903() As String
            Get
                Return ResourceManager.GetString("R51903", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R51904() As String
            Get
                Return ResourceManager.GetString("R51904", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R51905() As String
            Get
                Return ResourceManager.GetString("R51905", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R51906() As String
            Get
                Return ResourceManager.GetString("R51906", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R51907() As String
            Get
                Return ResourceManager.GetString("R51907", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R51908() As String
            Get
                Return ResourceManager.GetString("R51908", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R51909() As String
            Get
                Return ResourceManager.GetString("R51909", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R51910() As String
            Get
                Return ResourceManager.GetString("R51910", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R51911() As String
            Get
                Return ResourceManager.GetString("R51911", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R52() As String
            Get
                Return ResourceManager.GetString("R52", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R52000() As String
            Get
                Return ResourceManager.GetString("R52000", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R52002() As String
            Get
                Return ResourceManager.GetString("R52002", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R52003() As String
            Get
                Return ResourceManager.GetString("R52003", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R52004() As String
            Get
                Return ResourceManager.GetString("R52004", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R52005() As String
            Get
                Return ResourceManager.GetString("R52005", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R52006() As String
            Get
                Return ResourceManager.GetString("R52006", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R52007() As String
            Get
                Return ResourceManager.GetString("R52007", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R52008() As String
            Get
                Return ResourceManager.GetString("R52008", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R52009() As String
            Get
                Return ResourceManager.GetString("R52009", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R52010() As String
            Get
                Return ResourceManager.GetString("R52010", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R52011() As String
            Get
                Return ResourceManager.GetString("R52011", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R52012() As String
            Get
                Return ResourceManager.GetString("R52012", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R52013() As String
            Get
                Return ResourceManager.GetString("R52013", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R52101() As String
            Get
                Return ResourceManager.GetString("R52101", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R52102() As String
            Get
                Return ResourceManager.GetString("R52102", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R52103() As String
            Get
                Return ResourceManager.GetString("R52103", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R52104() As String
            Get
                Return ResourceManager.GetString("R52104", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R52105() As String
            Get
                Return ResourceManager.GetString("R52105", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R52201() As String
            Get
                Return ResourceManager.GetString("R52201", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R52202() As String
            Get
                Return ResourceManager.GetString("R52202", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R52203() As String
            Get
                Return ResourceManager.GetString("R52203", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R52204() As String
            Get
                Return ResourceManager.GetString("R52204", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R52205() As String
            Get
                Return ResourceManager.GetString("R52205", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R52206() As String
            Get
                Return ResourceManager.GetString("R52206", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R52207() As String
            Get
                Return ResourceManager.GetString("R52207", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R52208() As String
            Get
                Return ResourceManager.GetString("R52208", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R52209() As String
            Get
                Return ResourceManager.GetString("R52209", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R52210() As String
            Get
                Return ResourceManager.GetString("R52210", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R52211() As String
            Get
                Return ResourceManager.GetString("R52211", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R52212() As String
            Get
                Return ResourceManager.GetString("R52212", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R52213() As String
            Get
                Return ResourceManager.GetString("R52213", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R52214() As String
            Get
                Return ResourceManager.GetString("R52214", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R52215() As String
            Get
                Return ResourceManager.GetString("R52215", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R52216() As String
            Get
                Return ResourceManager.GetString("R52216", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R52217() As String
            Get
                Return ResourceManager.GetString("R52217", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R52218() As String
            Get
                Return ResourceManager.GetString("R52218", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R52219() As String
            Get
                Return ResourceManager.GetString("R52219", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R52220() As String
            Get
                Return ResourceManager.GetString("R52220", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R52221() As String
            Get
                Return ResourceManager.GetString("R52221", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R52222() As String
            Get
                Return ResourceManager.GetString("R52222", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R52223() As String
            Get
                Return ResourceManager.GetString("R52223", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R52224() As String
            Get
                Return ResourceManager.GetString("R52224", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R52225() As String
            Get
                Return ResourceManager.GetString("R52225", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R52226() As String
            Get
                Return ResourceManager.GetString("R52226", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R52227() As String
            Get
                Return ResourceManager.GetString("R52227", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R52228() As String
            Get
                Return ResourceManager.GetString("R52228", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R52229() As String
            Get
                Return ResourceManager.GetString("R52229", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R52230() As String
            Get
                Return ResourceManager.GetString("R52230", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R52231() As String
            Get
                Return ResourceManager.GetString("R52231", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R52301() As String
            Get
                Return ResourceManager.GetString("R52301", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R52302() As String
            Get
                Return ResourceManager.GetString("R52302", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R52303() As String
            Get
                Return ResourceManager.GetString("R52303", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R52304() As String
            Get
                Return ResourceManager.GetString("R52304", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R52305() As String
            Get
                Return ResourceManager.GetString("R52305", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R52306() As String
            Get
                Return ResourceManager.GetString("R52306", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R52307() As String
            Get
                Return ResourceManager.GetString("R52307", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R52308() As String
            Get
                Return ResourceManager.GetString("R52308", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R52309() As String
            Get
                Return ResourceManager.GetString("R52309", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R52310() As String
            Get
                Return ResourceManager.GetString("R52310", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R52311() As String
            Get
                Return ResourceManager.GetString("R52311", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R52312() As String
            Get
                Return ResourceManager.GetString("R52312", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R52313() As String
            Get
                Return ResourceManager.GetString("R52313", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R52314() As String
            Get
                Return ResourceManager.GetString("R52314", resourceCulture)
            End Get
        End Property
    End Class
End Namespace
