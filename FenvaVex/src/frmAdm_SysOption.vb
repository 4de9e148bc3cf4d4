' Administrative system-options dialog that copies its controls into the shared g_oHome settings
' object and then persists them through several repositories. Checkbox handlers enable dependent
' inputs only while their controlling option is on, and the OK handler reads each group according
' to its checkbox. cmdOk_Click first runs Valid and writes every value into g_oHome. It then
' prunes the stored prompt-style XML and builds the BI URL list. After that it saves the home
' settings, the reset-password flag, the watermark and the LDAP sync task, in that order. An
' exception raised anywhere along the way is reported and leaves the dialog open; reaching the end
' closes it with OK.
Imports System.Xml

Namespace FenvaVex
Partial Public Class frmAdm_SysOption
    Inherits FenvaVex.BaseDialogForm
#Region "Windows 窗体设计器生成的代码 "
    Private WithEvents chkRegUser As MetroFramework.Controls.MetroCheckBox
    Private WithEvents cmdOpt As MetroFramework.Controls.MetroButton
    Private WithEvents chkAttLimit As MetroFramework.Controls.MetroCheckBox
    Private WithEvents cboAttLimit As Ocx11.MyNoEditCbo
    Private WithEvents txtAttLimit As MetroFramework.Controls.MetroTextBox
    Private WithEvents chkDirectSql As MetroFramework.Controls.MetroCheckBox
    Private WithEvents txtLDPasswd As MetroFramework.Controls.MetroTextBox
    Private WithEvents txtLDBindDN As MetroFramework.Controls.MetroTextBox
    Private WithEvents txtLDBaseDN As MetroFramework.Controls.MetroTextBox
    Private WithEvents txtLDPort As MetroFramework.Controls.MetroTextBox
    Private WithEvents txtLDHost As MetroFramework.Controls.MetroTextBox
    Private WithEvents chkLD As MetroFramework.Controls.MetroCheckBox
    Private WithEvents chkSecurity As MetroFramework.Controls.MetroCheckBox
    Private WithEvents chkHidHead As MetroFramework.Controls.MetroCheckBox
    Private WithEvents chkHidGridline As MetroFramework.Controls.MetroCheckBox
    Private WithEvents chkHidEditBox As MetroFramework.Controls.MetroCheckBox

    Private WithEvents chkTimingSync As MetroFramework.Controls.MetroCheckBox
    Private WithEvents chkSyncDept As MetroFramework.Controls.MetroCheckBox
#End Region

    ''' <summary>
    ''' Watermark definition that OK saves only when the watermark checkbox is checked and this is
    ''' not Nothing; otherwise the stored watermark is deleted.
    ''' </summary>
    Private m_oESWaterMarking As ESWaterMarking
    ''' <summary>
    ''' Dictionary keys used for the login-server and BI-URL entries of each object in the
    ''' serialized BI URL list.
    ''' </summary>
    Private cstUrlKeyLoginServer As String
    Private cstUrlKeyBIUrl As String
    ''' <summary>
    ''' Set to True by OK when either the BI enable flag or the serialized URL list differs from
    ''' what g_oHome held; no shown code resets it to False.
    ''' </summary>
    Private m_bBiChanged As Boolean
    ''' <summary>
    ''' LDAP sync task record that OK either saves or deletes by Id, so it must be assigned before
    ''' OK is clicked.
    ''' </summary>
    Private m_oESSyncLdap As ESSyncLdap
#Region " Form Control Event Handlers. "

    ''' <summary>
    ''' Enables the limit value and unit together. When they are first enabled with an empty value,
    ''' it preselects the first unit and moves focus to the value box.
    ''' </summary>
    Private Sub chkAttLimit_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkAttLimit.CheckedChanged
        ' Errors in this handler are skipped, such as setting SelectedIndex on an empty combo, so
        ' focus still moves.
        On Error Resume Next

        txtAttLimit.Enabled = chkAttLimit.Checked
        cboAttLimit.Enabled = txtAttLimit.Enabled
        If txtAttLimit.Enabled And txtAttLimit.Text = "" Then
            cboAttLimit.SelectedIndex = 0
            txtAttLimit.Focus()
        End If

    End Sub

    Private Sub chkLD_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkLD.CheckedChanged
        Dim oChecked As Boolean = chkLD.Checked

        txtLDHost.Enabled = oChecked
        txtLDPort.Enabled = oChecked
        txtLDBaseDN.Enabled = oChecked
        txtLDBindDN.Enabled = oChecked
        txtLDPasswd.Enabled = oChecked
        chkLDUidFirst.Enabled = oChecked
        txtLDLoginNameProp.Enabled = oChecked
        chkTimingSync.Enabled = oChecked
        ' Turning LDAP off also clears timed sync, so OK takes the delete branch for the sync task
        ' instead of saving it.
        If Not oChecked Then
            chkTimingSync.Checked = oChecked
        End If
    End Sub

    Private Sub chkRegUser_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkRegUser.CheckedChanged
        cmdOpt.Enabled = chkRegUser.Checked
    End Sub

    Private Sub cmdCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCancel.Click
        DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub cmdOk_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOk.Click
        Dim oHomeRepo As ESHomeRepo
        Dim oESSyncLdapRepo As ESSyncLdapRepo
        Dim oESSheetPropRepo As ESSheetPropRepo
        Dim oESSysSettingRepo As ESSysSettingRepo
        Dim oConnState As CESTypeConnState
        Try
            '保存用户设置
            If Valid() = False Then Exit Sub
            With ModUIPubDef.g_oHome
                .DomainUser = chkDoMain.Checked
                .AllowRoleGrp = chkRole.Checked
                .AllowOuter = chkOutUser.Checked
                .ResetPwd = chkResetPwd.Checked
                .UseFingerPrint = chkFinger.Checked
                ' Stored as the value text immediately followed by the selected unit text, and
                ' stored as an empty string when the option is off.
                If chkAttLimit.Checked Then
                    .AttLimit = txtAttLimit.Text & cboAttLimit.Text
                Else
                    .AttLimit = ""
                End If

                .LDEnable = chkLD.Checked
                If chkLD.Checked Then
                    .LDHost = PubFunc.ClearSpecChar(txtLDHost.Text)
                    ' Empty or non-numeric port text is stored as 0. Numeric text is converted to
                    ' Short, so "389" gives 389, while a value above 32767 throws and is reported
                    ' by the Catch block.
                    If txtLDPort.Text = "" Or Not IsNumeric(txtLDPort.Text) Then
                        .LDPort = 0
                    Else
                        .LDPort = CType(txtLDPort.Text, Short)
                    End If
                    .LDBaseDN = PubFunc.ClearSpecChar(txtLDBaseDN.Text)
                    .LDBindDN = PubFunc.ClearSpecChar(txtLDBindDN.Text)
                    .LDPasswd = PubFunc.ClearSpecChar(txtLDPasswd.Text)
                    .LDUidFirst = chkLDUidFirst.Checked
                    .LDLoginNameProp = PubFunc.ClearSpecChar(txtLDLoginNameProp.Text)
                    .LDFilter = PubFunc.ClearSpecChar(txtFilter.Text)
                Else
                    .LDHost = ""
                    .LDPort = 0
                    .LDBaseDN = ""
                    .LDBindDN = ""
                    .LDPasswd = ""
                    .LDUidFirst = False
                    .LDLoginNameProp = "cn"
                    .LDFilter = ""
                End If

                ' If neither option button is checked, MenuStyle keeps its previous value.
                If optMenuStyle0.Checked Then .MenuStyle = CESEnum_MenuStyle.cstStyleExplorer
                If optMenuStyle1.Checked Then .MenuStyle = CESEnum_MenuStyle.cstStyleXP
                .HideHead = chkHidHead.Checked
                .HideGridline = chkHidGridline.Checked
                .HideEditbox = chkHidEditBox.Checked
                .Security = chkSecurity.Checked
                .DirectSql = chkDirectSql.Checked
                .WfConExec = chkWfConExec.Checked
                .HasAppTitle = chkSysName.Checked
                .AppTitle = IIf(chkSysName.Checked, txtSysName.Text.Trim, "")
                .AppWindowCaption = IIf(chkSysCaption.Checked, txtSysCaption.Text.Trim, "")
                .AppBackgroundImage = IIf(chkAppImage.Checked, txtAppImage.Text, "")
                .NFSEnable = ChkUseNFS.Checked
                .SaveFileInNFS = ChkSaveFileInNFS.Checked
                ' Inverted: a checked box turns the NFS menu off.
                .NFSMenuEnable = Not ChkNFSMenuEnabled.Checked
                .SmsValidPeriod = CType(nudVerTime.Value, Integer)
                .SmsVerify = chkVerify.Checked
                .EnableUserAutoTask = chkUserAutoTask.Checked

                '清除与当前设置无效的前台相关Xml设置
                Dim oXmlDoc As XmlDocument
                oXmlDoc = New XmlDocument()
                ' Each unchecked style option removes the matching cellstyle child of the document
                ' element from the stored XML. The XML is parsed only when the string is
                ' non-empty, and it is written back only if a node was actually removed.
                If chkCaseEnableditStyle.Checked = False AndAlso Not String.IsNullOrEmpty(g_oHome.WorkSectionPromptStyle) = True Then
                    oXmlDoc.LoadXml(g_oHome.WorkSectionPromptStyle)
                    Dim oElement As XmlElement
                    oElement = oXmlDoc.DocumentElement.SelectSingleNode("cellstyle[@target='enabledit']")
                    If Not oElement Is Nothing Then
                        oElement.ParentNode.RemoveChild(oElement)
                        g_oHome.WorkSectionPromptStyle = oXmlDoc.OuterXml
                    End If

                End If
                ' LoadXml parses the stored string again, which already holds the result of the
                ' block above.
                If chkCaseUnableditStyle.Checked = False AndAlso Not String.IsNullOrEmpty(g_oHome.WorkSectionPromptStyle) = True Then
                    oXmlDoc.LoadXml(g_oHome.WorkSectionPromptStyle)
                    Dim oElement As XmlElement
                    oElement = oXmlDoc.DocumentElement.SelectSingleNode("cellstyle[@target='unabledit']")
                    If Not oElement Is Nothing Then
                        oElement.ParentNode.RemoveChild(oElement)
                        g_oHome.WorkSectionPromptStyle = oXmlDoc.OuterXml
                    End If
                End If

                ' The ItemData of each combo supplies the stored content type and content for the
                ' primary and assistant panels.
                With .UiOption
                    .PrimaryTitle = txtMainTitle.Text
                    .PrimaryContentType = CType(cboMainType.ItemData, CESEnum_UserContentType)
                    .PrimaryContent = cboMainDetails.ItemData
                    .AdminDisplayAssistant = chkSubShow.Checked
                    .AssistantTitle = Trim(txtSubTitle.Text)
                    .AssistantContentType = CType(cboSubType.ItemData, CESEnum_UserContentType)
                    .AssistantContent = cboSubDetails.ItemData
                End With

                .TencentCloudId = txtTxCloudId.Text
                .TencentCloudKey = txtTxCloudKey.Text
            End With

            ' BI settings are kept only when the login feature level is 6 or higher; below that,
            ' BI is forced off and its URL list is cleared.
            If g_newConnState.loginInfo.feature >= 6 Then
                If ModUIPubDef.g_oHome.UseBI <> chkUseBI.Checked Then
                    m_bBiChanged = True
                End If
                If chkUseBI.Checked Then
                    ModUIPubDef.g_oHome.UseBI = True
                    ' The list always starts with a default entry whose login-server value is
                    ' empty and whose URL comes from txtUrl. Each grid row then adds its column 1
                    ' as login server and its column 2 as URL, so one grid row yields a JSON array
                    ' of two objects.
                    Dim oList As ArrayList = New ArrayList
                    Dim oDic As New Dictionary(Of String, String)
                    oDic.Add(cstUrlKeyLoginServer, "")
                    oDic.Add(cstUrlKeyBIUrl, txtUrl.Text)
                    oList.Add(oDic)
                    If chkHasMultiUrl.Checked AndAlso grdUrl.RowCount > 0 Then
                        Dim i As Integer
                        For i = 0 To grdUrl.RowCount - 1
                            oDic = New Dictionary(Of String, String)
                            oDic.Add(cstUrlKeyLoginServer, grdUrl.Text(i, 1))
                            oDic.Add(cstUrlKeyBIUrl, grdUrl.Text(i, 2))
                            oList.Add(oDic)
                        Next
                    End If
                    Dim oStr As String = Newtonsoft.Json.JsonConvert.SerializeObject(oList)
                    ' Any textual difference from the stored JSON string marks BI as changed.
                    If oStr <> ModUIPubDef.g_oHome.BIUrl Then
                        m_bBiChanged = True
                    End If
                    ModUIPubDef.g_oHome.BIUrl = oStr
                Else
                    ModUIPubDef.g_oHome.UseBI = False
                    ModUIPubDef.g_oHome.BIUrl = ""
                End If
            Else
                ModUIPubDef.g_oHome.UseBI = False
                ModUIPubDef.g_oHome.BIUrl = ""
            End If

            '保存
            oHomeRepo = New ESHomeRepo
            ' A failed home-settings save is reported through EchoError, and execution continues
            ' to the next save.
            oHomeRepo.Connect(ModUIPubDef.g_newConnState, "", "")
            If oHomeRepo.Save(g_oHome, chkUpdateUsers.Checked) = False Then
                EchoError(oHomeRepo.ErrNumber, oHomeRepo.ErrDescription, "", True, 0)
            End If
            '保存初始密码
            oESSysSettingRepo = New ESSysSettingRepo
            oConnState = g_newConnState
            oConnState.db = "ESSystem"
            oESSysSettingRepo.Connect(oConnState, "", "")
            If Not oESSysSettingRepo.ResetPwd(g_oHome.ResetPwd) Then
                EchoError(oESSysSettingRepo.ErrNumber, oESSysSettingRepo.ErrDescription, "", True, 0)
            End If
            oESSheetPropRepo = New ESSheetPropRepo()
            oESSheetPropRepo.Connect(ModUIPubDef.g_newConnState, "", "")
            ' After either call, watermark errors are detected through ErrDescription and raised,
            ' which sends control to the Catch block so the dialog stays open.
            If chkWaterMarking.Checked AndAlso m_oESWaterMarking IsNot Nothing Then
                oESSheetPropRepo.SaveWaterMarking(m_oESWaterMarking)
            Else
                oESSheetPropRepo.DeleteWaterMarking("", 0)
            End If
            If (Not String.IsNullOrEmpty(oESSheetPropRepo.ErrDescription)) Then
                Err.Raise(oESSheetPropRepo.ErrNumber, , oESSheetPropRepo.ErrDescription)
            End If

            oESSyncLdapRepo = New ESSyncLdapRepo()
            oESSyncLdapRepo.Connect(ModUIPubDef.g_newConnState, "", "")
            ' A timed-sync task is saved only when both LDAP and timed sync are checked; the dept
            ' checkbox chooses which task type it runs as.
            If chkLD.Checked = True AndAlso chkTimingSync.Checked = True Then
                If chkSyncDept.Checked Then
                    m_oESSyncLdap.TaskType = CESEnum_AutoTaskType.cstAutoTaskSyncLdapDept
                Else
                    m_oESSyncLdap.TaskType = CESEnum_AutoTaskType.cstAutoTaskSyncLdap
                End If

                If oESSyncLdapRepo.Save(m_oESSyncLdap) = False Then
                    Err.Raise(oESSyncLdapRepo.ErrNumber, , oESSyncLdapRepo.ErrDescription)
                End If
                If chkTimingSync.Checked = True Then
                    SendESMsg(CESEnum_IMesop.cstMesopSyncLdap, "", "", "", "", "", "")
                End If
            ElseIf m_oESSyncLdap.Id > 0 Then
                If oESSyncLdapRepo.Delete(m_oESSyncLdap.Id) = False Then
                    Err.Raise(oESSyncLdapRepo.ErrNumber, , oESSyncLdapRepo.ErrDescription)
                End If
                If chkTimingSync.Checked = True Then
                    SendESMsg(CESEnum_IMesop.cstMesopSyncLdap, "", "", "", "", "", "")
                End If
            End If

            DialogResult = System.Windows.Forms.DialogResult.OK
            Me.Close()

        Catch ex As Exception
            EchoError(-1, ex.Message, Me.Text, True, 0)
        End Try
    End Sub

#End Region

#Region "外部客户选项"
    Private Sub cmdOpt_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOpt.Click
    End Sub
#End Region

End Class
End Namespace
