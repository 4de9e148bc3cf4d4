' Event handlers for the system options dialog. Most keep dependent controls enabled only while
' their switch is checked, and some also clear dependent values when the switch is turned off.
' Valid checks the entries and shows one message when one is wrong. Further handlers edit the BI
' address list, the watermark text with its user variables, and the fill colours of editable and
' locked cells.
Namespace FenvaVex
Partial Public Class frmAdm_SysOption
    ' The option switches that enable the fields they govern, and the checks before saving.

    Public Sub New()
        InitializeComponent()
    End Sub

    ''' <summary>False, with the reason shown, when an option is set wrong.</summary>
    Private Function Valid() As Boolean
        Dim msg As String = ""
        ' Each check overwrites msg, so when several checks fail only the last one in this order
        ' is shown; an empty system name wins over a bad attachment size.
        If chkAttLimit.Checked AndAlso (Not IsNumeric(txtAttLimit.Text) OrElse Val(txtAttLimit.Text) <= 0) Then msg = "附件大小必须是大于0的数字"
        If chkLD.Checked AndAlso txtLDHost.Text.Trim = "" Then msg = "请输入目录服务器"
        ' An empty port is accepted; otherwise it must be numeric and at most Short.MaxValue,
        ' 32767.
        If chkLD.Checked AndAlso txtLDPort.Text <> "" AndAlso (Not IsNumeric(txtLDPort.Text) OrElse Val(txtLDPort.Text) > Short.MaxValue) Then msg = "端口必须是0到32767的数字"
        If chkLD.Checked AndAlso chkTimingSync.Checked AndAlso txtSche.Text = "" Then msg = "请设置同步计划"
        If chkSysName.Checked AndAlso txtSysName.Text.Trim = "" Then msg = "请输入系统名称"
        If msg = "" Then Return True
        EchoError(-1, msg, Me.Text)
        Return False
    End Function

    Private Sub SendESMsg(ByVal esop As CESEnum_IMesop, ByVal subject As String, ByVal body As String, ByVal rcId As String, ByVal wiId As String, ByVal backWis As String, ByVal stopSesIds As String)
        ' When ModMain_CBase.m_fIM is Nothing, the message is dropped.
        If ModMain_CBase.m_fIM IsNot Nothing Then ModMain_CBase.m_fIM.SendESMsg(esop, subject, body, rcId, wiId, backWis, stopSesIds)
    End Sub

    Private Sub ChkUseNFS_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles ChkUseNFS.CheckedChanged
        ChkSaveFileInNFS.Enabled = ChkUseNFS.Checked
        ChkNFSMenuEnabled.Enabled = ChkUseNFS.Checked
        ' Turning the NFS switch off also unchecks both dependent options.
        If Not ChkUseNFS.Checked Then ChkSaveFileInNFS.Checked = False : ChkNFSMenuEnabled.Checked = False
    End Sub

    Private Sub ChkSaveFileInNFS_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles ChkSaveFileInNFS.CheckedChanged
        ' Checking save-in-NFS forces the NFS switch on, and its handler then enables the
        ' dependent options.
        If ChkSaveFileInNFS.Checked Then ChkUseNFS.Checked = True
    End Sub

    Private Sub chkUseBI_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles chkUseBI.CheckedChanged
        txtUrl.Enabled = chkUseBI.Checked
        chkHasMultiUrl.Enabled = chkUseBI.Checked
        ' Re-running the multi-URL handler applies the combined condition, so the URL grid and its
        ' buttons are disabled when BI is off, even if the multi-URL box stays checked.
        chkHasMultiUrl_CheckedChanged(sender, e)
    End Sub

    Private Sub chkHasMultiUrl_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles chkHasMultiUrl.CheckedChanged
        Dim b As Boolean = chkUseBI.Checked AndAlso chkHasMultiUrl.Checked
        grdUrl.Enabled = b : btnAddUrl.Enabled = b : btnDelUrl.Enabled = b
    End Sub

    Private Sub btnAddUrl_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnAddUrl.Click
        NewRowOfGrdUrl(grdUrl.RowCount)
    End Sub

    Private Sub btnDelUrl_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnDelUrl.Click
        If grdUrl.CurrentRow IsNot Nothing Then grdUrl.Rows.RemoveAt(grdUrl.CurrentRow.Index)
    End Sub

    Private Sub chkSysName_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles chkSysName.CheckedChanged
        txtSysName.Enabled = chkSysName.Checked
    End Sub

    Private Sub chkSysCaption_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles chkSysCaption.CheckedChanged
        txtSysCaption.Enabled = chkSysCaption.Checked
    End Sub

    Private Sub chkAppImage_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles chkAppImage.CheckedChanged
        txtAppImage.Enabled = chkAppImage.Checked
        btnImageBrowser.Enabled = chkAppImage.Checked
    End Sub

    Private Sub btnImageBrowser_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnImageBrowser.Click
        Dim f As String = ModFolder.SelectFileDlg("bmp,jpg,jpeg,png,gif", True, "")
        If f <> "" Then txtAppImage.Text = f
    End Sub

    Private Sub chkVerify_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles chkVerify.CheckedChanged
        labVerCode.Enabled = chkVerify.Checked
        nudVerTime.Enabled = chkVerify.Checked
        labVerTime.Enabled = chkVerify.Checked
    End Sub

    ''' <summary>Minutes only: other keys than digits and editing keys are dropped.</summary>
    Private Sub nudVerTime_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs) Handles nudVerTime.KeyPress
        ' Control characters such as Backspace still pass, so typed input can be edited.
        e.Handled = Not Char.IsDigit(e.KeyChar) AndAlso Not Char.IsControl(e.KeyChar)
    End Sub

    Private Sub nudVerTime_ValueChanged(ByVal sender As Object, ByVal e As EventArgs) Handles nudVerTime.ValueChanged
        labVerTime.Text = nudVerTime.Value & " 分钟"
    End Sub

    Private Sub chkTimingSync_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles chkTimingSync.CheckedChanged
        chkSyncDept.Enabled = chkTimingSync.Checked
        grpSche.Enabled = chkTimingSync.Checked
        ' Turning scheduled sync off clears the shown schedule description.
        If Not chkTimingSync.Checked Then txtSche.Text = ""
    End Sub

    Private Sub cmdSche_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdSche.Click
        ' SetSchedule edits m_oESSyncLdap.Schedule in place; the description is shown only when it
        ' returns True.
        If PubSelectFunc.SetSchedule(m_oESSyncLdap.Schedule, Me.Text) Then txtSche.Text = m_oESSyncLdap.Schedule.Description
    End Sub

    Private Sub chkWaterMarking_Click(ByVal sender As Object, ByVal e As EventArgs) Handles chkWaterMarking.Click
        btnWaterMarkingSetting.Enabled = chkWaterMarking.Checked
        ' The watermark object is created the first time the box is checked, before the settings
        ' button can use it.
        If chkWaterMarking.Checked AndAlso m_oESWaterMarking Is Nothing Then m_oESWaterMarking = New ESWaterMarking
    End Sub

    Private Sub btnWaterMarkingSetting_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnWaterMarkingSetting.Click
        ' the text with the user's properties the add-in fills in (<UserName> ...), which the dialog inserts under its
        ' system variables' node (<系统变量.UserName>)
        Dim vars() As String = {"", "UserName", "UserLogin", "DeptId"}
        ' vars(0) is empty and both loops start at 1. "<UserName>" becomes the prefix plus
        ' "UserName>" before the dialog and is turned back afterwards.
        Dim shown As String = "<" & ResourceControl.LoadResString(CStr(34954)) & "."
        Dim s As String = m_oESWaterMarking.WaterMarking.Word
        For i As Integer = 1 To UBound(vars) : s = Replace(s, "<" & vars(i) & ">", shown & vars(i) & ">") : Next
        If Not New frmDgn_CustomWaterMarking().ShowAndReturn(False, Nothing, vars, s) Then Exit Sub
        ' Reverses the earlier replacement, so the stored text keeps the plain <UserName> form.
        For i As Integer = 1 To UBound(vars) : s = Replace(s, shown & vars(i) & ">", "<" & vars(i) & ">") : Next
        m_oESWaterMarking.WaterMarking.Word = s
    End Sub

    Private Sub chkCaseEnableditStyle_Click(ByVal sender As Object, ByVal e As EventArgs) Handles chkCaseEnableditStyle.Click
        btnCaseEnableditStyle.Enabled = chkCaseEnableditStyle.Checked
    End Sub

    Private Sub chkCaseUnableditStyle_Click(ByVal sender As Object, ByVal e As EventArgs) Handles chkCaseUnableditStyle.Click
        btnCaseUnableditStyle.Enabled = chkCaseUnableditStyle.Checked
    End Sub

    Private Sub btnCaseEnableditStyle_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnCaseEnableditStyle.Click
        SetCellFill("enabledit")
    End Sub

    Private Sub btnCaseUnableditStyle_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnCaseUnableditStyle.Click
        SetCellFill("unabledit")
    End Sub

    ''' <summary>The fill colour of the editable (enabledit) or locked (unabledit) cells of the forms.</summary>
    Private Sub SetCellFill(ByVal target As String)
        Dim dlg As New ColorDialog
        If dlg.ShowDialog() <> DialogResult.OK Then Exit Sub
        Dim doc As New Xml.XmlDocument
        ' The styles are XML in g_oHome.WorkSectionPromptStyle: a cellstyles root holding one
        ' cellstyle per target, each with a fill element. An empty setting starts from a bare
        ' root, and missing elements are created.
        doc.LoadXml(If(String.IsNullOrEmpty(g_oHome.WorkSectionPromptStyle), "<cellstyles/>", g_oHome.WorkSectionPromptStyle))
        ' target is one of the two fixed strings passed by the button handlers, for example
        ' enabledit.
        Dim st As Xml.XmlElement = CType(doc.DocumentElement.SelectSingleNode("cellstyle[@target='" & target & "']"), Xml.XmlElement)
        If st Is Nothing Then
            st = doc.CreateElement("cellstyle")
            st.SetAttribute("target", target)
            doc.DocumentElement.AppendChild(st)
        End If
        ' If returns the existing fill element when there is one; only otherwise is AppendChild
        ' evaluated, adding a new element.
        Dim fill As Xml.XmlElement = CType(If(st.SelectSingleNode("fill"), st.AppendChild(doc.CreateElement("fill"))), Xml.XmlElement)
        ' The colour is stored as the decimal value of RGB, with red in the low byte: pure red
        ' (255,0,0) gives "255" and pure blue gives "16711680".
        fill.SetAttribute("color", CStr(RGB(dlg.Color.R, dlg.Color.G, dlg.Color.B)))
        g_oHome.WorkSectionPromptStyle = doc.DocumentElement.OuterXml
    End Sub
End Class
End Namespace
