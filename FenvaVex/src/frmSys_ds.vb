' Collects the settings for a new data source, validates them for the chosen database type, and
' registers the result through a repository. Pressing OK runs a fixed sequence: Valid, then
' AssignDsProp copies the fields into m_oDs, then TestConnect, then the uniqueness check, then
' RegisterFDS. If any step fails, the dialog stays open. m_oDs and m_oRepo are shared by these
' steps. m_sDsName is written only after a registration succeeds.
Namespace FenvaVex
Partial Public Class frmSys_ds
    Inherits BaseDialogForm

#Region "Fields"

    ''' <summary>
    ''' Set from txtDsname only after a successful registration in cmdOk_Click, so it stays unset if
    ''' the dialog is cancelled.
    ''' </summary>
    Private m_sDsName As String
    ''' <summary>
    ''' Filled by AssignDsProp before the connection test, then passed to CheckUnique and
    ''' RegisterFDS.
    ''' </summary>
    Private m_oDs As cESDataSource
    ''' <summary>
    ''' Performs the uniqueness check and registration; its ErrNumber and ErrDescription are raised
    ''' again when registration fails.
    ''' </summary>
    Private m_oRepo As ESDataSourceRepo

    ''' <summary>
    ''' Checked in Valid as the single required field for the GBase8S type.
    ''' </summary>
    Friend WithEvents txtSapS As MetroFramework.Controls.MetroTextBox

#End Region

#Region "Methods"

    ''' <summary>
    ''' Each failed check raises an error, which jumps to ErrHandler with Valid still False. So only
    ''' the first problem found is reported.
    ''' </summary>
    Private Function Valid() As Boolean
        On Error GoTo ErrHandler
        Valid = False

        ' These name checks apply to every database type: the name must not be empty, must not
        ' exceed 50 characters, and must be a valid folder name.
        If txtDsname.Text = "" Then
            Err.Raise(-2147167988, , ResourceControl.LoadResString("R53516"))
        ElseIf txtDsname.Text.Length > 50 Then
            Err.Raise(-2147167961, , ErrorControl.GetErrMsg(ResourceControl.LoadResString("R53543", "数据源名称长度不能大于 @ 。"), 50))
        ElseIf Not modDM.IsValidFolder(txtDsname.Text) Then
            Err.Raise(-2147164693, , ResourceControl.LoadResString("R56811", "目录名称中不能包含下列任何字符： \ / : * ? "" < > |"))
        End If

        ' The selected type decides which controls are required. A type with no Case needs nothing
        ' beyond the name.
        Select Case cboDbmsType.ItemData
            Case CESEnum_DBMSType.DBMSType_MSSQLServer
                ' The text goes through PubFunc.ClearSpecChar before the empty test.
                If PubFunc.ClearSpecChar(txtsrc.Text) = "" Then Err.Raise(53518, , ResourceControl.LoadResString("R53518"))
                ' The IsNumeric test runs first so the CLng calls below get a numeric string. For
                ' example, "14a3" raises 53519 here.
                If Not IsNumeric(txtPort.Text) Then Err.Raise(53519, , ResourceControl.LoadResString("R53519"))
                ' The port must be in 0..32767. For example, 40000 raises 57315.
                If Not (0 <= CLng(txtPort.Text) And CLng(txtPort.Text) <= 32767) Then _
                    Err.Raise(57315, , ResourceControl.LoadResString("R57315", "端口号必须在0~32767范围内。"))
                '端口号和静态TCP端口号范围均为：0 ~ 32767。
                If PubFunc.ClearSpecChar(txtDB.Text) = "" Then Err.Raise(53520, , ResourceControl.LoadResString("R53520"))
            Case CESEnum_DBMSType.DBMSType_Access
                If PubFunc.ClearSpecChar(txtSelpath.Text) = "" Then Err.Raise(53521, , ResourceControl.LoadResString("R53521"))
                '验证数据源
            Case CESEnum_DBMSType.DBMSType_Sybase
                If PubFunc.ClearSpecChar(txtdatasrc.Text) = "" Then Err.Raise(53518, , ResourceControl.LoadResString("R53518"))
                If Not IsNumeric(txtSPort.Text) Then Err.Raise(53519, , ResourceControl.LoadResString("R53519"))
                If Not (0 <= CLng(txtSPort.Text) And CLng(txtSPort.Text) <= 32767) Then _
                    Err.Raise(57315, , ResourceControl.LoadResString("R57315", "端口号必须在0~32767范围内。"))
                If PubFunc.ClearSpecChar(txtSDb.Text) = "" Then Err.Raise(53520, , ResourceControl.LoadResString("R53520"))
            ' Both Oracle providers share one required source field.
            Case CESEnum_DBMSType.DBMSType_OraODBC, CESEnum_DBMSType.DBMSType_OraOLEDB
                If PubFunc.ClearSpecChar(txtOsrc.Text) = "" Then Err.Raise(53522, , ResourceControl.LoadResString("R53522"))
            Case CESEnum_DBMSType.DBMSType_Informix
                If PubFunc.ClearSpecChar(txtIds.Text) = "" Then Err.Raise(53523, , ResourceControl.LoadResString("R53523"))
                'Informix数据源、informix数据库 
                If PubFunc.ClearSpecChar(txtIDb.Text) = "" Then Err.Raise(53520, , ResourceControl.LoadResString("R53520"))
            Case CESEnum_DBMSType.DBMSType_MYSQL
                If PubFunc.ClearSpecChar(txtMds.Text) = "" Then Err.Raise(53523, , ResourceControl.LoadResString("R53523"))
                If PubFunc.ClearSpecChar(txtMDb.Text) = "" Then Err.Raise(53520, , ResourceControl.LoadResString("R53520"))
            Case CESEnum_DBMSType.DBMSType_DB2
                If PubFunc.ClearSpecChar(txtDds.Text) = "" Then Err.Raise(53523, , ResourceControl.LoadResString("R53523"))
                If PubFunc.ClearSpecChar(txtDDb.Text) = "" Then Err.Raise(53520, , ResourceControl.LoadResString("R53520"))
            Case CESEnum_DBMSType.DBMSType_DB2400
                If PubFunc.ClearSpecChar(txtDds400.Text) = "" Then Err.Raise(53523, , ResourceControl.LoadResString("R53523"))
                If PubFunc.ClearSpecChar(txtDDb400.Text) = "" Then Err.Raise(53520, , ResourceControl.LoadResString("R53520"))
            Case CESEnum_DBMSType.DBMSType_Sap
                If PubFunc.ClearSpecChar(txtSADs.Text) = "" Then Err.Raise(53523, , ResourceControl.LoadResString("R53523"))
            Case CESEnum_DBMSType.DBMSType_DM
                If PubFunc.ClearSpecChar(txtDMS.Text) = "" Then Err.Raise(53523, , ResourceControl.LoadResString("R53523"))
                If PubFunc.ClearSpecChar(txtDMN.Text) = "" Then Err.Raise(53520, , ResourceControl.LoadResString("R53545"))
            Case CESEnum_DBMSType.DBMSType_PGSQL
                If PubFunc.ClearSpecChar(txtPgS.Text) = "" Then Err.Raise(53523, , ResourceControl.LoadResString("R53523"))
                If PubFunc.ClearSpecChar(txtPgN.Text) = "" Then Err.Raise(53520, , ResourceControl.LoadResString("R53520"))
            Case CESEnum_DBMSType.DBMSType_GBase8S
                If PubFunc.ClearSpecChar(txtSapS.Text) = "" Then Err.Raise(53523, , ResourceControl.LoadResString("R53523"))
        End Select

        ' Reached only when no check raised an error.
        Valid = True
ExitHere:
        Exit Function
ErrHandler:
        ' Shows the error, and Resume ExitHere clears it before leaving.
        EchoError(Err.Number, Err.Description, Me.Text, True, 0)
        Resume ExitHere
    End Function

    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    ''' <summary>
    ''' Each step exits or raises on failure, so the dialog closes with OK only after registration
    ''' succeeds.
    ''' </summary>
    Private Sub cmdOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOk.Click
        On Error GoTo ErrHandler

        If Not Valid() Then Exit Sub

        AssignDsProp()
        If Not TestConnect() Then Exit Sub

        Dim sMsg As String = ""
        ' CheckUnique fills sMsg with the reason, which is raised as error 53524.
        If Not m_oRepo.CheckUnique(m_oDs, sMsg) Then Err.Raise(53524, "", sMsg)
        If Not m_oRepo.RegisterFDS(m_oDs) Then
            ' The Id is reset to 0 before the repository's own error is raised again.
            m_oDs.Id = 0
            Err.Raise(m_oRepo.ErrNumber, , m_oRepo.ErrDescription)
        End If

        MsgBox(ResourceControl.LoadResString("R53517"), MsgBoxStyle.Information, ResourceControl.LoadResString("R14"))
        m_sDsName = txtDsname.Text
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
ExitHere:
        Exit Sub
ErrHandler:
        EchoError(Err.Number, Err.Description, Me.Text, True, 0)
        Resume ExitHere
    End Sub

    ''' <summary>
    ''' When checked, the server comes from g_newConnState, with "." if that value is blank, and the
    ''' port comes from the same state. When unchecked, the server is cleared and the port is reset
    ''' to 1433. Both paths then call setCboTransType.
    ''' </summary>
    Private Sub chkLocal_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkLocal.CheckedChanged
        If chkLocal.Checked Then
            txtsrc.Text = CType(IIf(g_newConnState.dbServer = "", ".", g_newConnState.dbServer), String)
            txtPort.Text = CType(g_newConnState.dbPort, String)
        Else
            txtsrc.Text = ""
            txtPort.Text = CType(1433, String)
        End If
        setCboTransType()
    End Sub

    Private Sub cmdDir_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDir.Click
        On Error GoTo ErrHandler
        ' The chosen file path goes into txtSelpath, which is the required field for Access in
        ' Valid.
        Dim oDlg As New System.Windows.Forms.OpenFileDialog
        If oDlg.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
            txtSelpath.Text = oDlg.FileName
        End If
ExitHere:
        Exit Sub
ErrHandler:
        EchoError(Err.Number, Err.Description, Me.Text, True, 0)
        Resume ExitHere
    End Sub

    ''' <summary>
    ''' Once 50 characters are present, typed keys other than Backspace are discarded. Pasted text
    ''' does not pass through KeyPress, and Valid still rejects names over 50.
    ''' </summary>
    Private Sub txtDsname_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtDsname.KeyPress
        '限制目录名与数据源别名的最大长度均为50。
        If txtDsname.Text.Length > 49 And e.KeyChar <> ChrW(Keys.Back) Then e.KeyChar = ChrW(0)
    End Sub

    ''' <summary>
    ''' Non-digit keys are dropped, and so is any key once the text already has 6 characters. A
    ''' fifth-to-sixth digit is still accepted, so values like 99999 can be typed and are then
    ''' rejected by the range check in Valid.
    ''' </summary>
    Private Sub txtPort_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtPort.KeyPress
        If (Not (IsNumeric(e.KeyChar)) Or txtPort.Text.Length > 5) And e.KeyChar <> ChrW(Keys.Back) Then _
            e.KeyChar = ChrW(0)
    End Sub

    ''' <summary>
    ''' Same digit and length filter as txtPort, applied to the Sybase port.
    ''' </summary>
    Private Sub txtSPort_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtSPort.KeyPress
        If (Not (IsNumeric(e.KeyChar)) Or txtSPort.Text.Length > 5) And e.KeyChar <> ChrW(Keys.Back) Then
            e.KeyChar = ChrW(0)
        End If
    End Sub

#End Region

End Class
End Namespace
