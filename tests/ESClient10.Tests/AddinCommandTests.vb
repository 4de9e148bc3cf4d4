Imports ExcelHost
Imports ESClient10
Imports Microsoft.Office.Interop

''' <summary>
''' The add-in's commands as the Excel host stand-in reaches them: the ribbon's about box, the macro
''' API's worksheet functions, file store (signed in as the seed user admin) and drop-down lists. A dialog is closed from a timer; after 20 s every open form closes.
''' </summary>
<Collection("addin")>
Public Class AddinCommandTests
    Implements IDisposable

    Private ReadOnly m_oHost As AddinHost
    Private ReadOnly m_oBook As Excel.Workbook

    Public Sub New()
        m_oHost = New AddinHost(New Excel.Application(), "ESClient10.EsExcelAddIn", AppDomain.CurrentDomain.BaseDirectory)
        m_oHost.Start()
        m_oBook = m_oHost.App.Workbooks.Add()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        m_oHost.Stop()
    End Sub

    ''' <summary>Closes the form named once it shows (seen set); after 20 s closes every form.</summary>
    Private Shared Function CloseWhenShown(ByVal name As String, ByVal seen As Action) As Timer
        Dim start As Date = Now
        Dim t As New Timer With {.Interval = 100}
        AddHandler t.Tick, Sub()
                               Dim f As Form = Application.OpenForms(name)
                               If f IsNot Nothing Then
                                   seen() : f.Close() : t.Stop()
                               ElseIf Now > start.AddSeconds(20) Then
                                   t.Stop()
                                   For i As Integer = Application.OpenForms.Count - 1 To 0 Step -1
                                       Application.OpenForms(i).Close()
                                   Next
                               End If
                           End Sub
        t.Start()
        Return t
    End Function

    <Fact>
    Public Sub AboutFromTheRibbonShowsTheAboutBox()
        Dim shown As Boolean
        CloseWhenShown("frm_AboutMe", Sub() shown = True)
        m_oHost.Click(m_oHost.Item("Menu_9"))
        Assert.True(shown)
    End Sub

    <Fact>
    Public Sub WorksheetFunctionsJoinCellsAndMatchPatterns()
        Dim sh As Excel.Worksheet = m_oBook.Worksheets(1)
        sh.Range("A1").Value = "x1" : sh.Range("A3").Value = "y22"
        Assert.Equal("x1;y22", m_oHost.Call("ESF_combine", sh.Range("A1:A3"), ";"))
        Assert.True(m_oHost.Call("RegExpMatch", sh.Range("A3"), "^y\d+$", True)(0, 0))
        Assert.False(m_oHost.Call("RegExpMatch", sh.Range("A1"), "^y", True)(0, 0))
    End Sub

    ''' <summary>Over a range (an array formula) each cell's result sits at its own place, an empty cell's too.</summary>
    <Fact>
    Public Sub RegExpMatchOverARangeGivesEachCellItsResult()
        Dim sh As Excel.Worksheet = m_oBook.Worksheets(1)
        sh.Range("A1").Value = "y1" : sh.Range("A3").Value = "x3"
        Dim v As Object = m_oHost.Call("RegExpMatch", sh.Range("A1:A3"), "^y", True)
        Assert.Equal(New Object() {True, False, False}, New Object() {v(0, 0), v(1, 0), v(2, 0)})
    End Sub

    <Fact>
    Public Sub FileStoreMakesAFolderAndTakesAFile()
        Dim root As String = IO.Path.Combine(IO.Path.GetTempPath(), "t_xanfs")
        Environment.SetEnvironmentVariable("ES_NFS_ROOT", root)
        If IO.Directory.Exists(root) Then IO.Directory.Delete(root, True)
        Dim f As String = IO.Path.Combine(IO.Path.GetTempPath(), "t_xanfs.txt")
        IO.File.WriteAllText(f, "doc")
        Assert.True(m_oHost.Call("login", "127.0.0.1", 0, "ESApp", "admin", "admin123"))
        AddinJobTests.Exec("delete from ES_NFSFolder where FolderId=9024")
        AddinJobTests.Exec("insert into ES_NFSFolder (FolderId,FolderName,Path,IP) values (9024,'T24Docs',?,'localhost')", "D:\nfs\t24")
        AddinJobTests.Exec("replace into ES_NFSFolderAcl (FolderId,UserId,Rights) values (9024,0,31)")
        Assert.Contains("NoSuch", Assert.ThrowsAny(Of Exception)(Function() m_oHost.Call("NFS_createRemoteFolder", "NoSuch\xa", "")).InnerException.Message)
        Assert.True(m_oHost.Call("NFS_createRemoteFolder", "T24Docs\xa", ""))
        Assert.True(m_oHost.Call("NFS_uploadFile", f, "T24Docs\xa", ""))
        Assert.Single(IO.Directory.GetFiles(root, "t_xanfs.txt", IO.SearchOption.AllDirectories))
        ' the folder made is the registered folder's (its path), and the file comes back from there
        Assert.False(IO.Directory.Exists(IO.Path.Combine(root, "localhost")))
        Dim dl As String = IO.Path.Combine(root, "dl")
        Assert.True(m_oHost.Call("NFS_downloadFile", "T24Docs\xa\t_xanfs.txt", dl, "", ""))
        Assert.Equal("doc", IO.File.ReadAllText(IO.Path.Combine(dl, "t_xanfs.txt")))
    End Sub

    <Fact>
    Public Sub MacroCallsDatabaseFunctionsAndProcedures()
        Assert.True(m_oHost.Call("login", "127.0.0.1", 0, "ESApp", "admin", "admin123"))
        Dim rs As Object = Nothing, err As String = "", addin As Object = m_oHost.Addin
        Assert.True(addin.GetByDBFunction("CONCAT", rs, err, "x", "y"), err)
        Assert.Equal("xy", CStr(rs.Fields(0).Value))
        ' a procedure with an output parameter (p_StaffCount(minSalary, OUT cnt)) takes a value for it, as SQL Server does
        Assert.True(addin.ExecProc("p_StaffCount", err, 7000, 0), err)
    End Sub

    <Fact>
    Public Sub MacroDropDownListsItsValuesInTheCell()
        Dim op As Object = m_oHost.Call("GetXlOperator")
        Dim arr(,) As Object = CType(Array.CreateInstance(GetType(Object), New Integer() {2, 1}, New Integer() {1, 1}), Object(,))
        arr(1, 1) = "Red" : arr(2, 1) = "Blue"
        Dim idx, maxCol, col As Integer, nameOnSheet As String = "", err As String = ""
        Assert.True(op.dd_create(idx, maxCol, New Dictionary(Of String, Integer), "Color", arr, nameOnSheet, col, err), err)
        op.dd_bind(1, 2, 2, 2, 2, nameOnSheet, False, True)
        Dim sh As Excel.Worksheet = m_oBook.Worksheets(1)
        Assert.Equal(CInt(Excel.XlDVType.xlValidateList), sh.Range("B2").Validation.Type)
        Assert.Equal("Blue", CStr(m_oBook.Names.Item(nameOnSheet).RefersToRange.Cells(2, 1).Value))
    End Sub
End Class
