' A modal dialog that lets the user pair each field of a destination table with an expression that
' supplies its value. ShowAndReturn stores the inputs, shows the form and, once it closes, hands
' back the fill set built by the OK handler. On load the grid is filled, first from the incoming
' fill set and then from the table's other fields, and the source tree is built from option XML
' returned by the expression helper. Double-clicking a tree leaf checks it against the current
' row's field base type and writes it into that row. Double-clicking an expression cell opens the
' full expression editor instead.
Imports ESBase.My.Resources
Imports ESCDClass
Imports ESBase.Const.SysConst
Imports System.Xml
Imports ESBasic
Imports ESBasic.Db
Imports ESBase.Util.Tools
Imports ESBasic.Logger
Imports ESBase.Const
Imports ESCDClass.Const
Imports ESBasic.Helper
Imports ESBase.Util.Enum

Namespace FenvaVex
Public Class frmDgn_RuleQuery_Fld_Simple
    Private m_oESTab As ESRtTable
    ''' <summary>
    ''' Incoming field-to-expression pairs; they are shown only when their RttIdDest equals the
    ''' table's Id.
    ''' </summary>
    Private m_oFillSet As ESRuleQry_FillSet '输入
    ''' <summary>
    ''' Filled only by btnOk_Click; after Cancel it keeps whatever it held before and is still
    ''' returned.
    ''' </summary>
    Private m_oOutFillSet As New ESRuleQry_FillSet() '输出
    Private m_sSourceTables As String = ""
    Private m_iTypeRequired As Enum_ExpDataType
    Private m_oExp As New cExpressionWrapper
    Private m_sFields As String
    Private m_iCaxDocType As Integer
    Private m_sCaxXmlStr As String
    Private m_oXml As New XmlDocument
    Private m_bIsWordTmp As Boolean

    ''' <summary>
    ''' Column positions used with grdDest.Text, in the same order SetRow receives values: field
    ''' name, expression, field id.
    ''' </summary>
    Private Enum CESEnum_GH
        eFldname = 1
        eExp = 2
        eFldId = 3
    End Enum
    ''' <summary>
    ''' Blocks on ShowDialog, then copies the result into outfillSet. caxDocType and caxXmlStr are
    ''' accepted but not stored.
    ''' </summary>
    Public Overloads Function ShowAndReturn(ByVal tab As ESRtTable, ByVal fillSet As ESRuleQry_FillSet, ByVal sourceTables As String, ByVal typeRequried As Enum_ExpDataType, _
                                  ByRef outfillSet As ESRuleQry_FillSet, Optional ByVal caxDocType As Integer = -1, _
                                  Optional ByVal caxXmlStr As String = "", Optional ByVal IsWordTmp As Boolean = False) As System.Windows.Forms.DialogResult

        m_oESTab = tab
        m_oFillSet = fillSet
        m_sSourceTables = sourceTables
        m_iTypeRequired = typeRequried
        m_bIsWordTmp = IsWordTmp
        Me.ShowDialog()
        outfillSet = m_oOutFillSet
        Return Me.DialogResult
    End Function

    Private Sub frmDgn_RuleQuery_Fld_Simple_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            '加入字段列
            grdDest.AddCol(ResourceControl.LoadResString("R39964", "目的字段"), 109 + IIf(m_oESTab.Style = CESEnum_TabStyle.esCAXTab, 0, 30), Ocx11.MyGrid.CESEnum_GridColEditStyle.esGridEditStyleEditBox, _
                          Ocx11.MyGrid.CESEnum_GridColDataType.esGridDataString, DataGridViewContentAlignment.MiddleCenter, _
                          -1, DataGridViewColumnSortMode.Automatic, False, True, False, "", DataGridViewImageCellLayout.Normal)
            grdDest.AddCol(ResourceControl.LoadResString("R39962", "提取数据"), 170, Ocx11.MyGrid.CESEnum_GridColEditStyle.esGridEditStyleEditBox, _
                          Ocx11.MyGrid.CESEnum_GridColDataType.esGridDataString, DataGridViewContentAlignment.MiddleCenter, _
                          -1, DataGridViewColumnSortMode.Automatic, False, True, False, "", DataGridViewImageCellLayout.Normal)
            grdDest.AddCol("", 0, Ocx11.MyGrid.CESEnum_GridColEditStyle.esGridEditStyleEditBox, _
                          Ocx11.MyGrid.CESEnum_GridColDataType.esGridDataString, DataGridViewContentAlignment.MiddleCenter, _
                          -1, DataGridViewColumnSortMode.Automatic, False, True, False, "", DataGridViewImageCellLayout.Normal)
            ' Maps field name to row index so the field loop below adds no second row for a field
            ' that is already filled. A repeated FldName makes Add throw, which the Catch reports
            ' and loading stops.
            Dim dic As New Dictionary(Of String, Integer)
            If m_oFillSet.RttIdDest = m_oESTab.Id Then
                For index As Integer = 0 To m_oFillSet.Count - 1
                    grdDest.RowCount += 1

                    grdDest.Text(index, CESEnum_GH.eFldname) = m_oFillSet.Item(index).FldName
                    grdDest.Text(index, CESEnum_GH.eExp) = m_oFillSet.Item(index).Expr
                    grdDest.Text(index, CESEnum_GH.eFldId) = m_oFillSet.Item(index).RtfIdDest
                    dic.Add(m_oFillSet.Item(index).FldName, index)
                Next
            End If

            '以定制添加字段列
            For index As Integer = 0 To m_oESTab.Fields.Count - 1
                Dim fld As ESRtField
                fld = m_oESTab.Fields.Item(index)
                ' Identity fields get an empty expression rather than the placeholder.
                ' Double-clicking their cell is ignored, and OK still keeps them because ""
                ' differs from the placeholder.
                If Not dic.ContainsKey(fld.Name) Then
                    grdDest.RowCount += 1
                    With fld
                        grdDest.SetRow(grdDest.RowCount - 1, .Name, _
                            IIf(.IsIdentity, "", ResourceControl.LoadResString("R39970", "双击此处构造表达式...")), .Id)
                    End With
                End If
            Next

            '表达式控件不能删除，非则要出错的
            m_oExp.Conn(g_newConnState)
            If Not (String.IsNullOrEmpty(m_sSourceTables)) Then
                m_oExp.setDts(m_sSourceTables)
            End If
            If Not (String.IsNullOrEmpty(m_oESTab.RtId)) Then
                m_oExp.setRt(m_oESTab.RtId)
            End If
            If m_oExp.ErrNumber <> 0 Then
                Throw New Exception(m_oExp.ErrDescription)
            Else
                '草图不需要&_输入变量&_基础表全局变量&_基础表全局变量&_系统变量&_当前表
                Dim oExpTypeExists As CESType_ExpOptionExists
                ' Turning these option groups off limits what the helper offers. These are the
                ' only flags set.
                oExpTypeExists.hasDT_SysVar_Rep = False
                oExpTypeExists.hasInputVar = False
                oExpTypeExists.hasSysVar_Rep = False
                oExpTypeExists.hasSysVar_User = False
                oExpTypeExists.hasSysVar_CurrentForm = False
                m_oExp.expOptionExists = oExpTypeExists
            End If
            Dim oXml As New XmlDocument
            Dim oDocItems_Root As XmlElement = Nothing
            Dim sTmp As String = ""
            ' Source tables come comma-separated, e.g. "A,B" gives two calls. An empty options
            ' string for any of them aborts loading with the helper's error text. The root element
            ' of each document becomes one top-level tree branch.
            If Not String.IsNullOrEmpty(m_sSourceTables) Then
                Dim arr() As String = m_sSourceTables.Split(","c)
                For i As Integer = 0 To arr.Length - 1
                    sTmp = m_oExp.GetOptions_DT(arr(i))
                    If String.IsNullOrEmpty(sTmp) Then
                        Throw New Exception(m_oExp.ErrDescription)
                    End If
                    oXml.LoadXml(sTmp)
                    If Not oXml.DocumentElement Is Nothing Then
                        CreateTreeNode(oXml.DocumentElement)
                    End If
                Next
            End If

            ' Word templates skip the table's own options. Unlike the source-table documents, here
            ' each child of the root becomes its own branch. Err.Raise turns an empty result into
            ' an exception that the Catch below reports.
            If Not String.IsNullOrEmpty(m_oESTab.RtId) AndAlso Not m_bIsWordTmp Then
                sTmp = m_oExp.GetOptions_rtts(m_oESTab.RtId, False, False)
                If sTmp = "" Then
                    Err.Raise(m_oExp.ErrNumber, , m_oExp.ErrDescription)
                End If
                oXml.LoadXml(sTmp)

                If Not oXml.DocumentElement Is Nothing Then
                    For Each oDocItems_Item As XmlElement In oXml.DocumentElement.ChildNodes '公用节点
                        CreateTreeNode(oDocItems_Item)
                    Next
                End If
            End If

            tv_Source.Scrollable = True

        Catch ex As Exception
            ErrorControl.EchoError(-1, ex.Message, "", True, 0)
        End Try
    End Sub

    ''' <summary>
    ''' Builds at most three tree levels: the element's name, its children's "syntax" values, and
    ''' their children's. The same string is passed as the first two AddNode arguments and as the
    ''' parent argument of the next level. Every child at these levels must be an element, since
    ''' each is cast to XmlElement.
    ''' </summary>
    Private Sub CreateTreeNode(ByVal node As XmlElement)
        Dim sNode As String = node.GetAttribute("name").Replace("&lt;", "").Replace("&gt;", "")
        tv_Source.AddNode(sNode, sNode, sNode, "", "", False, False, False)
        Dim xmlNodeTmp As XmlElement
        Dim oXmlItemNode As XmlElement
        For Each xmlNodeTmp In node.ChildNodes
            tv_Source.AddNode(xmlNodeTmp.GetAttribute("syntax"), xmlNodeTmp.GetAttribute("syntax"), sNode, "", "", False, False, False)
            For Each oXmlItemNode In xmlNodeTmp
                tv_Source.AddNode(oXmlItemNode.GetAttribute("syntax"), oXmlItemNode.GetAttribute("syntax"), xmlNodeTmp.GetAttribute("syntax"), "", "", False, False, False)
            Next
        Next
    End Sub

    Private Sub tv_AfterSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeNodeMouseClickEventArgs) Handles tv_Source.NodeMouseDoubleClick
        Dim terr As Boolean
        If Not tv_Source.CurrentNode Is Nothing Then
            ' Text wrapped in angle brackets, such as "<abc>" with '<' at 0 and '>' at index 4, is
            ' treated as a group heading and never inserted.
            If tv_Source.CurrentNode.Text.IndexOf("<") = 0 And _
                tv_Source.CurrentNode.Text.IndexOf(">") = tv_Source.CurrentNode.Text.Length - 1 Then
                Return
            End If
            Dim baseType As Integer
            ' The hidden id column of the current row selects the field whose BaseType the
            ' expression must match.
            Dim fldId As Integer = CInt(grdDest.Text(grdDest.CurrentRowIndex, CESEnum_GH.eFldId))
            baseType = m_oESTab.Fields.ItemById(fldId).BaseType
            Dim pos As Integer
            Dim err As String = ""
            pos = 0
            ' Line breaks are replaced by spaces only for verification; the cell receives the
            ' original text.
            If Not m_oExp.Verify(baseType, _
                               Replace(tv_Source.CurrentNode.Text, vbCrLf, " "), err, terr, pos) Then
                ErrorControl.EchoMsg(m_oExp.ErrDescription)
                Return
            End If

            grdDest.Text(grdDest.CurrentRowIndex, CESEnum_GH.eExp) = tv_Source.CurrentNode.Text
            ' After a successful insert the selection moves down one row in the same column, so
            ' repeated double-clicks fill consecutive fields. On the last row it stays put.
            If grdDest.CurrentRowIndex = grdDest.RowCount - 1 Then
                Return
            End If
            grdDest.CurrentCell = grdDest.Rows(grdDest.CurrentRowIndex + 1).Cells(grdDest.CurrentCell.ColumnIndex)
        End If
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
    End Sub

    Private Sub btnOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOk.Click
        ' Cleared first so that the set holds only the rows present at this click.
        m_oOutFillSet.Clear()
        Dim item As ESRuleQry_FillItem
        Dim i As Integer
        For i = 0 To grdDest.RowCount - 1
            ' Any row whose expression differs from the placeholder is kept, empty ones included.
            ' The id cell must hold an integer, or CInt throws.
            If grdDest.Text(i, CESEnum_GH.eExp) <> ResourceControl.LoadResString("R39970", "双击此处构造表达式...") Then
                item = New ESRuleQry_FillItem
                item.FldName = grdDest.Text(i, CESEnum_GH.eFldname)
                item.Expr = grdDest.Text(i, CESEnum_GH.eExp)
                item.RtfIdDest = CInt(grdDest.Text(i, CESEnum_GH.eFldId))
                m_oOutFillSet.Add(item)
            End If
        Next
        Me.Close()
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
    End Sub

    Private Sub grdDest_CellContentClick(ByVal sender As System.Object, _
                                        ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles grdDest.CellDoubleClick
        ' Only double-clicks on grid column 1 open the editor. Rows with an empty expression, such
        ' as identity fields, are ignored.
        If e.ColumnIndex <> 1 Then Return
        If grdDest.Text(e.RowIndex, CESEnum_GH.eExp) = "" Then
            Return
        End If
        Dim oExp As New frmDgn_Exp
        On Error GoTo ErrLabl
        Dim iBtType As Integer
        Dim iFldId As Integer
        Dim sDataRng As String
        Dim sDataType As String
        Dim sExp As String = String.Empty

        ' A placeholder cell opens the editor with an empty expression; otherwise it opens with
        ' the existing text.
        If grdDest.Text(e.RowIndex, CESEnum_GH.eExp) <> ResourceControl.LoadResString("R39970", "双击此处构造表达式...") Then
            sExp = grdDest.Text(e.RowIndex, CESEnum_GH.eExp)
        End If

        ' Field details come from the current row's hidden id and feed the editor's base type and
        ' prompt. The prompt joins resource R39971, the field name, "[data type]" and the data
        ' range.
        iFldId = CInt(grdDest.Text(grdDest.CurrentRowIndex, CESEnum_GH.eFldId))
        iBtType = m_oESTab.Fields.ItemById(iFldId).BaseType
        Dim sFixedDataType As String
        Dim sTable As String = m_oESTab.RtId
        sFixedDataType = m_oESTab.Fields.ItemById(iFldId).Name

        sDataType = m_oESTab.Fields.ItemById(iFldId).DataType
        sDataRng = m_oESTab.Fields.ItemById(iFldId).DataRng

        Select Case oExp.ShowAndReturn(sExp, False, 0, _
                                       Enum_esExpUseFor.esExpUseForDataTabCalc, _
                                       iBtType, m_sSourceTables, sTable, _
                                        ResourceControl.LoadResString("R39971") & sFixedDataType & " [" & sDataType & "] " & sDataRng, _
                                         False, 0, "", "", "", "")
            Case System.Windows.Forms.DialogResult.OK
                ' sExp is read back after the editor returns OK. An empty result restores the
                ' placeholder, so OK will then skip the row.
                If sExp <> "" Then
                    grdDest.Text(e.RowIndex, CESEnum_GH.eExp) = sExp
                Else
                    grdDest.Text(e.RowIndex, CESEnum_GH.eExp) = ResourceControl.LoadResString("R39970", "双击此处构造表达式...")
                End If
        End Select
ExitLabl:
        oExp = Nothing
        Exit Sub
ErrLabl:
        ' Any runtime error from the On Error section is shown with the form caption, then control
        ' resumes at ExitLabl.
        ErrorControl.EchoError(Err.Number, Err.Description, Me.Text, True, 0)
        Resume ExitLabl
    End Sub

End Class
End Namespace
