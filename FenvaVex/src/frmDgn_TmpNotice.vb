' A modal dialog that edits the notice rule for one template. The user picks a template, builds a
' filter expression and can set a number of valid days; OK then saves the rule through the
' repository, or deletes it when the filter is blank. ShowAndReturn stores the template id and
' name before ShowDialog, so Load can use them. With an id, only that template is listed and its
' stored rule is loaded; without one, the templates that SimpleQry.GetTmps returns for the
' logged-in user are listed. Each handler reports errors through EchoError.
Option Strict Off
Option Explicit On



Namespace FenvaVex
Friend Class frmDgn_TmpNotice
    Inherits BaseDialogForm

    ''' <summary>
    ''' Set by ShowAndReturn before the dialog shows. An empty id means the caller fixed no
    ''' template.
    ''' </summary>
    Private m_sRtName As String
    Private m_sRtId As String
    ''' <summary>
    ''' The last selected name, so a real change of selection can be told apart from reselecting the
    ''' same entry.
    ''' </summary>
    Private m_sName As String
    ''' <summary>
    ''' Holds the rule loaded by GetInfo, or a fresh one. Valid compares its RtName to see whether
    ''' the template changed.
    ''' </summary>
    Private m_oTmpNotice As New ESTmpNotice
    Private m_oRepo As New ESTmpNoticeRepo

    ''' <summary>
    ''' Use this instead of a plain ShowDialog, because Load reads the id and name this method sets
    ''' first.
    ''' </summary>
    Public Overloads Function ShowAndReturn(ByVal rtId As String, ByVal rtName As String) As System.Windows.Forms.DialogResult
        m_sRtName = rtName
        m_sRtId = rtId
        ' Show the form
        ShowAndReturn = Me.ShowDialog
        If ShowAndReturn = System.Windows.Forms.DialogResult.OK Then
        End If
    End Function
    Private Sub cboName_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles cboName.SelectedIndexChanged
        ' The filter expression was built against the previous template, so it is cleared when the
        ' selection changes.
        If cboName.Text <> m_sName Then
            txtFilter.Text = ""
            m_sName = cboName.Text
        End If
    End Sub

    Private Sub chkDate_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkDate.CheckStateChanged
        txtDay.Enabled = chkDate.Checked
    End Sub

    Private Sub cmdClose_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdClose.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub
    Private Sub cmdExpress_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdExpress.Click
        On Error GoTo ErrorHandler
        Dim sExp2 As String
        If cboName.Text = "" Then Exit Sub
        sExp2 = txtFilter.Text
        ' The current filter goes in as sExp2, and the text box is rewritten only if the
        ' expression comes back different.
        InputExp(sExp2, False, Enum_ExpDataType.EsDT_Collection, Enum_esExpUseFor.UsedFor_Common, Enum_ExpDataType.EsDT_Collection, "", cboName.ItemData, LoadResString(41706), False, 0, "", "")
        If txtFilter.Text <> sExp2 Then
            txtFilter.Text = sExp2
        End If

ExitHandler:
        Exit Sub
ErrorHandler:
        EchoError(Err.Number, Err.Description, Me.Text, True, 0)
        Resume ExitHandler
    End Sub

    Private Sub cmdOk_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOk.Click
        On Error GoTo ErrorHandler
        ' Valid raises on bad input, which jumps to ErrorHandler, so nothing is saved and the
        ' dialog stays open.
        Valid()
        m_oRepo.Connect(g_newConnState, "", "")
        With m_oTmpNotice
            .RtName = cboName.Text

            .AppId = g_newConnState.loginInfo.appId
            .RtId = cboName.ItemData
            .Expr = txtFilter.Text
            .HasEndTime = chkDate.Checked
            If .HasEndTime Then
                .ValidDays = txtDay.Text
            Else
                .ValidDays = 0
            End If
            ' A blank filter removes the stored rule for this template instead of saving an empty
            ' one.
            If txtFilter.Text.Trim = "" Then
                m_oRepo.Delete(m_oTmpNotice.RtId)
            Else
                If Not m_oRepo.Save(m_oTmpNotice) Then
                    Err.Raise(m_oRepo.ErrNumber,, m_oRepo.ErrDescription)
                End If
            End If

            m_sRtId = .RtId
            m_sRtName = .RtName

        End With
        DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()

ExitHandler:
        Exit Sub
ErrorHandler:
        EchoError(Err.Number, Err.Description, Me.Text, True, 0)
        Resume ExitHandler
    End Sub

    Private Sub Valid()
        If cboName.Text = "" Then
            RaiseError(41714, "")
        End If
        ' Uniqueness is checked only when the template differs from the loaded rule's, so
        ' re-saving an existing rule is not rejected.
        If cboName.Text <> m_oTmpNotice.RtName Then
            If m_oRepo.CheckUnique(cboName.ItemData) = False Then
                Err.Raise(m_oRepo.ErrNumber,, m_oRepo.ErrDescription)
            End If
        End If
        If chkDate.Checked = False Then Exit Sub

        If Trim(txtDay.Text) = "" Then
            RaiseError(41713, "")
        End If
        ' KeyPress allows five digits, so "40000" can be typed, but it is rejected here.
        If CInt(Trim(txtDay.Text)) > 32767 Then
            RaiseError(41716, "")
        End If
    End Sub

    Private Sub frmDgn_TmpNotice_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        On Error GoTo ErrorHandler
        ' The list is filled before GetInfo runs, so the combo already holds the selected template
        ' when GetInfo disables it. m_sName is set afterwards to the caller's name.
        GetTmpNames()
        m_oRepo.Connect(g_newConnState, "", "")
        GetInfo()
        m_sName = m_sRtName
        ' With no template to pick, no expression can be built or saved.
        If cboName.Items.Count <= 0 Then
            cmdExpress.Enabled = False
            cmdOk.Enabled = False
        End If
        txtDay.Enabled = chkDate.Checked
        Exit Sub
ErrorHandler:
        cmdExpress.Enabled = False
        cmdOk.Enabled = False
        EchoError(Err.Number, Err.Description, Me.Text, True, 0)
        Exit Sub
    End Sub

    Private Sub GetTmpNames()
        ' Query the name of templates
        Dim oTmps As New cTmps
        Dim i As Integer
        Dim oTmp As cTmp
        On Error GoTo ErrorHandler


        ' When the caller gives an id, only that entry is added, binding the dialog to one
        ' template.
        If m_sRtId = "" Then
            oTmps = SimpleQry.GetTmps(g_newConnState.loginInfo.userId, True, False, False, False, False, False)
            ' An empty result exits before SelectedIndex = 0, which would fail on an empty list.
            If oTmps.Count = 0 Then Exit Sub
            For i = 0 To oTmps.Count - 1
                oTmp = oTmps.Item(i)
                cboName.AddItem(oTmp.RtId, oTmp.RtName, True)
                oTmp = Nothing
            Next
        Else
            cboName.AddItem(m_sRtId, m_sRtName, True)
        End If
        If m_sRtId <> "" Then cboName.ItemData = m_sRtId Else cboName.SelectedIndex = 0
        oTmps = Nothing
        Exit Sub
ErrorHandler:
        EchoError(Err.Number, Err.Description, Me.Text, True, 0)
        Exit Sub
    End Sub
    Private Sub GetInfo()
        ' With no id this is a new rule, and the fresh instance stays in place.
        If m_sRtId = "" Then Exit Sub
        On Error GoTo ErrorHandler
        m_oTmpNotice = m_oRepo.GetOne(m_sRtId)
        ' GetOne returning Nothing signals a repository failure, so its error is raised.
        If m_oTmpNotice Is Nothing Then
            Err.Raise(m_oRepo.ErrNumber,, m_oRepo.ErrDescription)
        End If
        cboName.Enabled = False
        ' An empty RtId means no rule is stored yet. The fields stay blank, but the combo stays
        ' locked.
        If m_oTmpNotice.RtId = "" Then Exit Sub
        With m_oTmpNotice
            txtFilter.Text = .Expr
            chkDate.Checked = .HasEndTime
            txtDay.Enabled = .HasEndTime
            If .HasEndTime Then
                ' A stored value of 0 shows as blank, so Valid will demand an entry before saving.
                txtDay.Text = IIf(.ValidDays = 0, "", CStr(.ValidDays))
            End If
        End With
        Exit Sub
ErrorHandler:
        cmdExpress.Enabled = False
        cmdOk.Enabled = False
        EchoError(Err.Number, Err.Description, Me.Text, True, 0)
        Exit Sub
    End Sub

    Private Sub txtDay_KeyPress(ByVal sender As Object, ByVal e As _
                    System.Windows.Forms.KeyPressEventArgs) _
                    Handles txtDay.KeyPress
        ' Backspace always passes. Other keys are dropped if they are not digits or the text
        ' already has five characters, e.g. typing "6" after "12345".
        If _
            (Not IsNumeric(e.KeyChar) _
                Or txtDay.Text.Length >= 5) _
            And e.KeyChar <> ControlChars.Back Then
            e.Handled = True
        End If
    End Sub
End Class
End Namespace
