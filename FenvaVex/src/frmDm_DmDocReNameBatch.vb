' Shows a grid where several documents can be renamed at once, then applies the edits through the
' document repository. ShowAndReturn stores three pipe-separated lists, and ShowGrid splits them
' into one row per document, with each new-name cell preset to the current name. The OK handler
' walks the rows and skips those where both names are unchanged. Each changed row is loaded,
' checked for a unique file name and renamed, and a failure on one row is reported without
' stopping the others.
Namespace FenvaVex
Public Class frmDm_DmDocReNameBatch
    ''' <summary>
    ''' Column indexes read by grd.Text, in the order ShowGrid adds its five columns.
    ''' </summary>
    Private Enum CESEnum_DocCols
        Id = 1
        Name = 2
        NewName = 3
        FileName = 4
        NewFileName = 5
    End Enum

    ''' <summary>
    ''' Parallel lists separated by "|", where the n-th entry of each list belongs to the same
    ''' document.
    ''' </summary>
    Private m_sDocIds As String
    Private m_sDocNames As String
    Private m_sFileNames As String

    Private Sub ShowGrid()
        With grd
            .ClearCols()
            ' The id column has width 0, so it is carried but not shown. Only the two new-name
            ' columns get the TextView edit style.
            .AddCol("docId", 0, Ocx11.MyGrid.CESEnum_GridColEditStyle.None, Ocx11.MyGrid.CESEnum_GridColDataType.Text, DataGridViewContentAlignment.MiddleCenter, -1, DataGridViewColumnSortMode.Automatic, False, True, False, "", DataGridViewImageCellLayout.Normal, False, 0)
            .AddCol(ResourceControl.LoadResString("R57756", "文档原名称"), 100, Ocx11.MyGrid.CESEnum_GridColEditStyle.None, Ocx11.MyGrid.CESEnum_GridColDataType.Text, DataGridViewContentAlignment.MiddleCenter, -1, DataGridViewColumnSortMode.Automatic, False, True, False, "", DataGridViewImageCellLayout.Normal, False, 0)
            .AddCol(ResourceControl.LoadResString("R57757", "文档新名称"), 100, Ocx11.MyGrid.CESEnum_GridColEditStyle.TextView, Ocx11.MyGrid.CESEnum_GridColDataType.Text, DataGridViewContentAlignment.MiddleCenter, -1, DataGridViewColumnSortMode.Automatic, False, True, False, "", DataGridViewImageCellLayout.Normal, False, 0)
            .AddCol(ResourceControl.LoadResString("R57758", "文件原名称"), 100, Ocx11.MyGrid.CESEnum_GridColEditStyle.None, Ocx11.MyGrid.CESEnum_GridColDataType.Text, DataGridViewContentAlignment.MiddleCenter, -1, DataGridViewColumnSortMode.Automatic, False, True, False, "", DataGridViewImageCellLayout.Normal, False, 0)
            .AddCol(ResourceControl.LoadResString("R57759", "文件新名称"), 100, Ocx11.MyGrid.CESEnum_GridColEditStyle.TextView, Ocx11.MyGrid.CESEnum_GridColDataType.Text, DataGridViewContentAlignment.MiddleCenter, -1, DataGridViewColumnSortMode.Automatic, False, True, False, "", DataGridViewImageCellLayout.Normal, False, 0)
            .RowCount = 0
        End With

        Dim docIdArray(), docNameArray(), fileNameArray() As String
        docIdArray = m_sDocIds.Split("|")
        docNameArray = m_sDocNames.Split("|")
        fileNameArray = m_sFileNames.Split("|")

        ' The row count follows the id list, so the name lists need at least as many entries or
        ' indexing throws. For example, ids "7|9" with names "A|B" give two rows, each starting
        ' with new name equal to old. An empty id string still yields one row, because splitting
        ' it returns one empty element.
        For i = 0 To docIdArray.Length - 1
            grd.RowCount += 1
            grd.SetRow(grd.RowCount - 1, docIdArray(i), docNameArray(i), docNameArray(i), fileNameArray(i), fileNameArray(i))
        Next
    End Sub

    Private Sub frmDm_DmDocReNameBatch_Load(sender As Object, e As EventArgs) Handles Me.Load
        ShowGrid()
    End Sub

    Public Shadows Function ShowAndReturn(docIds As String, docNames As String, fileNames As String) As DialogResult
        ' These fields are stored before ShowDialog because the Load handler builds the grid from
        ' them.
        m_sDocIds = docIds
        m_sDocNames = docNames
        m_sFileNames = fileNames
        Return Me.ShowDialog()
    End Function

    Private Sub btnOk_Click(sender As Object, e As EventArgs) Handles btnOk.Click
        Try
            Dim oESDmDocRepo As ESDmDocRepo = New ESDmDocRepo(g_newConnState)

            Dim hasError As Boolean = False
            Dim docId As Integer
            Dim docName, docNewName As String
            Dim fileName, fileNewName As String
            Dim oESDmDoc As ESDmDoc
            For i = 0 To grd.RowCount - 1
                docId = grd.Text(i, CESEnum_DocCols.Id)
                docName = grd.Text(i, CESEnum_DocCols.Name)
                docNewName = grd.Text(i, CESEnum_DocCols.NewName)
                fileName = grd.Text(i, CESEnum_DocCols.FileName)
                fileNewName = grd.Text(i, CESEnum_DocCols.NewFileName)

                If docName = docNewName AndAlso fileName = fileNewName Then
                    '未修改
                    Continue For
                End If
                oESDmDoc = oESDmDocRepo.GetOne(docId, False)
                If oESDmDoc Is Nothing Then
                    EchoError(oESDmDocRepo, 0)
                    hasError = True
                    Continue For
                End If
                ' Uniqueness is checked on the file name as typed, before the extension handling
                ' below.
                If Not oESDmDocRepo.CheckFileUserNameIsUnique(oESDmDoc, fileNewName, False) Then
                    EchoError(oESDmDocRepo, 0)
                    hasError = True
                    Continue For
                End If

                ' fileNewName is passed as both the first and second argument, so any value the
                ' call writes there replaces the typed name before Rename. The last argument is
                ' True only for Proe-type documents.
                Call GetFileNameAndExt(fileNewName, fileNewName, oESDmDoc.Ext, oESDmDoc.CaxDocType = CESEnum_CaxDocType.kCaxTypeProe)

                If Not oESDmDocRepo.Rename(oESDmDoc, docNewName, fileNewName) Then
                    EchoError(oESDmDocRepo, 0)
                    hasError = True
                    Continue For
                End If
            Next

            ' Rows renamed before a failing row stay renamed. If any row failed, the form stays
            ' open; otherwise it closes with OK.
            If hasError Then
                Exit Sub
            End If

            Me.DialogResult = DialogResult.OK
            Me.Close()
        Catch ex As Exception
            EchoError(-1, ex.Message, ex.Source, True, 0)
        End Try
    End Sub

    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        Me.DialogResult = DialogResult.Cancel
        Me.Close()

    End Sub
End Class
End Namespace
