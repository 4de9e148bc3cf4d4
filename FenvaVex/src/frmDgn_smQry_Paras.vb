' Lets the user edit a list of named parameters, each typed 1, 2 or 3, as rows of a grid, and
' converts that list to and from an XML string. ShowAndReturn stores the caller's string in
' m_sParams. On load the grid is built and, when the string is non-empty, SetGrid parses it into
' rows. Clicking the last row appends a blank one, and the up, down and delete buttons reorder or
' remove rows while CheckCmd keeps their enabled state in step. On OK, Valid and GetParam rebuild
' the XML into m_sParams, which ShowAndReturn copies back to the caller only when the dialog
' result is OK.
Namespace FenvaVex
Friend Class frmDgn_smQry_Paras
    Inherits BaseDialogForm

    Private m_sParams As String
    
    ''' <summary>
    ''' sParams is ByRef: it is overwritten only on OK, so Cancel leaves the caller's string as it
    ''' was; the return value is the ShowDialog result.
    ''' </summary>
    Public Overloads Function ShowAndReturn(ByRef sParams As String) As System.Windows.Forms.DialogResult
        m_sParams = sParams
        ShowAndReturn = Me.ShowDialog
        If DialogResult.Equals(DialogResult.OK) Then
            sParams = m_sParams
        End If
    End Function

    Private Sub frmDgn_smQry_Paras_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        On Error Resume Next

        InitGrid()
        ' An empty string gives one blank row to type into; CheckCmd then disables all three row
        ' buttons because RowCount is at most 1.
        If m_sParams <> "" Then
            SetGrid()
        Else
            grid.RowCount = 1
        End If
        CheckCmd()
    End Sub

    Private Sub InitGrid()
        On Error Resume Next

        Dim su As New ArrayList
        Dim i As Integer
        ' Builds the type list with values 1 to 3 and captions from consecutive resource strings;
        ' these values match the S, N and D cases in SetGrid and GetParam.
        For i = 1 To 3
            su.Add(New Ocx11.CboItem(ResourceControl.LoadResString((21662 + i)), i))
        Next
        With grid

            .ClearCols()
            .AddCol(ResourceControl.LoadResString("21666"), 120, Ocx11.MyGrid.CESEnum_GridColEditStyle.GRID_EDIT_NONE,
                    Ocx11.MyGrid.CESEnum_GridColDataType.TYPE_STRING, System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter,
                    -1, System.Windows.Forms.DataGridViewColumnSortMode.Automatic, False, True, False, "", System.Windows.Forms.DataGridViewImageCellLayout.Normal)
            .AddCol(ResourceControl.LoadResString("21667"), 120, Ocx11.MyGrid.CESEnum_GridColEditStyle.GRID_EDIT_SHORTCOMBO,
             Ocx11.MyGrid.CESEnum_GridColDataType.TYPE_STRING, System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter,
             -1, System.Windows.Forms.DataGridViewColumnSortMode.Automatic, False, True, False, "", System.Windows.Forms.DataGridViewImageCellLayout.Normal)

            ' The rest of the code reads the name from Text column 1 and the type value from Text
            ' column 2.
            .SetDropDown(2, su)
        End With
    End Sub
    Private Sub SetGrid()
        Dim doc As System.Xml.XmlDocument
        Dim node As System.Xml.XmlElement
        Dim nodeChild As System.Xml.XmlElement
        Dim i As Integer
        Dim nOption As Integer

        doc = New System.Xml.XmlDocument
        i = 0
        On Error GoTo ErrorHandler
        doc.LoadXml(m_sParams)
        node = doc.DocumentElement

        With grid
            ' Sizes the grid to the number of child elements first, so SetRow can fill rows by
            ' index i, starting at 0.
            .RowCount = node.ChildNodes.Count
            For Each nodeChild In node.ChildNodes
                ' Takes the second-to-last character of syntax, e.g. "P.id[D]" gives "D]" and then
                ' "D", so nOption is 3; a letter outside S, N and D leaves nOption at the previous
                ' row's value, or 0 on the first row.
                Select Case Mid(Strings.Right(nodeChild.GetAttribute("syntax"), 2), 1, 1)
                    Case "S"
                        nOption = 1
                    Case "N"
                        nOption = 2
                    Case "D"
                        nOption = 3
                End Select
                .SetRow(i, nodeChild.GetAttribute("name"), nOption)
                i = i + 1
            Next
        End With
ExitProc:
        nodeChild = Nothing
        node = Nothing
        doc = Nothing
        Exit Sub
ErrorHandler:
        ' A parse failure is reported here, and rows set before the error stay in the grid.
        ErrorControl.EchoError(Err.Number, Err.Description, Me.Text, True, 0)
        Resume ExitProc
    End Sub
    Private Sub grid_CellClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles grid.CellClick
        On Error GoTo ErrorHandler
        If grid.RowCount = 0 Then Exit Sub
        CheckCmd()

        ' Clicking the last row appends a blank one unless the name above it is empty; that check
        ' runs only when the current index is at least 2, so with two rows a click on row 1 always
        ' appends.
        If grid.CurrentRowIndex = grid.RowCount - 1 Then
            If grid.CurrentRowIndex - 1 > 0 Then
                If grid.Text(grid.CurrentRowIndex - 1, 1) = "" Then Exit Sub
            End If
            grid.RowCount = grid.RowCount + 1
        End If
ExitProc:
        Exit Sub
ErrorHandler:
        ErrorControl.EchoError(Err.Number, Err.Description, Me.Text, True, 0)
        Resume ExitProc
    End Sub
    Private Sub grid_CellEndEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles grid.CellEndEdit
        On Error Resume Next
        ' Clearing a name also clears its type, so GetParam skips the row instead of reporting a
        ' missing type.
        If e.ColumnIndex = 1 And grid.Text(e.RowIndex, 1) = "" Then
            grid.Text(e.RowIndex, 2) = ""
        End If
    End Sub
    Private Sub cmdUp_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdUp.Click

        On Error GoTo ErrorHandler
        With grid
            If .CurrentRowIndex <= 0 Then Exit Sub
            .UpRow(-1)
            CheckCmd()
        End With
ExitProc:
        Exit Sub
ErrorHandler:
        ErrorControl.EchoError(Err.Number, Err.Description, Me.Text, True, 0)
        Resume ExitProc
    End Sub
    Private Sub cmdDown_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdDown.Click

        On Error GoTo ErrorHandler
        With grid
            If .CurrentRowIndex >= .RowCount - 1 Then Exit Sub
            .DownRow(-1)
            CheckCmd()
        End With
ExitProc:
        Exit Sub
ErrorHandler:
        ErrorControl.EchoError(Err.Number, Err.Description, Me.Text, True, 0)
        Resume ExitProc
    End Sub
    Private Sub cmdDelRow_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdDelRow.Click
        On Error Resume Next
        Dim ilast As Long
        Dim i As Long
        ' Counts down through SelectedRows because each removal also drops that row from the
        ' collection, which keeps index i in range.
        ilast = grid.SelectedRows.Count - 1
        For i = ilast To 0 Step -1
            grid.Rows.RemoveAt(grid.SelectedRows(i).Index)
        Next
        CheckCmd()
    End Sub
    Private Sub CheckCmd()
        On Error Resume Next
        With grid
            ' With one row or none, delete is disabled too, so the last row cannot be removed.
            If .RowCount <= 1 Then
                cmdUp.Enabled = False
                cmdDown.Enabled = False
                cmdDelRow.Enabled = False
            Else
                cmdUp.Enabled = .CurrentRowIndex > 0
                cmdDown.Enabled = .CurrentRowIndex < .RowCount - 1
                cmdDelRow.Enabled = True
            End If
        End With
    End Sub

    Private Sub cmdOk_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOk.Click
        ' m_sParams changes only when GetParam succeeds; otherwise the dialog stays open after the
        ' message.
        If GetParam(m_sParams) Then
            Me.DialogResult = System.Windows.Forms.DialogResult.OK
            Me.Close()
        End If
    End Sub

    Private Function GetParam(ByRef result As String) As Boolean
        Dim doc As System.Xml.XmlDocument
        Dim documentElement As System.Xml.XmlElement
        Dim node As System.Xml.XmlElement
        Dim i As Integer
        Dim sName As String

        ' Returns the default False without touching result.
        If Not Valid() Then Exit Function
        doc = New System.Xml.XmlDocument
        On Error GoTo ErrorHandler
        ' The root element's name and key are built from the same resource string that later
        ' prefixes each option's syntax.
        documentElement = doc.CreateElement("type")
        documentElement.SetAttribute("name", "<" & ResourceControl.LoadResString("21668") & ">")
        documentElement.SetAttribute("key", "/<" & ResourceControl.LoadResString("21668") & ">/")
        documentElement.SetAttribute("flag", 3)

        With grid
            For i = 0 To .RowCount - 1
                ' Rows with an empty name, such as the trailing blank row, are skipped.
                If .Text(i, 1) <> "" Then
                    If .Text(i, 2) = "" Then
                        ErrorControl.EchoMsg(ErrorControl.GetErrMsg(ResourceControl.LoadResString("21669"), .Text(i, 1)), True)
                        GoTo ExitProc
                    End If

                    ' Finds duplicates among the options already appended; the name sits inside
                    ' single quotes in the XPath, which is why Valid rejects apostrophes.
                    node = documentElement.SelectSingleNode("option[@name='" & .Text(i, 1) & "']")
                    If Not node Is Nothing Then
                        ErrorControl.EchoMsg(ErrorControl.GetErrMsg(ResourceControl.LoadResString("21670"), .Text(i, 1)), True)
                        GoTo ExitProc
                    End If

                    ' Example: prefix P, name "id", type 2 gives syntax "P.id[N]", which SetGrid
                    ' reads back as N, value 2.
                    sName = ResourceControl.LoadResString("21668") & "." & .Text(i, 1)

                    Select Case CInt(.Text(i, 2))
                        Case 1
                            sName = sName & "[S]"
                        Case 2
                            sName = sName & "[N]"
                        Case 3
                            sName = sName & "[D]"
                    End Select
                    node = doc.CreateElement("option")
                    node.SetAttribute("name", .Text(i, 1))
                    node.SetAttribute("syntax", sName)
                    documentElement.AppendChild(CType(node, System.Xml.XmlNode))
                End If
            Next
        End With

        ' With no named rows the result is an empty string, so the next load takes the single
        ' blank row path.
        If documentElement.ChildNodes.Count = 0 Then
            result = ""
        Else
            result = documentElement.OuterXml
        End If
        GetParam = True
ExitProc:
        node = Nothing
        documentElement = Nothing
        doc = Nothing
        Exit Function
ErrorHandler:
        ErrorControl.EchoError(Err.Number, Err.Description, Me.Text, True, 0)
        Resume ExitProc
    End Function

    Private Function Valid() As Boolean
        Dim i As Integer

        For i = 0 To grid.RowCount - 1
            If grid.Text(i, 1) <> "" Then
                ' An apostrophe would end the quoted literal in GetParam's XPath query.
                If InStr(grid.Text(i, 1), "'", CompareMethod.Binary) > 0 Then
                    ErrorControl.EchoMsg(ErrorControl.GetErrMsg(ResourceControl.LoadResString("R21695", "名称中不能含有特殊字符 @ 。"), "'"))
                    Return False
                End If
            End If
        Next

        Return True
    End Function

    Private Sub cmdCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCancel.Click
        ' m_sParams is left alone, so ShowAndReturn does not copy anything back.
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub
End Class
End Namespace
