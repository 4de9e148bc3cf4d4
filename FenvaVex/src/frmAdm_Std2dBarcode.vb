Namespace FenvaVex
''' <summary>A 2-D bar code model (data standard): what its code holds, one item a line.</summary>
Friend Class frmAdm_Std2dBarcode
    Inherits frmAdm_StdForm(Of ESStd2dBarCode, ESStd2dBarCodes, ESStd2dBarCodeRepo)

    Private ReadOnly txtContent As TextBox = AddField(ResourceControl.LoadResString("R60127", "条码内容"), New TextBox With {.Name = "txtContent", .Multiline = True, .ScrollBars = ScrollBars.Vertical}, 120)

    ''' <summary>The model id (0: a new one in classId); True on OK, with the name it was saved under.</summary>
    Public Overloads Function ShowAndReturn(ByVal classId As Integer, ByVal id As Integer, ByVal noEdit As Boolean, ByRef name As String) As Boolean
        name = If(id = 0, "", CStr(id))
        Return ShowAndReturn(name, classId, noEdit) = DialogResult.OK
    End Function

    Protected Overrides Sub ShowStd()
        Me.Text = ResourceControl.LoadResString("R60128", "二维码模型")
        txtContent.Text = Replace(m_oStd.Def, vbLf, vbCrLf)
    End Sub

    Protected Overrides Function TakeStd() As Boolean
        Return TakeLines(txtContent, m_oStd.Def, ResourceControl.LoadResString("R60129", "请输入条码内容。"))
    End Function
End Class
End Namespace
