Option Strict On
Option Explicit On

Imports System

Namespace My.Resources
    
    '''<summary>
    '''  A strongly-typed resource class, for looking up localized strings, etc.
    '''</summary>
    Partial Friend Class res
        
        Friend Shared ReadOnly Property R6706() As String
            Get
                Return ResourceManager.GetString("R6706", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property R6707() As String
            Get
                Return ResourceManager.GetString("R6707", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property R6708() As String
            Get
                Return ResourceManager.GetString("R6708", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property R6709() As String
            Get
                Return ResourceManager.GetString("R6709", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property R671() As String
            Get
                Return ResourceManager.GetString("R671", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property R6710() As String
            Get
                Return ResourceManager.GetString("R6710", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property R6711() As String
            Get
                Return ResourceManager.GetString("R6711", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property R6712() As String
            Get
                Return ResourceManager.GetString("R6712", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property R6713() As String
            Get
                Return ResourceManager.GetString("R6713", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property R6714() As String
            Get
                Return ResourceManager.GetString("R6714", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property R6715() As String
            Get
                Return ResourceManager.GetString("R6715", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property R6716() As String
            Get
                Return ResourceManager.GetString("R6716", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property R6717() As String
            Get
                Return ResourceManager.GetString("R6717", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property R672() As String
            Get
                Return ResourceManager.GetString("R672", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property R673() As String
            Get
                Return ResourceManager.GetString("R673", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property R674() As String
            Get
                Return ResourceManager.GetString("R674", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property R675() As String
            Get
                Return ResourceManager.GetString("R675", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property R676() As String
            Get
                Return ResourceManager.GetString("R676", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property R677() As String
            Get
                Return ResourceManager.GetString("R677", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property R678() As String
            Get
                Return ResourceManager.GetString("R678", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property R679() As String
            Get
                Return ResourceManager.GetString("R679", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property R68() As String
            Get
                Return ResourceManager.GetString("R68", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property R680() As String
            Get
                Return ResourceManager.GetString("R680", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property R681() As String
            Get
                Return ResourceManager.GetString("R681", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property R682() As String
            Get
                Return ResourceManager.GetString("R682", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property R683() As String
            Get
                Return ResourceManager.GetString("R683", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property R684() As String
            Get
                Return ResourceManager.GetString("R684", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property R685() As String
            Get
                Return ResourceManager.GetString("R685", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property R686() As String
            Get
                Return ResourceManager.GetString("R686", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property R687() As String
            Get
                Return ResourceManager.GetString("R687", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property R688() As String
            Get
                Return ResourceManager.GetString("R688", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property R689() As String
            Get
                Return ResourceManager.GetString("R689", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property R69() As String
            Get
                Return ResourceManager.GetString("R69", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property R690() As String
            Get
                Return ResourceManager.GetString("R690", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property R691() As String
            Get
                Return ResourceManager.GetString("R691", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property R692() As String
            Get
                Return ResourceManager.GetString("R692", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property R693() As String
            Get
                Return ResourceManager.GetString("R693", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property R694() As String
            Get
                Return ResourceManager.GetString("R694", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property R695() As String
            Get
                Return ResourceManager.GetString("R695", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property R69501() As String
            Get
                Return ResourceManager.GetString("R69501", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property R69502() As String
            Get
                Return ResourceManager.GetString("R69502", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property R69503() As String
            Get
                Return ResourceManager.GetString("R69503", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property R696() As String
            Get
                Return ResourceManager.GetString("R696", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property R697() As String
            Get
                Return ResourceManager.GetString("R697", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property R7() As String
            Get
                Return ResourceManager.GetString("R7", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property R70() As String
            Get
                Return ResourceManager.GetString("R70", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property R70000() As String
            Get
                Return ResourceManager.GetString("R70000", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property R70001() As String
            Get
                Return ResourceManager.GetString("R70001", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property R70002() As String
            Get
                Return ResourceManager.GetString("R70002", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property R70003() As String
            Get
                Return ResourceManager.GetString("R70003", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property R70004() As String
            Get
                Return ResourceManager.GetString("R70004", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property R70005() As String
            Get
                Return ResourceManager.GetString("R70005", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property R70006() As String
            Get
                Return ResourceManager.GetString("R70006", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property R70200() As String
            Get
                Return ResourceManager.GetString("R70200", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property R70201() As String
            Get
                Return ResourceManager.GetString("R70201", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property R70300() As String
            Get
                Return ResourceManager.GetString("R70300", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property R70400() As String
            Get
                Return ResourceManager.GetString("R70400", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property R70401() As String
            Get
                Return ResourceManager.GetString("R70401", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property R70402() As String
            Get
                Return ResourceManager.GetString("R70402", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property R70403() As String
            Get
                Return ResourceManager.GetString("R70403", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property R70404() As String
            Get
                Return ResourceManager.GetString("R70404", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property R70405() As String
            Get
                Return ResourceManager.GetString("R70405", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property R70406() As String
            Get
                Return ResourceManager.GetString("R70406", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property R70407() As String
            Get
                Return ResourceManager.GetString("R70407", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property R71() As String
            Get
                Return ResourceManager.GetString("R71", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property R711() As String
            Get
                Return ResourceManager.GetString("R711", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property R712() As String
            Get
                Return ResourceManager.GetString("R712", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property R713() As String
            Get
                Return ResourceManager.GetString("R713", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property R72() As String
            Get
                Return ResourceManager.GetString("R72", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property R73() As String
            Get
                Return ResourceManager.GetString("R73", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property R7300() As String
            Get
                Return ResourceManager.GetString("R7300", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property R7301() As String
            Get
                Return ResourceManager.GetString("R7301", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property R7302() As String
            Get
                Return ResourceManager.GetString("R7302", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property R7303() As String
            Get
                Return ResourceManager.GetString("R7303", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property R7304() As String
            Get
                Return ResourceManager.GetString("R7304", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property R74() As String
            Get
                Return ResourceManager.GetString("R74", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property R75() As String
            Get
                Return ResourceManager.GetString("R75", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property R8() As String
            Get
                Return ResourceManager.GetString("R8", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property R8302() As String
            Get
                Return ResourceManager.GetString("R8302", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property R9() As String
            Get
                Return ResourceManager.GetString("R9", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property R9105() As String
            Get
                Return ResourceManager.GetString("R9105", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property R9106() As String
            Get
                Return ResourceManager.GetString("R9106", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property R9600() As String
            Get
                Return ResourceManager.GetString("R9600", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property R9601() As String
            Get
                Return ResourceManager.GetString("R9601", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property R9602() As String
            Get
                Return ResourceManager.GetString("R9602", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property R9603() As String
            Get
                Return ResourceManager.GetString("R9603", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property R9604() As String
            Get
                Return ResourceManager.GetString("R9604", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property R9605() As String
            Get
                Return ResourceManager.GetString("R9605", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property R9606() As String
            Get
                Return ResourceManager.GetString("R9606", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property R9607() As String
            Get
                Return ResourceManager.GetString("R9607", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property R9608() As String
            Get
                Return ResourceManager.GetString("R9608", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property R9609() As String
            Get
                Return ResourceManager.GetString("R9609", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property R9610() As String
            Get
                Return ResourceManager.GetString("R9610", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property R9611() As String
            Get
                Return ResourceManager.GetString("R9611", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property R98() As String
            Get
                Return ResourceManager.GetString("R98", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property R99() As String
            Get
                Return ResourceManager.GetString("R99", resourceCulture)
            End Get
        End Property
    End Class
End Namespace
