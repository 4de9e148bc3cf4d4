' Lets the user set an expression for each variable of a list kept as XML, then hands the edited
' XML back to the caller. ShowAndReturn stores the caller's XML and data-source text in a_Vars and
' a_DS before the modal dialog opens. Load builds a three-column grid, and ShowGrid turns each
' child of the XML root into a row of expression, arrow and name. A row's expression is set
' through frmDgn_Exp, either from the button or by double-clicking the first column. OK checks
' that no row is blank or still shows the placeholder, then rebuilds the XML from the grid and
' closes, so the caller's strings change only on OK.
Imports ESBasic
Namespace FenvaVex
Friend Class frmDgn_smQry_RtnList
	Inherits BaseDialogForm
    '
    Public a_Vars As String
    ''' <summary>
    ''' Data-source text passed on to the expression editor; nothing here edits it, so on OK it goes
    ''' back to the caller as it came in.
    ''' </summary>
    Public a_DS As String
    '列顺序号
    Private Const cstExp As Int16 = 1
    Private Const cstLine As Int16 = 2
    Private Const cstName As Int16 = 3
    Private Const cstLineValue As String = "--->"
    '
    Public Overloads Function ShowAndReturn(ByRef sVars As String, ByRef sDS As String) As System.Windows.Forms.DialogResult
        '
        a_Vars = sVars
        a_DS = sDS
        '
        ShowAndReturn = Me.ShowDialog()
        ' Only an OK result copies the values back; on Cancel or any other close the caller's
        ' strings stay as passed.
        If ShowAndReturn = Windows.Forms.DialogResult.OK Then
            sVars = a_Vars
            sDS = a_DS
        End If
    End Function

    '
    Private Sub frmDgn_smQry_RtnList_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        With Me.grdData
            .ClearCols()
            .AddCol(ResourceControl.LoadResString("R21684"), 290, , , System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft, -1, System.Windows.Forms.DataGridViewColumnSortMode.Automatic, False, True, False, "", System.Windows.Forms.DataGridViewImageCellLayout.Normal)
            .AddCol("", 50, , , System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter, -1, System.Windows.Forms.DataGridViewColumnSortMode.Automatic, False, True, False, "", System.Windows.Forms.DataGridViewImageCellLayout.Normal)
            .AddCol(ResourceControl.LoadResString("R21685"), 290, , , System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft, -1, System.Windows.Forms.DataGridViewColumnSortMode.Automatic, False, True, False, "", System.Windows.Forms.DataGridViewImageCellLayout.Normal)
            ' Rows are cleared so that ShowGrid can append them by growing RowCount one at a time.
            .RowCount = 0
        End With
        '
        If a_Vars <> "" Then Call ShowGrid()
    End Sub
    '
    Private Sub ShowGrid()
        Dim objXmlDoc As New System.Xml.XmlDocument
        On Error GoTo L1
        objXmlDoc.XmlResolver = Nothing
        objXmlDoc.LoadXml(a_Vars)
        '
        Dim objRoot As System.Xml.XmlElement
        Dim objVar As System.Xml.XmlElement
        '
        objRoot = objXmlDoc.DocumentElement
        '
        With Me.grdData
            ' Each child of the root is taken as a var element: its inner text is the expression
            ' and its name attribute is the label in the third column.
            For Each objVar In objRoot.ChildNodes
                .RowCount = .RowCount + 1
                ' The placeholder marks a row with no expression yet; SaveVars refuses to save
                ' while any row still holds it.
                .Text(.RowCount - 1, 1) = ResourceControl.LoadResString("R21686")
                If objVar.InnerText <> "" Then .Text(.RowCount - 1, 1) = objVar.InnerText
                .Text(.RowCount - 1, 2) = cstLineValue
                .Text(.RowCount - 1, 3) = objVar.GetAttribute("name")
            Next
        End With
L0:
        objXmlDoc = Nothing
        objRoot = Nothing
        objVar = Nothing
        Exit Sub
L1:
        ' A parse or fill error is reported, and any rows already added stay in the grid.
        Call ErrorControl.EchoError(Err.Number, Err.Description, Me.Text, True, 0)
        Resume L0
    End Sub

    Private Sub cmdCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCancel.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub
    Private Sub cmdOk_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOk.Click
        If SaveVars(a_Vars) = True Then
            Me.DialogResult = Windows.Forms.DialogResult.OK
            Me.Close()
        End If
    End Sub
    Private Function SaveVars(ByRef vars As String) As Boolean
        On Error GoTo L1
        Dim nIndex As Integer
        '
        '检查是否为空
        With Me.grdData
            For nIndex = 0 To .RowCount - 1
                ' A blank cell, or one equal to the trimmed placeholder, counts as missing. The
                ' first such row stops the save and names its variable from column 3. The function
                ' then returns False, so the dialog stays open.
                If .Text(nIndex, 1) = "" Or .Text(nIndex, 1) = Trim(ResourceControl.LoadResString("R21686")) Then
                    Call ErrorControl.EchoMsg(ErrorControl.GetErrMsg(ResourceControl.LoadResString("R21687"), .Text(nIndex, 3)), True)
                    Exit Function
                End If
            Next
        End With
        '
        vars = MakeVars()
        SaveVars = True
L0:
        Exit Function
L1:
        Call ErrorControl.EchoError(Err.Number, Err.Description, Me.Text, True, 0)
        Resume L0
    End Function
    '
    Private Function MakeVars() As String
        Dim nIndex As Integer
        '
        Dim objXmlDoc As New System.Xml.XmlDocument
        Dim objVar As System.Xml.XmlElement
        On Error GoTo L1
        '
        Dim objRoot As System.Xml.XmlElement = objXmlDoc.CreateElement("vars")
        For nIndex = 0 To Me.grdData.RowCount - 1
            objVar = objXmlDoc.CreateElement("var")
            objRoot.AppendChild(objVar)
            objVar.SetAttribute("name", Me.grdData.Text(nIndex, 3))
            objVar.InnerText = Me.grdData.Text(nIndex, 1)
        Next
        MakeVars = objRoot.OuterXml
        ' An empty grid gives an empty string rather than an empty vars element, which matches the
        ' empty input that makes Load skip ShowGrid.
        If objRoot.ChildNodes.Count = 0 Then
            MakeVars = ""
        End If
L0:
        objXmlDoc = Nothing
        objRoot = Nothing
        objVar = Nothing
        Exit Function
L1:
        MakeVars = ""
        Call ErrorControl.EchoError(Err.Number, Err.Description, Me.Text, True, 0)
        Resume L0
    End Function
    '
    Private Sub cmdExp_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdExp.Click
        Dim frmT As New frmDgn_Exp
        Dim sTmp As String = ""
        '
        On Error GoTo L1
        If Me.grdData.RowCount = 0 Then Exit Sub
        With Me.grdData
            ' The current expression is passed in for editing, but a placeholder cell is sent as
            ' an empty string so the editor does not start with it.
            If .Text(.CurrentRowIndex, 1) <> "" And Trim(.Text(.CurrentRowIndex, 1)) <> Trim(ResourceControl.LoadResString("R21686")) Then sTmp = .Text(.CurrentRowIndex, 1)
            Select Case frmT.ShowAndReturn(sTmp, False, Enum_ExpDataType.eddString, Enum_esExpUseFor.eupForDsValueFill, Enum_ExpDataType.eddString, _
                a_DS, "", "", False, 0, "", "", "", "")
                Case System.Windows.Forms.DialogResult.OK
                    ' A blank result puts the placeholder back, so the row still fails the check
                    ' in SaveVars.
                    .Text(.CurrentRowIndex, 1) = ResourceControl.LoadResString("R21686")
                    If Trim(sTmp) <> "" Then .Text(.CurrentRowIndex, 1) = sTmp
            End Select
        End With
L0:
        frmT = Nothing
        Exit Sub
L1:
        Call ErrorControl.EchoError(Err.Number, Err.Description, Me.Text, True, 0)
        Resume L0
    End Sub
    '
    Private Sub grdData_CellDoubleClick(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs) Handles grdData.CellDoubleClick
        ' ColumnIndex counts from 0, so this matches a double-click in the expression column.
        If e.ColumnIndex = cstExp - 1 Then
            Call cmdExp_Click(Me.cmdExp, New System.EventArgs())
        End If
    End Sub
End Class
End Namespace
