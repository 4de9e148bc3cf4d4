Namespace FenvaVex
''' <summary>A new view class under a parent, as frmDgn_SelectViewClass adds one: the class dialog over the view classes.</summary>
Public Class frmDgn_ViewClass
    Inherits frmDgn_cBOClass

    ''' <summary>True when the class was saved under superId, with its id and name.</summary>
    Public Overloads Function ShowAndReturn(ByVal superId As Integer, ByRef classId As Integer, ByRef className As String) As Boolean
        Dim repo As New ESViewClassRepo
        repo.Connect(g_newConnState)
        Dim c As cBOClass = cBOClassFactory.Create(ESClassType.ViewClass)
        c.SuperId = superId
        If ShowAndReturn(c, repo) <> DialogResult.OK Then Return False
        classId = c.ClassId
        className = c.ClassName
        Return True
    End Function
End Class
End Namespace
