' A modal dialog in which the user picks and orders the columns shown for a report list or one of
' four work-item lists, and the choices are kept as one XML string. ShowAndReturn stores the list
' type and the incoming XML. Load parses that XML into a root "fields" element, or creates an
' empty one, then builds the grid and fills the combo. Changing the combo saves the current grid
' into the XML, refills the grid with that type's fixed rows, and reapplies the saved order and
' checks. Each type is stored as a "field" child named by the type, with one "c" (checked) or "d"
' element per row in grid order.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports ESLibary

Namespace FenvaVex
Friend Class frmRun_SelectColumn
    Inherits BaseDialogForm

    '输入(`0/无`1/报表`2/全部已处理工作`3/已处理工作(分模板)`4/全部待办事宜
    '5/待办事宜(分模板))
    Private m_sFields As String, m_iType As Integer
    ''' <summary>
    ''' Owns every element created here; LoadXml in SetGrid reuses it to parse default column sets.
    ''' </summary>
    Private m_oXML As New System.Xml.XmlDocument


    ''' <summary>
    ''' Root "fields" element; the dialog returns its outer XML, so choices for types the user never
    ''' visited are handed back unchanged.
    ''' </summary>
    Private m_oNode As System.Xml.XmlElement
    ''' <summary>
    ''' One of "report", "works", "work", "workings" or "working". It stays empty until the first
    ''' combo selection, and SaveFields does nothing while it is empty.
    ''' </summary>
    Private m_sType As String

    Const cstName As Integer = 1
    ''' <summary>
    ''' Column index used to read back each row's field key, the second value passed to SetRow.
    ''' </summary>
    Const cstFldName As Integer = 2

    Private Sub Initcbo()
        With cboShow
            .AddItem(0, ResourceControl.LoadResString("R5417", "报表"), True)
            .AddItem(1, ResourceControl.LoadResString("R5418", "全部已处理工作"), True)
            .AddItem(2, ResourceControl.LoadResString("R5419", "已处理工作(分模板)"), True)
            .AddItem(3, ResourceControl.LoadResString("R5420", "全部待办事宜"), True)
            .AddItem(4, ResourceControl.LoadResString("R5421", "待办事宜(分模板)"), True)
            ' Combo indexes run one below dataType 1-5. For example, dataType 3 selects index 2,
            ' which maps to "work".
            .ItemData = m_iType - 1
        End With
    End Sub

    Private Sub InitGrid()
        With grdTb
            .ClearCols()
            ' The visible column holds the translated display name; the zero-width "col" column
            ' holds the field key that gets saved.
            .AddCol(ResourceControl.LoadResString("R5402"), 100, CType(0, Ocx11.MyGrid.CESEnum_GridColEditStyle), CType(0, Ocx11.MyGrid.CESEnum_GridColDataType), System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter, -1, System.Windows.Forms.DataGridViewColumnSortMode.Automatic, False, True, False, "", System.Windows.Forms.DataGridViewImageCellLayout.Normal) '显示名称
            .AddCol("col", 0, CType(0, Ocx11.MyGrid.CESEnum_GridColEditStyle), CType(0, Ocx11.MyGrid.CESEnum_GridColDataType), System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter, -1, System.Windows.Forms.DataGridViewColumnSortMode.Automatic, False, True, False, "", System.Windows.Forms.DataGridViewImageCellLayout.Normal)
        End With
    End Sub

    ''' <summary>
    ''' Fills rows by type. "work" gets datatable, four common rows and two completion rows (7
    ''' rows); "workings" gets tName plus the four common rows (5 rows).
    ''' </summary>
    Private Sub InitWork()
        Dim i As Integer
        Dim p As Ocx11.MyGrid
        i = 0
        p = grdTb
        ' Per-template types show the table column.
        If m_sType = "work" Or m_sType = "working" Then
            p.RowCount = 1
            p.SetRow(i, False, PubSelectFunc.GetColName("datatable"), "datatable")
            i = 1
        End If

        ' All-template types show the template name instead.
        If m_sType <> "work" And m_sType <> "working" Then
            p.RowCount = i + 1
            p.SetRow(i, False, PubSelectFunc.GetColName("tName"), "tName")
            ' Since RowCount was just set to i + 1, this advances i past the row just written.
            i = p.RowCount
        End If

        p.RowCount = i + 4
        p.SetRow(i + 0, False, PubSelectFunc.GetColName("CreByName"), "CreByName")
        p.SetRow(i + 1, False, PubSelectFunc.GetColName("CreDate"), "CreDate")
        p.SetRow(i + 2, False, PubSelectFunc.GetColName("wiDesc"), "wiDesc")
        p.SetRow(i + 3, False, PubSelectFunc.GetColName("dlDate"), "dlDate")
        i = p.RowCount
        ' Only the processed-work types ("works", "work") add the completion date and person.
        If m_sType = "works" Or m_sType = "work" Then
            p.RowCount = i + 2
            p.SetRow(i + 0, False, PubSelectFunc.GetColName("ComDate"), "ComDate")
            p.SetRow(i + 1, False, PubSelectFunc.GetColName("ComByName_A"), "ComByName_A")
        End If
        p = Nothing
    End Sub

    Private Sub InitReport()
        ' A failing SetRow is skipped silently, so a row can be left blank while the rest still
        ' fill.
        On Error Resume Next
        With grdTb
            .RowCount = 11
            .SetRow(0, False, PubSelectFunc.GetColName("datatable"), "datatable")
            .SetRow(1, False, PubSelectFunc.GetColName("lockstate"), "lockstate")
            .SetRow(2, False, PubSelectFunc.GetColName("lstFillerName"), "lstFillerName")
            .SetRow(3, False, PubSelectFunc.GetColName("fillDate"), "fillDate")
            .SetRow(4, False, PubSelectFunc.GetColName("FillUserName"), "FillUserName")
            .SetRow(5, False, PubSelectFunc.GetColName("FillDeptName"), "FillDeptName")
            .SetRow(6, False, PubSelectFunc.GetColName("rcDesc"), "rcDesc")
            .SetRow(7, False, PubSelectFunc.GetColName("printTime"), "printTime")
            .SetRow(8, False, PubSelectFunc.GetColName("lstFillDate"), "lstFillDate")
            .SetRow(9, False, PubSelectFunc.GetColName("replacerName_lstFill"), "replacerName_lstFill")
            .SetRow(10, False, PubSelectFunc.GetColName("printFrequency"), "printFrequency")
        End With
    End Sub

    Private Sub cboShow_SelectedIndexChanged(sender As Object, e As System.EventArgs) Handles cboShow.SelectedIndexChanged
        ' Saves before m_sType changes so the outgoing type's choices are stored under its own
        ' name; an ItemData outside 0-4 leaves the type unchanged.
        SaveFields()
        grdTb.RowCount = 0
        Select Case cboShow.ItemData
            Case 0
                m_sType = "report"
            Case 1
                m_sType = "works"
            Case 2
                m_sType = "work"
            Case 3
                m_sType = "workings"
            Case 4
                m_sType = "working"
        End Select
        If m_sType = "report" Then
            InitReport()
        Else
            InitWork()
        End If
        SetGrid()
    End Sub


    Private Sub cmdOk_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOk.Click
        ' The dialog closes only if the final save succeeded, so the returned XML includes the
        ' type currently shown.
        If SaveFields() Then
            m_sFields = m_oNode.OuterXml
            Me.DialogResult = System.Windows.Forms.DialogResult.OK
            Me.Close()
        End If
    End Sub


    Private Sub cmdCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCancel.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub cmdDown_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdDown.Click
        ChangeRow(1)
    End Sub

    Private Sub cmdUp_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdUp.Click
        ChangeRow(-1)
    End Sub

    '根据不同的类型设置选择要显示的列
    Private Sub SetGrid()
        On Error GoTo ErrorHandler
        Dim i As Integer
        Dim n As System.Xml.XmlElement
        Dim p As System.Xml.XmlElement
        With grdTb
            ' Looks up this type's saved set; if there is none, a default set from SetDefaultCol
            ' is parsed and moved under the root.
            p = CType(m_oNode.SelectSingleNode("field[@name='" & m_sType & "']"), System.Xml.XmlElement)
            If p Is Nothing Then
                m_oXML.LoadXml(ModMain_new.SetDefaultCol(m_sType, False))
                p = m_oXML.DocumentElement
                m_oNode.AppendChild(p)
            End If
            For i = 0 To .RowCount - 1
                ' The saved order is applied only when the saved set has at least as many entries
                ' as the grid has rows. For example, 5 saved entries against 7 rows keeps the
                ' built order, though checks are still applied below.
                If p.ChildNodes.Count < .RowCount Then
                    Exit For
                End If
                ' An empty saved key leaves that row as built.
                If p.ChildNodes.Item(i).InnerText <> "" Then
                    .SetRow(i, False, PubSelectFunc.GetColName(p.ChildNodes(i).InnerText), p.ChildNodes(i).InnerText)
                End If
            Next
            For Each n In p.ChildNodes
                For i = 0 To .RowCount - 1
                    ' The key comparison ignores case, and only "c" entries are applied. A matched
                    ' row is checked and selected, then moved up until the row above it is checked
                    ' or it reaches the top.
                    If VB.UCase(.Text(i, cstFldName)) = VB.UCase(n.InnerText) And n.Name = "c" Then
                        .Checked(i) = True
                        .SelectedRow(i)
                        ' Stopping at the first checked row above keeps checked rows grouped at
                        ' the top in the order they were saved.
                        Do While .CurrentRowIndex <> 0
                            If .Checked(.CurrentRowIndex - 1) Then
                                Exit Do
                            Else
                                ChangeRow(-1)
                            End If
                        Loop
                        Exit For
                    End If
                Next
            Next
        End With
ExitHandler:
        n = Nothing
        p = Nothing
        Exit Sub
ErrorHandler:
        Call ErrorControl.EchoError(Err.Number, Err.Description, Me.Text, True, 0)
        Resume ExitHandler
    End Sub

    Private Sub frmRun_SelectColumn_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        On Error GoTo ErrorHandler
        ' No resolver means external references in the loaded XML are not fetched.
        m_oXML.XmlResolver = Nothing
        ' An empty input starts a fresh root with no saved sets, so every type starts from its
        ' defaults.
        If m_sFields = "" Then
            m_oNode = m_oXML.CreateElement("fields")
        Else
            m_oXML.LoadXml(m_sFields)
            m_oNode = m_oXML.DocumentElement
        End If
        InitGrid()
        Initcbo()
ExitHandler:
        Exit Sub
ErrorHandler:
        Call ErrorControl.EchoError(Err.Number, Err.Description, Me.Text, True, 0)
        Resume ExitHandler
    End Sub

    '移动列表中的项目
    '输入(`step:步长)
    Private Sub ChangeRow(ByVal step_Renamed As Integer)
        Dim i As Integer, j As Integer
        If step_Renamed > 0 Then
            For i = 1 To step_Renamed
                grdTb.DownRow(-1)
            Next
        Else
            For j = 1 To System.Math.Abs(step_Renamed)
                grdTb.UpRow(-1)
            Next
        End If
    End Sub

    Private Function SaveFields() As Boolean
        ' Returns False when no type is selected yet, so OK does nothing before a selection.
        If m_sType = "" Then Exit Function
        On Error GoTo ErrorHandler
        Dim i As Integer
        Dim o As System.Xml.XmlElement, n As System.Xml.XmlElement
        ' Rebuilds the set from the grid's current row order, recording each row's key as "c" if
        ' checked and "d" if not.
        o = m_oXML.CreateElement("field")
        o.SetAttribute("name", m_sType)
        With grdTb
            For i = 0 To .RowCount - 1
                If .Checked(i) Then
                    n = m_oXML.CreateElement("c")
                Else
                    n = m_oXML.CreateElement("d")
                End If
                n.InnerText = .Text(i, cstFldName)
                Call o.AppendChild(n)
            Next
        End With
        ' Replaces any earlier set for this type rather than adding a duplicate.
        n = CType(m_oNode.SelectSingleNode("field[@name='" & m_sType & "']"), System.Xml.XmlElement)
        If Not n Is Nothing Then
            m_oNode.RemoveChild(n)
        End If
        ' An empty grid stores no set, so the next SetGrid for this type falls back to defaults.
        If o.ChildNodes.Count > 0 Then
            Call m_oNode.AppendChild(o)
        End If
        ' Reached only on success; the error path reports the error and leaves the result False.
        SaveFields = True
ExitHandler:
        n = Nothing
        o = Nothing
        Exit Function
ErrorHandler:
        Call ErrorControl.EchoError(Err.Number, Err.Description, Me.Text, True, 0)
        Resume ExitHandler
    End Function

    '输入(`dataType`fields传入类型)输出(`fields输入时传入字段设置`0表示所有字段)
    '输出(OK,Cancel)
    'dataType: 0/无 1/报表 2/全部已处理工作，3/已处理工作(分模板),4/全部待办事宜, 
    '         5/待办事宜(分模板
    Public Overloads Function ShowAndReturn(ByVal dataType As Integer, ByRef fields As String) As System.Windows.Forms.DialogResult
        ' The fields argument is overwritten only on OK; Cancel leaves the caller's string as it
        ' was.
        m_iType = dataType
        m_sFields = fields
        Dim i As System.Windows.Forms.DialogResult
        i = Me.ShowDialog()
        If i = System.Windows.Forms.DialogResult.OK Then
            fields = m_sFields
        End If
        ShowAndReturn = i
    End Function
End Class
End Namespace
