Imports ExcelHost
Imports Microsoft.Office.Interop

''' <summary>
''' The Excel operator a macro gets from the add-in (GetXlOperator) working on the host's workbook.
''' </summary>
<Collection("addin")>
Public Class XlOperatorTests
    Implements IDisposable

    Private ReadOnly m_oHost As AddinHost
    Private ReadOnly m_oBook As Excel.Workbook
    Private ReadOnly m_oOp As Object

    Public Sub New()
        m_oHost = New AddinHost(New Excel.Application(), "ESClient10.EsExcelAddIn", AppDomain.CurrentDomain.BaseDirectory)
        m_oHost.Start()
        m_oBook = m_oHost.App.Workbooks.Add()
        m_oOp = m_oHost.Call("GetXlOperator")
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        m_oHost.Stop()
    End Sub

    <Fact>
    Public Sub MacroMergesRunsOfEqualValuesDownAColumnButNotEmptyOnes()
        Dim sh As Excel.Worksheet = m_oBook.Worksheets(1)
        sh.Range("C2").Value = "A"
        sh.Range("C3").Value = "A"
        sh.Range("C6").Value = "B"
        m_oOp.setMerge(2, 1, 2, 3, 6, 3)
        Assert.Equal("$C$2:$C$3", sh.Range("C2").MergeArea.Address())
        Assert.Equal("$C$4", sh.Range("C4").MergeArea.Address())
        Assert.Equal("$C$6", sh.Range("C6").MergeArea.Address())
    End Sub

    <Fact>
    Public Sub MacroProtectsTheActiveSheetAndTheBookStructure()
        Dim other As Excel.Worksheet = m_oBook.Worksheets.Add()
        Dim sh As Excel.Worksheet = m_oBook.Worksheets(1)
        sh.Activate()
        Assert.True(m_oOp.ProtectBook("*", "pw", True, False))
        Assert.True(sh.ProtectContents)
        Assert.False(other.ProtectContents)
        Assert.True(m_oBook.ProtectStructure)
    End Sub

    <Fact>
    Public Sub MacroLocksEverySheetAtOnce()
        Dim other As Excel.Worksheet = m_oBook.Worksheets.Add()
        other.Range("C3").Locked = False
        Dim t = Threading.Tasks.Task.Run(Sub() m_oOp.lockAllSheets())
        Assert.True(t.Wait(20000))
        Assert.True(other.Range("C3").Locked)
        Assert.True(m_oBook.Worksheets(2).Range("XFD1048576").Locked)
    End Sub

    <Fact>
    Public Sub MacroPrintsTheBookToThePrintFolder()
        Dim dir As String = IO.Path.Combine(IO.Path.GetTempPath(), "t_xaprint")
        If IO.Directory.Exists(dir) Then IO.Directory.Delete(dir, True)
        IO.Directory.CreateDirectory(dir)
        Environment.SetEnvironmentVariable("ES_PRINT_DIR", dir)
        m_oOp.PrintBook()
        Assert.Single(IO.Directory.GetFiles(dir, "*.print.xlsx"))
    End Sub
End Class
