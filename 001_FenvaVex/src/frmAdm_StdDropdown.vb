Namespace FenvaVex
''' <summary>A drop-down data standard: its name and items, one a line; new in class classId or the one named name.</summary>
Friend Class frmAdm_StdDropdown
    Inherits frmAdm_SMForm

    Private ReadOnly txtName As TextBox = AddField(ResourceControl.LoadResString("R60097", "规范名称"), New TextBox With {.Name = "txtName"})
    Private ReadOnly txtItems As TextBox = AddField(ResourceControl.LoadResString("R60110", "下拉项"), New TextBox With {.Name = "txtItems", .Multiline = True, .ScrollBars = ScrollBars.Vertical}, 120)
    Private ReadOnly chkOther As CheckBox = AddField("", New CheckBox With {.Name = "chkOther", .Text = ResourceControl.LoadResString("R60111", "其他设计者可修改")})
    Private ReadOnly m_oRepo As New ESStdDropdownRepo
    Private m_oStd As ESStdDropdown

    ''' <summary>name: the standard to edit ("" for a new one in classId); on OK the name it was saved under. noEdit: shown only.</summary>
    Public Overloads Function ShowAndReturn(ByRef name As String, ByVal classId As Integer, ByVal noEdit As Boolean) As DialogResult
        Me.Text = ResourceControl.LoadResString("R60112", "下拉框规范")
        m_oRepo.Connect(g_newConnState, "", "")
        m_oStd = If(name = "", New ESStdDropdown With {.ClassId = classId, .OtherCanDesign = True}, m_oRepo.GetOne(name))
        If m_oStd Is Nothing Then Throw New Exception(m_oRepo.ErrDescription)
        txtName.Text = m_oStd.Name
        txtItems.Text = Replace(m_oStd.Def, vbLf, vbCrLf)
        chkOther.Checked = m_oStd.OtherCanDesign
        cmdOk.Enabled = Not noEdit
        ShowAndReturn = Me.ShowDialog()
        If ShowAndReturn = DialogResult.OK Then name = m_oStd.Name
    End Function

    Protected Overrides Function Save() As Boolean
        Dim items As New List(Of String)
        For Each s As String In txtItems.Lines
            If Trim(s) <> "" Then items.Add(Trim(s))
        Next
        If items.Count = 0 Then
            ErrorControl.EchoMsg(ResourceControl.LoadResString("R60113", "请输入下拉项。"))
            Return False
        End If
        m_oStd.Name = PubFunc.ClearSpecChar(txtName.Text)
        m_oStd.Def = String.Join(vbLf, items)
        m_oStd.OtherCanDesign = chkOther.Checked
        m_oStd.UpdUName = g_newConnState.loginInfo.userName
        If m_oStd.Id = 0 Then
            m_oStd.CreUid = g_newConnState.loginInfo.userId
            m_oStd.CreUName = g_newConnState.loginInfo.userName
            If m_oRepo.Add(m_oStd) Then Return True
        ElseIf m_oRepo.Update(m_oStd) Then
            Return True
        End If
        ErrorControl.EchoError(m_oRepo.ErrNumber, m_oRepo.ErrDescription, Me.Text)
        Return False
    End Function
End Class
End Namespace
