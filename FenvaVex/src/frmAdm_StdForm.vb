Namespace FenvaVex
''' <summary>
''' The plain editors of one kind of data standard (T, kept by TRepo): its name, the kind's own fields
''' (ShowStd/TakeStd of each kind), whether other designers may change it.
''' </summary>
Friend Class frmAdm_StdForm(Of T As {StdBase, New}, TList As {ESStdCollection(Of T), New}, TRepo As {ESStdRepoBase(Of T, TList), New})
    Inherits frmAdm_SMForm

    Private ReadOnly txtName As TextBox = AddField(ResourceControl.LoadResString("R60097", "规范名称"), New TextBox With {.Name = "txtName"})
    Protected ReadOnly m_oRepo As New TRepo
    Protected m_oStd As T

    ''' <summary>name: the standard to edit ("" for a new one in classId); on OK the name it was saved under. noEdit: shown only.</summary>
    Public Overloads Function ShowAndReturn(ByRef name As String, ByVal classId As Integer, ByVal noEdit As Boolean) As DialogResult
        Dim chkOther As CheckBox = AddField("", New CheckBox With {.Name = "chkOther", .Text = ResourceControl.LoadResString("R60111", "其他设计者可修改")})
        m_oRepo.Connect(g_newConnState, "", "")
        If name = "" Then
            m_oStd = New T
            m_oStd.ClassId = classId
            m_oStd.OtherCanDesign = True
        Else
            m_oStd = m_oRepo.GetOne(name)
            If m_oStd Is Nothing Then Throw New Exception(m_oRepo.ErrDescription)
        End If
        txtName.Text = m_oStd.Name
        chkOther.Checked = m_oStd.OtherCanDesign
        ShowStd()
        cmdOk.Enabled = Not noEdit
        ShowAndReturn = Me.ShowDialog()
        m_oStd.OtherCanDesign = chkOther.Checked
        If ShowAndReturn = DialogResult.OK Then name = m_oStd.Name
    End Function

    ''' <summary>The kind's own fields from m_oStd.</summary>
    Protected Overridable Sub ShowStd()
    End Sub

    ''' <summary>The kind's own fields into m_oStd; False, with the reason shown, when they are not complete.</summary>
    Protected Overridable Function TakeStd() As Boolean
        Return True
    End Function

    ''' <summary>The lines of txt that hold something, one a line of def; False, with msg shown, when there are none.</summary>
    Protected Shared Function TakeLines(ByVal txt As TextBox, ByRef def As String, ByVal msg As String) As Boolean
        Dim items As New List(Of String)
        For Each s As String In txt.Lines
            If Trim(s) <> "" Then items.Add(Trim(s))
        Next
        If items.Count = 0 Then ErrorControl.EchoMsg(msg) : Return False
        def = String.Join(vbLf, items)
        Return True
    End Function

    Protected Overrides Function Save() As Boolean
        If Not TakeStd() Then Return False
        m_oStd.Name = PubFunc.ClearSpecChar(txtName.Text)
        m_oStd.OtherCanDesign = CType(Me.Controls("chkOther"), CheckBox).Checked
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
