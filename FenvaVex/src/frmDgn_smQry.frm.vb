' Provides the dialog that creates or edits a query command: its name and description, its
' parameter list, a reply format containing ${name} placeholders, a data source with join and
' filter conditions, result variable values, and two access lists (who may design it and which
' roles or users may query it). ShowAndReturn stores the id and mode before ShowDialog, because
' the Load handler reads both to decide between loading a stored command and seeding a new one.
' Each editor button opens a sub-dialog over the m_s* strings and then calls RefreshSend, which
' rebuilds the readable summary and the default test text. Save and test both go through GetMsg,
' which runs CheckInfo and then copies the form state into a command object before the repository
' saves or executes it.
Namespace FenvaVex
Friend Class frmDgn_smQry
    Inherits BaseDialogForm

    ''' <summary>
    ''' Query-permission grid columns, as used with Text and CellReadonly. The four zero-width
    ''' columns added in Load hold Id, DeptIds, AuthId and AuthType in this order. AuthType 0 marks
    ''' a role row and 1 a user row.
    ''' </summary>
    Private Enum CESEnum_GrdQry
        Names = 1
        DeptScope
        Id
        DeptIds
        AuthId
        AuthType
    End Enum
    ''' <summary>
    ''' Designer grid columns. UserId is the column FindRow searches to avoid listing a designer
    ''' twice.
    ''' </summary>
    Private Enum CESEnum_grdDesign
        UserName = 1
        UserId
    End Enum
    '----数据变量
    Private m_iId As Integer = 0 'GetData时接受传入的参数
    ''' <summary>
    ''' XML whose root element's children each carry a "name" attribute; GetParam joins those names
    ''' with "#".
    ''' </summary>
    Private m_sParams As String = "" '短信命令参数
    ''' <summary>
    ''' XML with a &lt;vars&gt; root holding one &lt;var name="..."&gt; per placeholder, its inner
    ''' text being the value. MakeVars rebuilds it from the ${...} markers in txtRecv.
    ''' </summary>
    Private m_sVars As String = "" '格式定义的结果变量
    Private m_sDS As String = "" '数据源
    ''' <summary>
    ''' XML whose root children carry "left", "op" and "right" attributes; ConvertJoin turns it into
    ''' readable text.
    ''' </summary>
    Private m_sJoinCond As String = "" '连接条件
    Private m_sFilter As String = "" '筛选条件

    Private m_oMsg As New ESSmCmdQry '短信命令
    Private m_oRepo As New ESSmCmdQryRepo '查询短信命令仓储
    ''' <summary>
    ''' Designers from SimpleQry.GetDesigners. SetDesignAuth looks them up both by name and by
    ''' index.
    ''' </summary>
    Private m_oUs As New ESUsers      '查询结果（可设计）

    ''' <summary>
    ''' When True, Load removes two tabs and hides Save As, GetQrySms fills only name, description
    ''' and query permissions, and CheckInfo and GetMsg skip every content field, so only the query
    ''' access list is saved.
    ''' </summary>
    Private m_bOnlyAuth As Boolean = False '是否只读模式：只查看设计权限和查询权限时为TRUE

    ''' <summary>
    ''' Both fields must be set before ShowDialog, since the Load handler runs inside it and reads
    ''' them. If an exception is caught, the message is shown and the function returns its default,
    ''' DialogResult.None.
    ''' </summary>
    Public Overloads Function ShowAndReturn(ByVal id As Integer, _
                                Optional ByVal isAuthOnly As Boolean = False) As DialogResult
        Try
            m_iId = id
            m_bOnlyAuth = isAuthOnly
            ShowAndReturn = Me.ShowDialog()
            If ShowAndReturn = Windows.Forms.DialogResult.OK Then
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Function

    ''' <summary>The class a new command lands in (CMControl.EditSMQry: the designer's selected class).</summary>
    Friend Sub SetClass(ByVal classId As Integer)
        ' For a new command (id 0) m_oMsg is kept through Load, so the class set here goes out
        ' with the save. When id is greater than 0, GetQrySms replaces m_oMsg with the stored
        ' command.
        m_oMsg.ClassId = classId
    End Sub

    ''' <summary>
    ''' Runs the current definition against the sample text in txtTest and shows the returned
    ''' variables. A separate msgT is used so m_oMsg keeps its state, and bTest makes GetMsg skip
    ''' the access-list checks and copies. CheckInfo still runs MakeVars, so m_sVars is resynced
    ''' with the reply format.
    ''' </summary>
    Private Sub cmdTest_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdTest.Click

        If PubFunc.ClearSpecChar(txtTest.Text) = "" Then Exit Sub
        Dim msgT As New ESSmCmdQry
        On Error GoTo L1
        '获取短信命令
        If Not GetMsg(m_oMsg.Id, PubFunc.ClearSpecChar(txtCmd.Text), msgT, True) Then Exit Sub
        '短信解析
        If Not m_oRepo.Execute_Test(msgT, PubFunc.ClearSpecChar(txtTest.Text)) Then
            ' A failed test raises the repository's error so the L1 handler shows it. Resume L0
            ' then releases msgT.
            Err.Raise(m_oRepo.ErrNumber, , m_oRepo.ErrDescription)
        End If
        '显示返回结果
        Call ErrorControl.EchoMsg(msgT.RtnVars, False, ResourceControl.LoadResString("R21699"))

L0:
        msgT = Nothing
        Exit Sub
L1:
        Call ErrorControl.EchoError(Err.Number, Err.Description, Me.Text)
        Resume L0
    End Sub

    Private Sub frmDgn_smQry_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        On Error GoTo L1
        ' Auth-only mode hides the content and design tabs. The designer grid is then neither
        ' configured nor filled, which is why GetMsg skips GetDesignAcl in this mode.
        If m_bOnlyAuth Then
            SSTab1.TabPages.Remove(_SSTab1_TabPage0)
            SSTab1.TabPages.Remove(_SSTab1_TabPage2)
            cmdSaveAs.Visible = False
        End If

        With Me.grdQry
            .ClearCols()
            .AddCol(ResourceControl.LoadResString("21635"), 120)
            .AddCol(ResourceControl.LoadResString("21636"), 300, _
                    Ocx11.MyGrid.CESEnum_GridColEditStyle.EditByPopupClick)
            ' Hidden columns for Id, DeptIds, AuthId and AuthType, matching CESEnum_GrdQry from
            ' column 3 on.
            .AddCol("", 0)
            .AddCol("", 0)
            .AddCol("", 0)
            .AddCol("", 0)
            .ChkMultiSelect = True
        End With


        '对于只查看设计权限和查询权限的情况
        If Not m_bOnlyAuth Then
            With Me.grdDesign
                .ClearCols()
                .AddCol(ResourceControl.LoadResString("21637"), 480)
                .AddCol("", 0)
            End With
            Call GetAllDesigner()
        End If

        ' The repository must be connected before GetQrySms calls GetOne and before CheckInfo
        ' later calls CheckUnique.
        m_oRepo.Connect(g_newConnState)

        Dim oDesignAci As New cBODesignAci
        ' A new command starts with the current user as its only designer. SetDesignAuth then
        ' shows that row checked and read-only, so the creator cannot uncheck themself.
        If m_iId > 0 Then  '修改
            Call GetQrySms()
        Else
            With oDesignAci
                .DesignerId = goUser.Id
                .DesignerName = goUser.Name
            End With
            m_oMsg.DesignAcl.Add(oDesignAci)
            Call SetDesignAuth()
        End If
        grdDesign.AutoResizeColumns()
        ' txtPara has already been rebuilt by RefreshSend through the TextChanged handlers, so the
        ' test text starts as the command plus its parameters.
        txtTest.Text = txtPara.Text '测试用短信命令参数默认为其自身

L0:
        Exit Sub
L1:
        Call ErrorControl.EchoError(Err.Number, Err.Description, Me.Text)
        Resume L0
    End Sub

    '取得所有的设计者
    Private Sub GetAllDesigner()
        On Error GoTo L1
        ' Fills m_oUs before SetDesignAuth needs it. On failure the error is shown and m_oUs keeps
        ' its previous list.
        m_oUs = SimpleQry.GetDesigners()
L0:
        Exit Sub
L1:
        Call ErrorControl.EchoError(Err.Number, Err.Description, Me.Text)
        Resume L0
    End Sub

    Private Sub GetQrySms()
        On Error GoTo L1
        ' A Nothing result means the repository failed; raising its error sends control to L1, so
        ' no field is filled from a missing command.
        m_oMsg = m_oRepo.GetOne(m_iId, True)
        If m_oMsg Is Nothing Then
            Err.Raise(m_oRepo.ErrNumber, , m_oRepo.ErrDescription)
        End If
        txtCmd.Text = m_oMsg.Name
        txtDesc.Text = m_oMsg.CmdDesc '描述
        ' Setting txtCmd and txtRecv fires their TextChanged handlers, which call RefreshSend
        ' while the data-source fields may still be stale. The explicit RefreshSend below runs
        ' once every m_s* field is loaded.
        If m_bOnlyAuth = False Then
            m_sParams = m_oMsg.QryParams
            txtPara.Tag = GetParam()
            ' Example: command "QRY" with parameters a and b gives Tag "a#b" and Text "QRY#a#b".
            ' With no parameters the text is just "QRY".
            txtPara.Text = IIf(txtPara.Tag = "", txtCmd.Text, txtCmd.Text & "#" & txtPara.Tag)
            txtRecv.Text = m_oMsg.RtnSyntax
            m_sVars = m_oMsg.FillManner
            m_sDS = m_oMsg.DataSrc
            m_sJoinCond = m_oMsg.JoinCond
            m_sFilter = m_oMsg.Filter

            Call RefreshSend()

            Call SetDesignAuth()
        End If
        '设定权限查看
        Call SetAuthQry()

L0:
        Exit Sub
L1:
        Call ErrorControl.EchoError(Err.Number, Err.Description, Me.Text)
        Resume L0
    End Sub

    '设置权限设计者
    Private Sub SetDesignAuth()
        On Error GoTo L1
        Dim blnLoop As Boolean
        Dim i, iRow As Integer
        Dim oDesignAci As cBODesignAci
        Dim oUser As ESUser
        With Me.grdDesign
            ' One checked row per stored designer comes first; the second loop then appends
            ' unchecked rows for the remaining known designers.
            .RowCount = m_oMsg.DesignAcl.Count
            For i = 0 To .RowCount - 1
                oDesignAci = m_oMsg.DesignAcl.Item(i)
                oUser = m_oUs.Item(oDesignAci.DesignerName)
                ' A row is left editable only when its designer is found in m_oUs and is not the
                ' current user. The current user's own row and any designer not in m_oUs become
                ' read-only.
                blnLoop = Not oUser Is Nothing
                If (blnLoop) Then blnLoop = Not (oUser.Id = goUser.Id)
                If (Not blnLoop) Then
                    '设置不可更改
                    .Rows(i).ReadOnly = True
                End If
                '设置信息
                .SetRow(i, True, oDesignAci.DesignerName, _
                     oDesignAci.DesignerId)

            Next i
            For i = 0 To m_oUs.Count - 1
                oUser = m_oUs.Item(i)
                ' Skips users already listed by the first loop, so every designer appears exactly
                ' once.
                iRow = .FindRow(CESEnum_grdDesign.UserId, oUser.Id, 0)
                If (iRow < 0) Then
                    .RowCount = .RowCount + 1
                    .SetRow(.RowCount - 1, , oUser.Name, _
                             oUser.Id)
                End If
            Next i
        End With

L0:
        oUser = Nothing
        Exit Sub
L1:
        Call ErrorControl.EchoError(Err.Number, Err.Description, Me.Text)
        Resume L0
    End Sub

    '格式化参数
    Private Function GetParam() As String
        GetParam = ""
        Dim xmlNode As Xml.XmlElement
        Dim xmlParams As Xml.XmlElement
        Dim xmlDoc As New Xml.XmlDocument
        On Error GoTo L1
        ' No parameters yields an empty string, which makes txtPara just the command name.
        If m_sParams = "" Then Exit Function

        ' Any failure here, such as malformed XML or a child node that is not an element, goes to
        ' L1 and returns "".
        xmlDoc.LoadXml(m_sParams)
        xmlParams = xmlDoc.DocumentElement
        For Each xmlNode In xmlParams.ChildNodes
            GetParam = GetParam & "#" & xmlNode.GetAttribute("name")
        Next
        ' Drops the leading "#": children named a and b give "#a#b", which becomes "a#b".
        GetParam = Mid(GetParam, 2)
L0:
        xmlNode = Nothing
        xmlParams = Nothing
        xmlDoc = Nothing
        Exit Function
L1:
        GetParam = ""
        Call ErrorControl.EchoError(Err.Number, Err.Description, Me.Text)
        Resume L0
    End Function

    '设定权限查看
    Private Sub SetAuthQry()
        On Error GoTo L0
        Dim oAcl As cBOAci
        Dim i As Integer
        Dim sIds As String
        Dim sNames As String
        With grdQry
            .RowCount = m_oMsg.Acl.Count
            For i = 0 To m_oMsg.Acl.Count - 1
                oAcl = m_oMsg.Acl.Item(i)
                sIds = oAcl.DeptIds
                sNames = oAcl.DeptNames
                ' A role row with no departments is shown with the "unrestricted" text instead of
                ' an empty cell.
                If sIds = "" And oAcl.AuthBy = 0 Then sNames = ResourceControl.LoadResString("R21638", "不限")

                .SetRow(i, False, oAcl.Name, _
                    sNames, oAcl.Id, _
                    sIds, oAcl.AuthId, oAcl.AuthBy)
                ' User rows carry no department scope, so their scope cell is locked.
                If oAcl.AuthBy = 1 Then
                    grdQry.CellReadonly(i, CESEnum_GrdQry.DeptScope) = True
                End If
            Next i
        End With
        Exit Sub
L0:
        Call ErrorControl.EchoError(Err.Number, Err.Description, Me.Text)
    End Sub

    ''' <summary>
    ''' Rebuilds rtxDesc from the current fields and also recomputes txtPara.Tag and txtPara.Text.
    ''' Every editor calls it after a change, and GetMsg later saves rtxDesc.Rtf as QryDesc.
    ''' </summary>
    Private Sub RefreshSend()
        Dim sLine1, sLine2 As String
        sLine1 = "" : sLine2 = ""

        txtPara.Tag = GetParam()
        txtPara.Text = IIf(txtPara.Tag = "", txtCmd.Text, txtCmd.Text & "#" & txtPara.Tag)
        If txtPara.Text <> "" Then
            sLine1 = ResourceControl.LoadResString("21639") & txtPara.Text '写入短信命令参数
        End If

        '写入回复短信格式
        If txtRecv.Text <> "" Then
            sLine1 = sLine1 & vbCrLf & ResourceControl.LoadResString("21640") & txtRecv.Text
        End If

        '写入数据源信息
        If m_sDS <> "" Then
            sLine1 = sLine1 & vbCrLf & ResourceControl.LoadResString("21641")
            ' The data source name is placed into the 21642 template. When a join or filter
            ' exists, the next step replaces this with the 21643 template instead.
            sLine2 = ErrorControl.GetErrMsg(ResourceControl.LoadResString("21642"), m_sDS)
        End If
        If m_sJoinCond <> "" Or m_sFilter <> "" Then
            sLine2 = ErrorControl.GetErrMsg(ResourceControl.LoadResString("21643"), m_sDS)
        End If
        ' sLine2 is appended even when empty, which leaves a blank line.
        sLine1 = sLine1 & vbCrLf & sLine2

        '连接条件
        If m_sJoinCond <> "" Then
            ' Join and filter are each written on their own line inside angle brackets; the join
            ' is first turned into readable text.
            sLine1 = sLine1 & vbCrLf + "<" + ResourceControl.LoadResString("21644") + ConvertJoin(m_sJoinCond) & ">"
        End If
        '过滤条件
        If m_sFilter <> "" Then
            sLine1 = sLine1 & vbCrLf + "<" + ResourceControl.LoadResString("21645") + m_sFilter & ">"
        End If

        '格式定义的结果变量
        If m_sVars <> "" Then
            ' ConvertVar returns each variable on its own indented line, so the list starts below
            ' the heading.
            sLine1 = sLine1 & vbCrLf & ResourceControl.LoadResString("21646") & ConvertVar(m_sVars)
        End If
        '写入文本框
        rtxDesc.Text = sLine1
    End Sub

    '对命令输入的有效性进行判断
    Private Sub txtCmd_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCmd.KeyPress
        ' Keys are rejected once the text already exceeds 49 characters, so typing stops at 50.
        ' Backspace is still allowed. CheckInfo applies the same 50-character limit when saving.
        If txtCmd.Text.Length > 49 And e.KeyChar <> ChrW(Keys.Back) Then
            e.Handled = True
        End If
    End Sub


    Private Sub txtCmd_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCmd.TextChanged
        ' Any name change refreshes the summary and resets the test text to the new command form.
        Call RefreshSend()
        txtTest.Text = txtPara.Text '测试用短信命令参数默认为其自身
    End Sub

    Private Sub txtRecv_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtRecv.TextChanged
        Call RefreshSend()
    End Sub

    '将连接条件变为中文说明
    Private Function ConvertJoin(ByVal joinSpec As String) As String
        ConvertJoin = ""
        Dim xelJoin As Xml.XmlElement
        Dim xdcJoin As New Xml.XmlDocument
        Dim iCount As Integer
        Dim i As Integer
        Dim sItem As String

        On Error GoTo L1

        ' Each root child becomes left, op and right joined directly, and items after the first
        ' are separated by the 21647 resource word with a space on each side. Two items give
        ' "a.x=b.y <word> a.z=b.w". A parse failure returns "".
        xdcJoin.LoadXml(joinSpec)
        iCount = xdcJoin.DocumentElement.ChildNodes.Count
        For i = 0 To iCount - 1
            xelJoin = xdcJoin.DocumentElement.ChildNodes.Item(i)
            sItem = xelJoin.GetAttribute("left") & xelJoin.GetAttribute("op") & _
                xelJoin.GetAttribute("right")
            If i = 0 Then
                ConvertJoin = sItem
            Else
                ConvertJoin = ConvertJoin & " " & ResourceControl.LoadResString("21647") & " " & sItem
            End If
        Next i
L0:
        xelJoin = Nothing
        xdcJoin = Nothing
        Exit Function
L1:
        ConvertJoin = ""
        Call ErrorControl.EchoError(Err.Number, Err.Description, Me.Text)
        Resume L0
    End Function

    '将格式定义的结果变量变为中文说明
    Private Function ConvertVar(ByVal varSpec As String) As String
        Dim xelVar As Xml.XmlElement
        Dim xdcVar As New Xml.XmlDocument
        Dim xelVarList As Xml.XmlElement
        Dim sRtnVar As String

        On Error GoTo L1
        sRtnVar = ""
        xdcVar.LoadXml(varSpec)
        xelVarList = xdcVar.DocumentElement
        For Each xelVar In xelVarList.ChildNodes
            ' Each entry becomes a new line, indented eight spaces, of the form name=value, taken
            ' from the var's inner text.
            sRtnVar = sRtnVar & vbCrLf & Space(8) & xelVar.GetAttribute("name") & "=" & xelVar.InnerText
        Next xelVar
        ConvertVar = sRtnVar
L0:
        xelVar = Nothing
        xelVarList = Nothing
        xdcVar = Nothing
        Exit Function
L1:
        Call ErrorControl.EchoError(Err.Number, Err.Description, Me.Text)
        Resume L0
    End Function

    '定义参数
    Private Sub cmdParam_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdParam.Click
        Dim frmDgnParams As New frmDgn_smQry_Paras
        ' The parameter dialog receives m_sParams. On OK the summary and the default test text are
        ' rebuilt so the new parameter names appear in txtPara.
        If frmDgnParams.ShowAndReturn(m_sParams).Equals(Windows.Forms.DialogResult.OK) Then
            Call RefreshSend()
            txtTest.Text = txtPara.Text '测试用短信命令参数默认为其自身
        End If
        frmDgnParams = Nothing
    End Sub

    '定义结果变量
    Private Sub cmdVar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdVar.Click
        Dim frmDgnRtnVars As New frmDgn_smQry_RtnVars
        Dim sVar As String = ""
        If frmDgnRtnVars.ShowAndReturn(sVar) = Windows.Forms.DialogResult.OK Then
            ' Replaces the selection in the reply format with a " ${name}" marker. MakeVars later
            ' finds these markers, and the TextChanged handler refreshes the summary.
            txtRecv.SelectedText = " ${" & sVar & "}"
        End If
        frmDgnRtnVars = Nothing
    End Sub

    '定义数据源
    Private Sub cmdDS_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdDS.Click
        Dim frmDgnTble As New frmDgn_TRule_Table
        Dim sB4DS As String
        ' The previous data source is kept so that, once the table dialog returns, filter and
        ' variable values that depend on removed tables can be cleared.
        sB4DS = m_sDS

        '获取数据源的内容
        Dim ClnDgt As New cExpressionWrapper
        Dim rtDtModi As String
        Dim nTable As Integer
        Dim xmlNode1 As Xml.XmlElement
        Dim xmlDoc As New Xml.XmlDocument
        Dim xmlVarList As Xml.XmlElement

        If frmDgnTble.ShowAndReturn(m_sDS, m_sJoinCond, "") = Windows.Forms.DialogResult.OK Then
            '查看一下数据源是否有变化,如果有要清除与变化的表格相关的条件
            If sB4DS <> "" And sB4DS <> m_sDS Then
                ' rtDtModi is what PubFunc.SetMinus returns for the old source minus the new one.
                ' Cleanup runs only when it is non-empty and only when a source existed before.
                rtDtModi = PubFunc.SetMinus(sB4DS, m_sDS)
                If (rtDtModi) <> "" Then

                    ClnDgt.Conn(g_newConnState)
                    '超过一个表的情况，首先要清除与变化的表格相关的条件
                    '清除筛选条件
                    If m_sFilter <> "" Then ClnDgt.removeDt(rtDtModi, m_sFilter)

                    '清除结果变量定义
                    If m_sVars <> "" Then
                        xmlDoc.LoadXml(m_sVars)
                        xmlVarList = xmlDoc.DocumentElement
                        ' Walks backwards so removing a node does not shift the positions of nodes
                        ' not yet visited. With three vars the indices checked are 2, 1, then 0.
                        For nTable = xmlVarList.ChildNodes.Count To 1 Step -1
                            xmlNode1 = xmlVarList.ChildNodes.Item(nTable - 1)
                            ' A var whose value expression refers to a removed table is dropped as
                            ' a whole.
                            If ClnDgt.checkDtInsExp(rtDtModi, xmlNode1.InnerText) Then
                                xmlVarList.RemoveChild(xmlNode1) '删掉格式定义的结果变量的【值】
                            End If
                        Next
                        ' An emptied list is stored as "" rather than an empty <vars/>, which is
                        ' what cmdSetVar_Click and CheckInfo test for.
                        If xmlVarList.HasChildNodes Then
                            m_sVars = xmlVarList.OuterXml
                        Else
                            m_sVars = ""
                        End If
                    End If
                End If
            End If
            Call RefreshSend()
        End If
        frmDgnTble = Nothing
    End Sub

    '定义筛选条件
    Private Sub cmdFilter_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdFilter.Click
        ' A filter can only be defined over a data source; the expression dialog receives the
        ' parameters and the source and builds a boolean expression.
        If m_sDS = "" Then Exit Sub
        Dim frmDgnExp As New frmDgn_Exp
        frmDgnExp.Params = m_sParams
        If frmDgnExp.ShowAndReturn(m_sFilter, False, Enum_ExpDataType.ftBool, Enum_esExpUseFor.ufTRSmsQry, _
                                   Enum_ExpDataType.ftBool, m_sDS) _
            = Windows.Forms.DialogResult.OK Then

            Call RefreshSend()
        End If
        frmDgnExp = Nothing
    End Sub

    '设定填充方式
    Private Sub cmdSetVar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdSetVar.Click
        Dim frmDgnFillVar As New frmDgn_smQry_RtnList
        ' Brings m_sVars in line with the ${...} markers in the reply format first. If the reply
        ' format has none, there is nothing to fill and the dialog is not shown.
        MakeVars()
        If m_sVars = "" Then Exit Sub
        If frmDgnFillVar.ShowAndReturn(m_sVars, m_sDS) = Windows.Forms.DialogResult.OK Then
            Call RefreshSend()
        End If
        frmDgnFillVar = Nothing
    End Sub

    '制造parameter, 从回复的文本中取
    Private Sub MakeVars(Optional ByRef noVar As String = "")
        Dim xmlDoc As New Xml.XmlDocument
        Dim xmlNode1, xmlNodeNew As Xml.XmlElement
        Dim xmlVars As Xml.XmlElement
        Dim sChar1, sChar2 As String
        Dim iPos As Integer
        Dim sRet As String
        Dim sVarName As String
        Dim sNoVar As String = ""
        '初始化
        xmlNode1 = Nothing : xmlVars = Nothing

        On Error GoTo L1
        '获取已定义项
        If m_sVars <> "" Then
            ' Existing definitions are parsed only so their values can be carried over to the
            ' rebuilt list.
            xmlDoc.LoadXml(m_sVars)
            xmlVars = xmlDoc.DocumentElement
        End If
        ' Reloading the same XmlDocument keeps the old var elements owned by it, so AppendChild
        ' below can move them into the new root without importing.
        xmlDoc.LoadXml("<vars/>")
        xmlNodeNew = xmlDoc.DocumentElement
        '搜寻替换变量的标记
        sChar1 = "${" : sChar2 = "}"
        sRet = txtRecv.Text
        ' Scan example: "Total ${a}, ${b}" finds "${" at 7, leaves "a}, ${b}", finds "}" at 2 and
        ' reads name "a". The remainder ", ${b}" then yields "b". A "${" without a closing "}"
        ' ends the scan unless another "${" follows.
        iPos = InStr(sRet, sChar1)
        Do While iPos > 0
            sRet = Mid(sRet, iPos + 2)
            iPos = InStr(sRet, sChar2)
            If iPos > 0 Then '找到了
                sVarName = Strings.Left(sRet, iPos - 1)
                ' "${}" gives an empty name and is skipped.
                If sVarName <> "" Then
                    ' 判断calNode1是否存在
                    If Not xmlVars Is Nothing Then
                        ' A name already defined is moved with its value into the new list, so the
                        ' old list no longer has it.
                        xmlNode1 = xmlVars.SelectSingleNode("var[@name=" & XPathLiteral(sVarName) & "]")
                    End If
                    If xmlNode1 Is Nothing Then
                        ' A repeated placeholder is found here among the new entries and is not
                        ' added twice, so each name appears once, in the order it first occurs.
                        xmlNode1 = xmlNodeNew.SelectSingleNode("var[@name=" & XPathLiteral(sVarName) & "]")
                        If xmlNode1 Is Nothing Then
                            xmlNode1 = xmlDoc.CreateElement("var")
                            xmlNode1.SetAttribute("name", sVarName)
                            xmlNodeNew.AppendChild(xmlNode1)
                        End If
                    Else
                        xmlNodeNew.AppendChild(xmlNode1)
                    End If
                    ' Names with no value are collected into noVar; CheckInfo refuses to save
                    ' while any remain.
                    If xmlNode1.InnerText = "" Then Call PubFunc.AppItemToList(sVarName, sNoVar, ",", False)
                End If
                xmlNode1 = Nothing
                ' Continues right after the closing "}".
                sRet = Mid(sRet, iPos + 1)
            End If
            iPos = InStr(sRet, sChar1)
        Loop

        ' Variables whose marker was removed from the reply format are not copied, so they drop
        ' out of m_sVars.
        If xmlNodeNew.ChildNodes.Count > 0 Then
            m_sVars = xmlNodeNew.OuterXml
        Else
            m_sVars = ""
        End If
        noVar = sNoVar

L0:
        xmlVars = Nothing
        xmlNode1 = Nothing
        xmlNodeNew = Nothing
        xmlDoc = Nothing
        Exit Sub
L1:
        Call ErrorControl.EchoError(Err.Number, Err.Description, Me.Text)
        Resume L0
    End Sub

    Private Sub cmdOk_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOk.Click
        ' The dialog closes with OK only when validation and saving succeed; otherwise it stays
        ' open with the error shown.
        If SaveMsg(m_iId, txtCmd.Text) Then
            Me.DialogResult = Windows.Forms.DialogResult.OK
            Me.Close()
        End If
    End Sub

    '获取一个短信命令
    Private Function GetMsg(ByVal msgId As Integer, ByVal msgCmd As String, _
                            ByRef msg As ESSmCmdQry, Optional ByVal bTest As Boolean = False) As Boolean
        ' CheckInfo has no error handler, so its Err.Raise calls for duplicates or repository
        ' errors pass through here to the caller's handler in SaveMsg or cmdTest_Click.
        If Not CheckInfo(msgId, bTest) Then Exit Function

        With msg
            ' In auth-only mode the command's content is left as loaded and only the access lists
            ' are rebuilt.
            If Not m_bOnlyAuth Then
                .Id = msgId
                .Name = PubFunc.ClearSpecChar(msgCmd)
                .AppId = g_newConnState.loginInfo.appId
                .CmdType = 0
                .CmdDesc = txtDesc.Text '描述
                .QryParams = m_sParams
                .RtnSyntax = txtRecv.Text
                .DataSrc = m_sDS
                .JoinCond = m_sJoinCond
                .Filter = m_sFilter
                .FillManner = m_sVars
                ' Saves the rendered summary as RTF, so it reflects the RefreshSend call made in
                ' CheckInfo.
                .QryDesc = rtxDesc.Rtf
                .QrySpec = "" '查询规则
            End If
            '获取设计权限
            If Not bTest Then
                ' Tests skip both lists, since they only parse the sample text.
                If Not m_bOnlyAuth Then Call GetDesignAcl()
                '获取查阅权限
                Call GetQryAcl()

            End If
        End With
        GetMsg = True
    End Function

    Private Function SaveMsg(ByVal msgId As Integer, ByVal msgCmd As String) As Boolean
        On Error GoTo L1
        ' Validation failure returns False without touching the repository.
        If Not GetMsg(msgId, msgCmd, m_oMsg) Then Exit Function
        If Not m_oRepo.Save(m_oMsg) Then
            Err.Raise(m_oRepo.ErrNumber, , m_oRepo.ErrDescription)
        End If
        ' Keeping the saved id lets a later save update this record instead of inserting a new
        ' one.
        m_iId = m_oMsg.Id
        SaveMsg = True

L0:
        Exit Function
L1:
        Call ErrorControl.EchoError(Err.Number, Err.Description, Me.Text)
        Resume L0
    End Function
    ''' <summary>
    ''' Validates in display order and stops at the first problem, switching tabs and focus where it
    ''' helps. In auth-only mode only the permission checks run, and tests skip those.
    ''' </summary>
    Private Function CheckInfo(ByVal id As Integer, Optional ByVal bTest As Boolean = False) As Boolean
        '内容检查
        If Not m_bOnlyAuth Then
            ' The cleaned name is written back, so what is checked and saved is what the user
            ' sees.
            txtCmd.Text = PubFunc.ClearSpecChar(txtCmd.Text)
            If txtCmd.Text = "" Then
                Call ErrorControl.EchoMsg(ResourceControl.LoadResString("21648"), True)

                SSTab1.SelectedIndex = 0
                txtCmd.Focus()
                Exit Function
            End If
            If Len(txtCmd.Text) > 50 Then
                Call ErrorControl.EchoMsg("命令名称长度不能大于50个字符。", True)
                Exit Function
            End If
            If Len(Trim(txtDesc.Text)) > 200 Then
                Call ErrorControl.EchoMsg("命令描述长度不能大于200个字符。", True)
                Exit Function
            End If

            '唯一性验证
            If id = 0 Or (id <> 0 And txtCmd.Text <> m_oMsg.Name) Then
                ' Uniqueness is checked only for a new command or a renamed one. A False result
                ' with a non-zero ErrNumber is a repository failure rather than a duplicate, and
                ' its error is raised first.
                If Not m_oRepo.CheckUnique(txtCmd.Text) Then
                    If m_oRepo.ErrNumber <> 0 Then Err.Raise(m_oRepo.ErrNumber, , m_oRepo.ErrDescription)
                    Err.Raise(-2147193265, , ErrorControl.GetErrMsg(ResourceControl.LoadResString("28239"), _
                                                Trim(txtCmd.Text)))
                End If
            End If
            If txtRecv.Text = "" Then
                Call ErrorControl.EchoMsg(ResourceControl.LoadResString("21649"), True)
                SSTab1.SelectedIndex = 0
                txtRecv.Focus()
                Exit Function
            End If
            If Len(Trim(txtRecv.Text)) > 500 Then
                Call ErrorControl.EchoMsg("回复短信格式的长度不能大于500个字符。", True)
                Exit Function
            End If

            '有效性检查定义的格式必须是短信命令中有的
            Dim sNoVar As String = ""
            ' MakeVars syncs m_sVars with the reply format and lists placeholders with no value.
            ' RefreshSend then updates the summary before GetMsg reads rtxDesc.Rtf.
            Call MakeVars(sNoVar)
            Call RefreshSend()
            If sNoVar <> "" Then
                Call ErrorControl.EchoMsg(ErrorControl.ErrMsg(21698, sNoVar), True)

                SSTab1.SelectedIndex = 0
                Exit Function
            End If

            '格式定义的结果变量，现在要求必填
            If String.IsNullOrEmpty(m_sVars) Then
                ' Empty m_sVars means the reply format has no ${...} marker, which is rejected.
                Call ErrorControl.EchoMsg(ResourceControl.LoadResString("21690", "格式定义不正确，需要定义结果变量"), True)

                SSTab1.SelectedIndex = 0
                Exit Function
            End If
        End If
        If Not bTest Then
            With grdQry
                ' At least one role or user row is required before Valid checks the rows against
                ' each other.
                If .RowCount = 0 Then
                    Call ErrorControl.EchoMsg(ResourceControl.LoadResString("21650"), True)
                    SSTab1.SelectedTab = _SSTab1_TabPage1
                    Exit Function
                End If
            End With
            If Not Valid() Then Exit Function
        End If

        CheckInfo = True
    End Function

    '获取设计权限
    Private Sub GetDesignAcl()
        ' The designer list is rebuilt from the checked rows only, and errors are ignored.
        On Error Resume Next
        m_oMsg.DesignAcl.Clear()
        Dim oDesignAci As cBODesignAci
        Dim i As Integer
        With grdDesign
            For i = 0 To .RowCount - 1
                If .Checked(i) Then
                    oDesignAci = New cBODesignAci
                    oDesignAci.DesignerId = .Text(i, CESEnum_grdDesign.UserId)
                    oDesignAci.DesignerName = .Text(i, CESEnum_grdDesign.UserName)
                    m_oMsg.DesignAcl.Add(oDesignAci)
                End If
            Next i
        End With
    End Sub

    ''' <summary>
    ''' Rebuilds Acl from every row of the query grid; unlike the designer grid, rows do not need to
    ''' be checked. The return value is always "".
    ''' </summary>
    Private Function GetQryAcl() As String
        GetQryAcl = ""
        Dim i As Integer
        Dim iId As Integer = 0
        On Error GoTo L1
        m_oMsg.Acl.Clear()
        Dim oAcl As cBOAci
        For i = 0 To grdQry.RowCount - 1
            oAcl = New cBOAci
            With oAcl
                iId = CType(grdQry.Text(i, CESEnum_GrdQry.Id), Integer)
                .AuthBy = grdQry.Text(i, CESEnum_GrdQry.AuthType)
                ' The Id column holds a role id for AuthType 0 and a user id otherwise. The AuthId
                ' column is not read back.
                If .AuthBy = 0 Then
                    .RoleId = iId
                Else
                    .UserId = iId
                End If
                .DeptIds = grdQry.Text(i, CESEnum_GrdQry.DeptIds)
                ' DeptScope becomes 1 whenever department ids exist and 0 when the row is
                ' unrestricted.
                .DeptScope = IIf(.DeptIds = "", 0, 1)
            End With
            m_oMsg.Acl.Add(oAcl)
        Next i
L0:
        Exit Function
L1:
        Call ErrorControl.EchoError(Err.Number, Err.Description, Me.Text)
        Resume L0
    End Function

    '另存为
    Private Sub cmdSaveAs_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdSaveAs.Click
        Dim newName As String = PubSelectFunc.InputText(ResourceControl.LoadResString("21653"), _
                                                        ResourceControl.LoadResString("21652"), _
                                                        ResourceControl.LoadResString("21651"))
        ' An empty name means the prompt was cancelled.
        If newName <> "" Then
            txtCmd.Text = newName
            Call RefreshSend()
            ' A fresh command and id 0 make CheckInfo check the new name for uniqueness and make
            ' the repository save a new record. GetMsg refills its fields and access lists from
            ' the form.
            m_oMsg = New ESSmCmdQry
            If SaveMsg(0, newName) Then
                Me.DialogResult = Windows.Forms.DialogResult.OK
                Me.Close()
            End If
        End If
    End Sub

    Private Sub cmdCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCancel.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    '添加角色
    Private Sub cmdAddRole_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdAddRole.Click
        Dim iNewCountie As Integer
        Dim aNewCountie() As String = Nothing
        Dim sNewCountie As String = ""

        Dim idNewCountie() As String = Nothing
        Dim idsNewCountie As String = ""

        Dim i As Integer

        On Error GoTo L1
        ' SelectRole returns index-aligned comma lists. Despite their names, aNewCountie holds the
        ' ids and idNewCountie the names.
        If Not PubSelectFunc.SelectRole(idsNewCountie, sNewCountie) Then Exit Sub

        aNewCountie = Split(idsNewCountie, ",")
        idNewCountie = Split(sNewCountie, ",")

        '检查有效性
        For iNewCountie = 0 To UBound(aNewCountie)
            ' The whole selection is rejected if any chosen role already has an unrestricted row.
            ' A role with a department scope may be added again; Valid checks overlaps later.
            For i = 0 To grdQry.RowCount - 1
                If aNewCountie(iNewCountie) = grdQry.Text(i, CESEnum_GrdQry.Id) Then
                    If grdQry.Text(i, CESEnum_GrdQry.DeptScope) = ResourceControl.LoadResString("R52977", "不限") Then
                        Call ErrorControl.EchoMsg(ResourceControl.LoadResString("52993", "不能在同一部门中添加同一角色"))
                        Exit Sub
                    End If
                End If
            Next i
        Next iNewCountie

        For iNewCountie = 0 To UBound(aNewCountie)
            ' New role rows start unrestricted, with no department ids, AuthId 0 and AuthType 0.
            grdQry.RowCount = grdQry.RowCount + 1
            grdQry.SetRow(grdQry.RowCount - 1, idNewCountie(iNewCountie), _
                ResourceControl.LoadResString("R52977", "不限"), _
                aNewCountie(iNewCountie), "", 0, 0)
        Next iNewCountie

L0:
        Exit Sub
L1:
        Call ErrorControl.EchoError(Err.Number, Err.Description, Me.Text)
        Resume L0
    End Sub

    '删除角色
    Private Sub cmdDelRole_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdDelRole.Click
        Dim i As Integer

        If grdQry.RowCount = 0 Then Exit Sub
        ' Removing from the end keeps the indices of rows not yet visited unchanged. With rows 1
        ' and 2 checked, row 2 goes first and then row 1.
        For i = grdQry.RowCount - 1 To 0 Step -1
            If grdQry.Checked(i) Then
                grdQry.Rows.RemoveAt(i)
            End If
        Next
    End Sub

    Private Sub grdQry_popup(ByVal sender As Object, ByVal e As Ocx11.BtnPopupEventArgs) Handles grdQry.popup
        Dim sId As String = ""
        Dim sDept As String = ""
        On Error GoTo L1
        sId = grdQry.Text(e.RowIndex, CESEnum_GrdQry.DeptIds)
        ' The current department ids preselect the picker. A cancelled or empty result leaves the
        ' row unchanged.
        If Not PubSelectFunc.SelectDept(sId, sDept, True) Then Exit Sub
        If sDept = "" Then Exit Sub

        ' The result is read as "ids|names". An empty name part resets the row to unrestricted
        ' with no ids.
        If sDept.Split("|")(1) = "" Then
            grdQry.Text(e.RowIndex, e.ColumnIndex) = ResourceControl.LoadResString("21638")
            grdQry.Text(e.RowIndex, CESEnum_GrdQry.DeptIds) = ""
        Else
            ' The names go to the displayed scope column and the ids to the hidden DeptIds column.
            grdQry.Text(e.RowIndex, grdQry.RealColumnIndex(e.ColumnIndex)) = sDept.Split("|")(1)
            grdQry.Text(e.RowIndex, CESEnum_GrdQry.DeptIds) = sDept.Split("|")(0)
        End If
L0:
        Exit Sub
L1:
        Call ErrorControl.EchoError(Err.Number, Err.Description, Me.Text)
        Resume L0
    End Sub

    Private Sub grdQry_popClear(ByVal rowIndex As Integer, ByVal columnIndex As Integer) Handles grdQry.popClear
        ' Clearing the scope cell makes the row unrestricted again.
        grdQry.Text(rowIndex, columnIndex) = ResourceControl.LoadResString("21638")
        grdQry.Text(rowIndex, CESEnum_GrdQry.DeptIds) = ""
    End Sub

    Private Sub txtDesc_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtDesc.KeyPress
        ' Stops typed characters once the description exceeds 200 characters; CheckInfo separately
        ' rejects a trimmed description over 200.
        If txtDesc.Text.Length > 200 And e.KeyChar <> ChrW(Keys.Back) Then
            e.Handled = True
        End If
    End Sub

    Private Sub txtPara_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtPara.KeyPress
        If txtPara.Text.Length > 500 And e.KeyChar <> ChrW(Keys.Back) Then
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Rows with the same AuthType and Id must have different, non-overlapping department lists.
    ''' sDeptId and sDeptName collect the AuthType:Id key and DeptIds of earlier rows, "|"-separated
    ''' and index-aligned. E.g.
    ''' role 4 with "1,2" and role 4 with "2,5" share 2 and are rejected. "1" and "3" pass. Two
    ''' unrestricted rows are equal and are rejected. An unrestricted row and "3" pass.
    ''' </summary>
    Private Function Valid() As Boolean
        Dim i As Integer
        Dim aDeptId() As String
        Dim sDeptId As String = ""
        Dim aDeptName() As String
        Dim sDeptName = ""
        Dim j As Integer

        With Me.grdQry
            For i = 0 To .RowCount - 1
                ' The first row only seeds both lists. Each later row is compared with all earlier
                ' ones before it is appended.
                If sDeptId <> "" Then
                    aDeptId = Split(sDeptId, "|")
                    aDeptName = Split(sDeptName, "|")

                    For j = 0 To UBound(aDeptId)
                        ' A match needs the same AuthType and Id, for example "0:4" for role 4. It
                        ' fails when IsSame is False, meaning equal or overlapping department
                        ' lists.
                        If aDeptId(j) = .Text(i, CESEnum_GrdQry.AuthType) & ":" & .Text(i, CESEnum_GrdQry.Id) And Not IsSame(aDeptName(j), .Text(i, CESEnum_GrdQry.DeptIds)) Then
                            Call ErrorControl.EchoMsg(ResourceControl.LoadResString("R52993", "不能在同一部门中设置相同的角色。"))
                            SSTab1.SelectedTab = _SSTab1_TabPage1
                            Exit Function
                        End If
                    Next j

                    sDeptId = sDeptId & "|" & .Text(i, CESEnum_GrdQry.AuthType) & ":" & .Text(i, CESEnum_GrdQry.Id)
                    sDeptName = sDeptName & "|" & .Text(i, CESEnum_GrdQry.DeptIds)

                Else
                    sDeptId = .Text(i, CESEnum_GrdQry.AuthType) & ":" & .Text(i, CESEnum_GrdQry.Id)
                    sDeptName = .Text(i, CESEnum_GrdQry.DeptIds)
                End If
            Next i
        End With

        Valid = True
    End Function

    ''' <summary>
    ''' Returns True only when the two lists differ and share no id. Equal lists, both unrestricted
    ''' included, give False, and so does any shared id. "1,2" and "2,5" share "2" and give False;
    ''' "" and "3" share nothing and give True.
    ''' </summary>
    Private Function IsSame(ByVal sDept1 As String, ByVal sDept2 As String) As Boolean
        Dim aDept1() As String
        Dim aDept2() As String
        Dim i As Integer
        Dim k As Integer

        ' The 52977 "unrestricted" text counts as an empty list, so it compares equal to an empty
        ' DeptIds value.
        If sDept1 = ResourceControl.LoadResString("52977") Then sDept1 = ""
        If sDept2 = ResourceControl.LoadResString("52977") Then sDept2 = ""

        If sDept1 = sDept2 Then
            IsSame = False
        Else
            aDept1 = Split(sDept1, ",")
            aDept2 = Split(sDept2, ",")

            For i = 0 To UBound(aDept1)
                For k = 0 To UBound(aDept2)
                    If aDept1(i) = aDept2(k) Then
                        IsSame = False
                        Exit Function
                    End If
                Next k
            Next i

            IsSame = True
        End If
    End Function

    Private Sub cmdAddUser_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAddUser.Click
        On Error GoTo L1
        '获取人员编码
        Dim sNewUser As String = ""
        Dim sNewUserNames As String = ""
        Dim sIdDeptAllowed As String = ""
        Dim sNameDeptAllowed As String = ""
        Dim sOrgId As String = ""
        ' Only the chosen user ids and names are passed on to AddUserItems.
        If Not PubSelectFunc.SelectUsers(sNewUser, sNewUserNames, _
                        sIdDeptAllowed, sNameDeptAllowed, sOrgId) Then Exit Sub

        Call AddUserItems(sNewUser, sNewUserNames)

L0:
        Exit Sub
L1:
        Call ErrorControl.EchoError(Err.Number, Err.Description, Me.Text)
        Resume L0
    End Sub

    Private Sub AddUserItems(ByVal sIds As String, ByVal sNames As String)
        Dim aUserId() As String
        Dim aUserName() As String
        Dim i As Integer
        Dim sUserScoped As String

        Try
            ' An empty selection adds nothing.
            If sIds = "" Then Exit Sub

            sUserScoped = ""
            ' Collects ids of users already in the grid, so the same user is not added a second
            ' time.
            For i = 0 To Me.grdQry.RowCount - 1
                If CType(grdQry.Text(i, CESEnum_GrdQry.AuthType), Double) = 1 Then
                    Call PubFunc.AppItemToList(grdQry.Text(i, CESEnum_GrdQry.Id), sUserScoped, ",", False)
                End If
            Next

            aUserId = Split(sIds, ",")
            aUserName = Split(sNames, ",")

            For i = 0 To UBound(aUserId)

                If Not PubFunc.ItemExists(aUserId(i), sUserScoped, ",") Then
                    Me.grdQry.RowCount = Me.grdQry.RowCount + 1
                    ' User rows have no department scope, and their AuthType is 1, which GetQryAcl
                    ' maps to UserId.
                    Me.grdQry.SetRow(Me.grdQry.RowCount - 1, aUserName(i), _
                                                          "", aUserId(i), "", 0, 1)
                    '只读
                    grdQry.CellReadonly(grdQry.RowCount - 1, CESEnum_GrdQry.DeptScope) = True
                End If

            Next

        Catch ex As Exception
            Call ErrorControl.EchoError(-1, ex.Message, Me.Text)
        End Try


    End Sub


End Class
End Namespace
