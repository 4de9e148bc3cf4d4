' Fills the system options dialog from the global settings when it loads. Each value in g_oHome is
' copied into its checkbox, text box or combo, and controls that depend on an unchecked option are
' disabled. It also reads the LDAP sync task record, the watermark record and, when the feature
' level allows, the BI address list stored as JSON. Work-section prompt styles stored in the
' three-number form are rebuilt as cell style XML and written back to g_oHome. Tabs are then
' removed according to g_newConnState.loginInfo.feature, and any exception stops the load and is
' reported through ErrorControl.
Option Strict Off
Option Explicit On

imports System.Xml
imports ESDm.Reports
Imports Ocx11.MyGrid
Imports Ocx11.MyMessageBox
Imports Ocx11.Enums

Imports Newtonsoft.Json
Imports Newtonsoft.Json.Linq
Imports Newtonsoft.Json.Converters

Namespace FenvaVex
Partial Public Class frmAdm_SysOption
    Inherits BaseDialogForm

    Private WithEvents chkSmtp As MetroFramework.Controls.MetroCheckBox
    Private WithEvents chkSms As MetroFramework.Controls.MetroCheckBox
    ''' <summary>
    ''' Tab pages are removed from this control at load time depending on the login feature level,
    ''' so page indexes can differ between sessions.
    ''' </summary>
    Private WithEvents SSTab1 As System.Windows.Forms.TabControl

    Private Sub frmAdm_SysOption_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Try
            chkFinger.Visible = True
            ' The unit letters must stay single characters, because the stored attachment limit is
            ' split by taking its last character as the unit.
            With cboAttLimit
                 .AddItem("B", "", True)
                 .AddItem("K", "", True)
                 .AddItem("M", "", True)
                 .AddItem("G", "", True)
                 .AddItem("T", "", True)
            End With

            Dim myReposMssql As New ESSyncLdapRepo
            myReposMssql.Connect(g_newConnState, "", "")
            ' The record loaded here is used further down only when LDAP is enabled, where an Id
            ' above zero means a scheduled sync task already exists.
            m_oESSyncLdap = myReposMssql.GetOne(g_newConnState.loginInfo.appId)


            With g_oHome
                chkDoMain.Checked = .DomainUser
                chkRole.Checked = .AllowRoleGrp
                chkOutUser.Checked = .AllowOuter
                chkFinger.Checked = .UseFingerPrint
                chkResetPwd.Checked = .ResetPwd
                '附件大小
                txtAttLimit.Enabled = False
                cboAttLimit.Enabled = False
                If .AttLimit <> "" Then
                    chkAttLimit.Checked = True
                    ' A stored limit keeps the number and the unit together, so "10M" gives "10"
                    ' in the text box and "M" in the unit combo; a one-character value leaves the
                    ' number empty.
                    txtAttLimit.Text = Strings.Left(.AttLimit, Len(.AttLimit) - 1)
                    cboAttLimit.Text = Strings.Right(.AttLimit, 1)
                Else
                    txtAttLimit.Text = ""
                    cboAttLimit.SelectedIndex = -1
                    chkAttLimit.Checked = False
                End If
                '域
                txtLDHost.Enabled = False
                txtLDPort.Enabled = False
                txtLDBaseDN.Enabled = False
                txtLDBindDN.Enabled = False
                txtLDPasswd.Enabled = False
                chkLDUidFirst.Enabled = False
                txtLDLoginNameProp.Enabled = False
                ' "cn" is only a default, and it is replaced by the stored property name when LDAP
                ' is enabled.
                txtLDLoginNameProp.Text = "cn"
                chkLD.Checked = .LDEnable
                If .LDEnable = True Then
                    txtLDHost.Text = .LDHost
                    txtLDPort.Text = .LDPort
                    txtLDBaseDN.Text = .LDBaseDN
                    txtLDBindDN.Text = .LDBindDN
                    txtLDPasswd.Text = .LDPasswd
                    chkLDUidFirst.Checked = .LDUidFirst
                    txtLDLoginNameProp.Text = .LDLoginNameProp
                    txtFilter.Text = .LDFilter


                    ' The task type decides whether department sync is shown as checked, and the
                    ' schedule description is shown read-only in text form.
                    If m_oESSyncLdap.Id > 0 Then
                        chkTimingSync.Checked = True
                        If m_oESSyncLdap.TaskType = CESEnum_AutoTaskType.budSyncLdapDept Then
                            chkSyncDept.Checked = True
                        End If
                        txtSche.Text = m_oESSyncLdap.Schedule.Description
                    End If

                End If
                chkSmtp.Checked = .UseSmtp
                chkSms.Checked = .UseSms
                ' The verification checkbox depends on SMS, and the code-period controls depend on
                ' verification, so the two checks must run in this order.
                If chkSms.Checked = False Then
                    chkVerify.Enabled = False
                    chkVerify.Checked = False
                Else
                    chkVerify.Checked = .SmsVerify
                End If
                If chkVerify.Checked = False Then
                    labVerCode.Enabled = False
                    nudVerTime.Enabled = False
                    labVerTime.Enabled = False
                End If
                ' The period is loaded even when its control is disabled, so turning verification
                ' on later shows the stored value.
                nudVerTime.Value = .SmsValidPeriod
                ' A MenuStyle matching neither case leaves both options at their designer state.
                Select Case .MenuStyle
                    Case CESEnum_MenuStyle.emsPercision
                        optMenuStyle0.Checked = True
                    Case CESEnum_MenuStyle.emsEasyUse
                        optMenuStyle1.Checked = True
                End Select

                chkHidHead.Checked = .HideHead
                chkHidGridline.Checked = .HideGridline
                chkHidEditBox.Checked = .HideEditbox
                chkSecurity.Checked = .Security
                chkDirectSql.Checked = .DirectSql
                chkWfConExec.Checked = .WfConExec
                '修改系统名称为动态加载
                chkSysName.Checked = .HasAppTitle
                txtSysName.Text = .AppTitle
                ' The background image option counts as on whenever a path is stored, since there
                ' is no separate flag for it.
                chkAppImage.Checked = (Not String.IsNullOrEmpty(.AppBackgroundImage))
                txtAppImage.Text = .AppBackgroundImage


                txtTxCloudId.Text = .TencentCloudId
                txtTxCloudKey.Text = .TencentCloudKey


                ' An empty caption leaves chkSysCaption and txtSysCaption at their designer
                ' values.
                If .AppWindowCaption <> "" Then
                    chkSysCaption.Checked = True
                    txtSysCaption.Text = .AppWindowCaption
                End If

                ' IIf returns 1 or 0 here, and with Option Strict Off that value is converted to
                ' the Boolean Checked property.
                ChkUseNFS.Checked = IIf(.NFSEnable = True, 1, 0)
                If .NFSEnable = True Then
                    ChkSaveFileInNFS.Checked = IIf(.SaveFileInNFS = True, 1, 0)
                    ChkNFSMenuEnabled.Checked = IIf(.NFSMenuEnable = True, 0, 1)
                Else
                    ' With NFS off, both dependent options are cleared and locked so they cannot
                    ' be set without enabling NFS first.
                    ChkSaveFileInNFS.Checked = False
                    ChkNFSMenuEnabled.Checked = False
                    ChkNFSMenuEnabled.Enabled = False
                    ChkSaveFileInNFS.Enabled = False
                End If
                chkUserAutoTask.Checked = .EnableUserAutoTask

                Dim workSectionPrompt = g_oHome.WorkSectionPromptStyle
                Dim style() As String
                Dim myDoc As New XmlDocument
                Dim root As XmlElement = Nothing
                Dim myStyle As XmlElement = Nothing
                Dim myElement As XmlElement = Nothing
                If Not String.IsNullOrEmpty(workSectionPrompt) Then
                    ' Two stored forms are accepted: three comma-separated numbers, or cell style
                    ' XML. The numeric form is used only when all three parts are numeric and at
                    ' least one is not "0"; "0,0,0" means no style. Every other non-empty value
                    ' goes to LoadXml and must be well-formed XML; otherwise the outer Catch
                    ' reports it and the rest of the load is skipped.
                    style = workSectionPrompt.Split(",")
                    '将新模式拆分为三个部分，边框类型，边框颜色，背景颜色

                    If style.Length = 3 AndAlso IsNumeric(style(0)) AndAlso IsNumeric(style(1)) AndAlso IsNumeric(style(2)) AndAlso (style(0) <> "0" OrElse style(1) <> "0" OrElse style(2) <> "0") Then
                        '写入可编辑样式
                        root = myDoc.CreateElement("cellstyles")
                        myStyle = myDoc.CreateElement("cellstyle")
                        myStyle.SetAttribute("target", "enabledit")
                        root.AppendChild(myStyle)
                        Dim borders As XmlElement

                        ' Worked example: "1,255,0" gives one enabledit cellstyle with four border
                        ' elements (Top, Right, Bottom, Left), each with linestyle 1, weight 2 and
                        ' color 255, and no fill element.
                        If style(0) <> "0" Then
                            borders = myDoc.CreateElement("borders")
                            myStyle.AppendChild(borders)
                            For i = 0 To 3
                                myElement = myDoc.CreateElement("border")
                                myElement.SetAttribute("position", IIf(i = 0, "Top", IIf(i = 1, "Right", IIf(i = 2, "Bottom", "Left"))))
                                myElement.SetAttribute("linestyle", style(0))
                                ' Only -4119 gets weight 4; every other non-zero line style,
                                ' listed or not, ends with weight 2.
                                If style(0) = "1" OrElse style(0) = "-4118" OrElse style(0) = "-4115" Then
                                    myElement.SetAttribute("weight", 2)
                                ElseIf style(0) = "-4119" Then
                                    myElement.SetAttribute("weight", 4)
                                Else
                                    myElement.SetAttribute("weight", 2)
                                End If
                                borders.AppendChild(myElement)
                                myElement = Nothing
                            Next
                        End If
                        ' If no line style was given, the borders element is created here with
                        ' colour only; otherwise the four borders built above are reused by
                        ' position.
                        If style(1) <> "0" Then
                            If borders Is Nothing Then
                                borders = myDoc.CreateElement("borders")
                                myStyle.AppendChild(borders)
                                For i = 0 To 3
                                    myElement = myDoc.CreateElement("border")
                                    myElement.SetAttribute("color", style(1))
                                    borders.AppendChild(myElement)
                                    myElement = Nothing
                                Next
                            Else
                                For i = 0 To 3
                                    myElement = borders.ChildNodes.Item(i)
                                    myElement.SetAttribute("color", style(1))
                                Next
                            End If
                        End If
                        If style(2) <> "0" Then
                            myElement = myDoc.CreateElement("fill")
                            myElement.SetAttribute("color", style(2))
                            myStyle.AppendChild(myElement)
                        End If
                        ' The numeric form is replaced in memory by the XML, so from here on the
                        ' setting holds only the XML form or an empty string.
                        g_oHome.WorkSectionPromptStyle = root.OuterXml
                        chkCaseEnableditStyle.Checked = True
                    ElseIf workSectionPrompt = "0,0,0" Then
                        g_oHome.WorkSectionPromptStyle = ""
                    Else
                        myDoc.LoadXml(workSectionPrompt)
                        ' Each target found in the stored XML ticks its checkbox, and the buttons
                        ' below follow those checkboxes.
                        If myDoc.DocumentElement.SelectSingleNode("cellstyle[@target='enabledit']") IsNot Nothing Then
                            chkCaseEnableditStyle.Checked = True
                        End If
                        If myDoc.DocumentElement.SelectSingleNode("cellstyle[@target='unabledit']") IsNot Nothing Then
                            chkCaseUnableditStyle.Checked = True
                        End If
                    End If
                End If
                btnCaseEnableditStyle.Enabled = chkCaseEnableditStyle.Checked
                btnCaseUnableditStyle.Enabled = chkCaseUnableditStyle.Checked

                Dim myUiOption = .UiOption
                txtMainTitle.Text = myUiOption.PrimaryTitle
                ' Order matters. The type combo is filled and set first, because
                ' InitCboMainDetails reads cboMainType.ItemData to decide which objects to list,
                ' and only then can the stored content id be selected.
                Call InitCboMainSetShowType()
                cboMainType.ItemData = myUiOption.PrimaryContentType
                Call InitCboMainDetails()
                cboMainDetails.ItemData = myUiOption.PrimaryContent
                chkSubShow.Checked = myUiOption.AdminDisplayAssistant
                txtSubTitle.Text = myUiOption.AssistantTitle
                ' Same order as the main pair: the sub details list is built from the sub type
                ' just selected.
                Call InitCboSubSetShowType()
                cboSubType.ItemData = myUiOption.AssistantContentType
                Call InitCboSubDetails()
                cboSubDetails.ItemData = myUiOption.AssistantContent
            End With

            '-----WaterMarking
            m_oESWaterMarking = SimpleQry.GetWaterMarking("", 0)
            If m_oESWaterMarking Is Nothing Then
                chkWaterMarking.Checked = False
                btnWaterMarkingSetting.Enabled = False
            Else
                chkWaterMarking.Checked = True
                btnWaterMarkingSetting.Enabled = True
            End If
            '-----

            '-----BI
            If g_newConnState.loginInfo.feature >= 6 Then
                Call InitBIInfo()

            Else
                SSTab1.TabPages.Remove(tpBI)
            End If

            ' Both feature checks run one after the other, so at level 0 or below the BI, NFS and
            ' Cloud tabs are all removed and several options are forced off.
            If g_newConnState.loginInfo.feature <= 0 Then
                chkFinger.Visible = False
                chkSmtp.Enabled = False
                chkSmtp.Checked = False
                chkWaterMarking.Enabled = False
                chkWaterMarking.Checked = False
                btnWaterMarkingSetting.Enabled = False
                chkUserAutoTask.Enabled = False
                chkUserAutoTask.Checked = False
                SSTab1.TabPages.Remove(tpNFS)
                SSTab1.TabPages.Remove(tpCloud)
            End If
            ' The first remaining tab is selected after removals, so the dialog never opens on a
            ' page that was removed.
            SSTab1.SelectedIndex = 0
        Catch ex As Exception
            ' Any failure above ends the load here, leaving the controls filled only up to the
            ' failing step.
            ErrorControl.EchoError(-1, ex.Message, Me.Text, True, 0)
        End Try
    End Sub

    ''' <summary>
    ''' Loads BI settings. BIUrl is a JSON array whose first element gives the single BI address,
    ''' and each further element gives a login server and BI URL pair for one grid row.
    ''' </summary>
    Private Sub InitBIInfo()
        If g_oHome.UseBI Then
            chkUseBI.Checked = True
        End If
        pnlUrl.Visible = False
        grdUrl.AddCol("ES服务器地址", 100, CESEnum_GridColEditStyle.CellEdit, CESEnum_GridColDataType.CesString, DataGridViewContentAlignment.MiddleCenter, -1, DataGridViewColumnSortMode.Automatic, False, True, False, "", DataGridViewImageCellLayout.Normal)
        grdUrl.AddCol("BI 网址", 170, CESEnum_GridColEditStyle.CellEdit, CESEnum_GridColDataType.CesString, DataGridViewContentAlignment.MiddleCenter, -1, DataGridViewColumnSortMode.Automatic, False, True, False, "", DataGridViewImageCellLayout.Normal)
        ' One default row for the current server is shown first, so the grid is not empty when no
        ' multi-server list is stored.
        grdUrl.RowCount = 1
        Call NewRowOfGrdUrl(0)

        Dim myS併資料中心 = g_oHome.BIUrl
        If String.IsNullOrEmpty(myS併資料中心) Then
            Return
        End If
        ' The stored text must be a JSON array; another JSON shape cannot be assigned to JArray
        ' and would raise an error that the form's load handler reports.
        Dim myJsonArray As JArray = JsonConvert.DeserializeObject(myS併資料中心)
        If myJsonArray.Count = 0 Then Return
        txtUrl.Text = CType(myJsonArray(0).Item(cstUrlKeyBIUrl), String)
        If myJsonArray.Count <= 1 Then
            Return
        End If
        '此时，含有多个ES服务器
        chkHasMultiUrl.Checked = True

        ' Element 0 goes to txtUrl, so a three-element array gives two grid rows, filled from
        ' elements 1 and 2 into rows 0 and 1.
        grdUrl.RowCount = myJsonArray.Count - 1
        For i As Integer = 1 To myJsonArray.Count - 1
            grdUrl.SetRow(i - 1, myJsonArray(i).Item(cstUrlKeyLoginServer), myJsonArray(i).Item(cstUrlKeyBIUrl))
        Next
    End Sub

    Private Sub NewRowOfGrdUrl(ByVal r As Integer)
        grdUrl.SetRow(r, g_newConnState.server, String.Format("http://{0}/ESBI", g_newConnState.server))
    End Sub

    Private Sub InitCboMainSetShowType()
        cboMainType.AddItem(CESEnum_UserContentType.ctNone, " ", True)
        cboMainType.AddItem(CESEnum_UserContentType.ctObject, ResourceControl.LoadResString("R37662"), True)
        cboMainType.AddItem(CESEnum_UserContentType.ctUrl, ResourceControl.LoadResString("R37663"), True)
        cboMainType.AddItem(CESEnum_UserContentType.ctWcm, ResourceControl.LoadResString("R37664"), True)
    End Sub

    ''' <summary>
    ''' Unlike the main combo, the sub combo offers no object type, so its details can only be
    ''' packages.
    ''' </summary>
    Private Sub InitCboSubSetShowType()
        cboSubType.AddItem(CESEnum_UserContentType.ctNone, " ", True)
        cboSubType.AddItem(CESEnum_UserContentType.ctUrl, ResourceControl.LoadResString("R37663"), True)
        cboSubType.AddItem(CESEnum_UserContentType.ctWcm, ResourceControl.LoadResString("R37664"), True)
    End Sub
    ''' <summary>
    ''' Rebuilds the main details list from the selected main type: object type lists translate
    ''' objects, WCM type lists packages, and any other type empties and disables the list. It is
    ''' called both at load and whenever the type selection changes.
    ''' </summary>
    Private Sub InitCboMainDetails()
        Dim oBOs As cBOs
        Dim oBO As cBO
        Dim i As Integer, lBOType As CESEnum_objType
        ' Clearing first stops entries from earlier type selections building up when the user
        ' switches types.
        cboMainDetails.Clear()
        lBOType = CESEnum_objType.cesUnknown
        oBOs = New cBOs
        If cboMainType.ItemData = CESEnum_UserContentType.ctObject Then
            cboMainDetails.Enabled = True
            lBOType = CESEnum_objType.cesTranslate
        Else
            If cboMainType.ItemData = CESEnum_UserContentType.ctWcm Then
                cboMainDetails.Enabled = True
                lBOType = CESEnum_objType.cesPackage
            Else
                cboMainDetails.Enabled = False
                Exit Sub
            End If
        End If

        If lBOType = CESEnum_objType.cesUnknown Then
            oBOs = SimpleQry.GetAllBOs(1, g_newConnState.loginInfo.userId, 0)
        Else
            oBOs = SimpleQry.GetAllBOs(1, g_newConnState.loginInfo.userId, 0, lBOType)
        End If

        For i = 0 To oBOs.Count - 1
            oBO = oBOs.Item(i)
            cboMainDetails.AddItem(oBO.ObjId, oBO.Name, True)
        Next
    End Sub

    ''' <summary>
    ''' Rebuilds the sub details list, which is filled only when the sub type is WCM and then holds
    ''' the packages visible to the current user.
    ''' </summary>
    Private Sub InitCboSubDetails()
        Dim oBOs As cBOs
        Dim oBO As cBO
        Dim i As Integer, lBOType As CESEnum_objType
        cboSubDetails.Clear()
        If cboSubType.ItemData <> CESEnum_UserContentType.ctWcm Then
            cboSubDetails.Enabled = False
            Exit Sub
        Else
            cboSubDetails.Enabled = True
        End If

        lBOType = CESEnum_objType.cesPackage
        oBOs = New cBOs
        oBOs = SimpleQry.GetAllBOs(1, g_newConnState.loginInfo.userId, 0, lBOType)

        For i = 0 To oBOs.Count - 1
            oBO = oBOs.Item(i)
            cboSubDetails.AddItem(oBO.ObjId, oBO.Name, True)
        Next
    End Sub

    Private Sub cboMainType_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cboMainType.SelectedIndexChanged
        InitCboMainDetails()
    End Sub

    Private Sub cboSubType_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboSubType.SelectedIndexChanged
        InitCboSubDetails()
    End Sub

    ''' <summary>
    ''' Returns True when at least one NFS folder has UseFor equal to 1, and False when there are
    ''' none, including when the repository returns no folders.
    ''' </summary>
    Private Shared Function ExistSystemNFSFolder() As Boolean
        Dim nCount As Integer

        Dim oNFSFolderRepos As New NFSFolderRepo()
        oNFSFolderRepos.Connect(g_newConnState, "", "")
        Dim oNFSFolders = oNFSFolderRepos.GetAll(Nothing)
        Dim oNFSFolder As cNFSFolder
        Dim i As Integer

        ExistSystemNFSFolder = False
        nCount = 0

        For i = 0 To oNFSFolders.Count - 1
            oNFSFolder = oNFSFolders.Item(i)
            If oNFSFolder.UseFor = 1 Then
                nCount += 1
            End If
        Next
        If nCount > 0 Then ExistSystemNFSFolder = True

        oNFSFolder = Nothing
        oNFSFolders = Nothing
    End Function
End Class
End Namespace
