' Exercises the Excel operator a macro gets from the add-in, calling it late-bound as a macro
' would, against a workbook in a live Excel host. Each test sets cells, merges or files, makes one
' or two operator calls, and checks the sheet or file through Excel. Merge, unmerge, hint style,
' range read and write, protection, locking, print, saved flag, export and import are covered.
' xUnit builds a new instance for every test, so each test gets its own host and fresh workbook,
' and Dispose stops that host.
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
    ''' <summary>
    ''' Held as Object, so each call below is resolved at run time by name and argument count.
    ''' </summary>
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
        ' C2 and C3 form a run of "A"; C4 and C5 are empty and C6 holds a lone "B". Only C2:C3 may
        ' merge.
        sh.Range("C2").Value = "A"
        sh.Range("C3").Value = "A"
        sh.Range("C6").Value = "B"
        m_oOp.setMerge(2, 1, 2, 3, 6, 3)
        Assert.Equal("$C$2:$C$3", sh.Range("C2").MergeArea.Address())
        Assert.Equal("$C$4", sh.Range("C4").MergeArea.Address())
        Assert.Equal("$C$6", sh.Range("C6").MergeArea.Address())
    End Sub

    <Fact>
    Public Sub MacroMergesRunsByTheLinkFieldOnTheSameRows()
        Dim sh As Excel.Worksheet = m_oBook.Worksheets(1)
        For r As Integer = 2 To 7
            ' B holds X for rows 2 to 4 and Y for rows 5 to 7, while C is "A" throughout. Runs in
            ' C break where B changes, so C4 stays alone and C5:C7 merges.
            sh.Range("B" & r).Value = If(r <= 4, "X", "Y")
            sh.Range("C" & r).Value = "A"
        Next
        m_oOp.setMerge(2, 1, 4, 3, 7, 3, True, 2, 2, 7, 2)
        Assert.Equal("$C$4", sh.Range("C4").MergeArea.Address())
        Assert.Equal("$C$5:$C$7", sh.Range("C5").MergeArea.Address())
    End Sub

    <Fact>
    Public Sub MacroSplitsMergesFromInsideOneKeepingTheirValues()
        Dim sh As Excel.Worksheet = m_oBook.Worksheets(1)
        sh.Range("B2").Value = "x"
        ' B5 and C6 are blank under the merges, so B6 reading "y" afterwards shows the area's
        ' value carried into the split rows.
        sh.Range("B2:C4").Merge()
        sh.Range("B5").Value = "y"
        sh.Range("B5:C6").Merge()
        m_oOp.UnMerge(2, 1, 3, 2, 6, 3)
        ' The split leaves one-row merges across the old areas' columns.
        Assert.Equal("$B$3:$C$3", sh.Range("B3").MergeArea.Address())
        Assert.Equal("x", sh.Range("B2").Value)
        Assert.Equal("y", sh.Range("B6").Value)
    End Sub

    <Fact>
    Public Sub MacroShowsTheInputHintsGreyInABookWhoseNameHasAHyphen()
        Dim sh As Excel.Worksheet = m_oBook.Worksheets(1)
        ' The saved name contains a hyphen, the case this test covers.
        m_oBook.SaveAs(IO.Path.Combine(IO.Path.GetTempPath(), "t_xa-hint.xlsx"))
        m_oOp.CacheStyleOfFillPromptCellOnFld("name?", 1, 2, 2)
        m_oOp.SetStyleOfFillPromptCell_All()
        Assert.Equal("name?", sh.Range("B2").Value)
        ' &H808080 is mid grey, the colour the hint is given.
        Assert.Equal(CInt(&H808080), CInt(sh.Range("B2").Font.Color))
    End Sub

    <Fact>
    Public Sub MacroWritesAOneRecordListIntoItsOneCell()
        Dim sh As Excel.Worksheet = m_oBook.Worksheets(1)
        ' A 1×1 array, the one-record list written into the single cell B2.
        Dim vals(0, 0) As Object
        vals(0, 0) = "abc"
        m_oOp.SetTableValsCache(vals)
        m_oOp.SetRngVal_n_(1, 2, 2, 2, 2, 0, 2, 2, False)
        Assert.Equal("abc", sh.Range("B2").Value)
    End Sub

    <Fact>
    Public Sub MacroProtectsTheActiveSheetAndTheBookStructure()
        Dim other As Excel.Worksheet = m_oBook.Worksheets.Add()
        Dim sh As Excel.Worksheet = m_oBook.Worksheets(1)
        sh.Activate()
        ' Only the active sheet gets protection; the added sheet stays unprotected while the
        ' book's structure is protected.
        Assert.True(m_oOp.ProtectBook("*", "pw", True, False))
        Assert.True(sh.ProtectContents)
        Assert.False(other.ProtectContents)
        Assert.True(m_oBook.ProtectStructure)
    End Sub

    <Fact>
    Public Sub MacroLocksEverySheetAtOnce()
        Dim other As Excel.Worksheet = m_oBook.Worksheets.Add()
        other.Range("C3").Locked = False
        ' Run on a task with a bounded wait, so a hang fails the test instead of stalling it.
        Dim t = Threading.Tasks.Task.Run(Sub() m_oOp.lockAllSheets())
        Assert.True(t.Wait(20000))
        Assert.True(other.Range("C3").Locked)
        ' Worksheets.Add puts the new sheet before the active one, so index 2 is the original
        ' sheet. XFD1048576 is its last cell, which shows the whole sheet is locked.
        Assert.True(m_oBook.Worksheets(2).Range("XFD1048576").Locked)
    End Sub

    <Fact>
    Public Sub MacroPrintsTheBookToThePrintFolder()
        Dim dir As String = IO.Path.Combine(IO.Path.GetTempPath(), "t_xaprint")
        ' Emptied first so the Single check counts only this run's output.
        If IO.Directory.Exists(dir) Then IO.Directory.Delete(dir, True)
        IO.Directory.CreateDirectory(dir)
        Environment.SetEnvironmentVariable("ES_PRINT_DIR", dir)
        m_oOp.PrintBook()
        Assert.Single(IO.Directory.GetFiles(dir, "*.print.xlsx"))
    End Sub
    <Fact>
    Public Sub MacroMarksTheBookSavedWhenItSetsChangedOff()
        CType(m_oBook.Worksheets(1), Excel.Worksheet).Range("A1").Value = "x"
        ' Setting changed off marks the edited book saved, and setting it on clears that mark.
        m_oOp.changed = False
        Assert.True(m_oBook.Saved)
        m_oOp.changed = True
        Assert.False(m_oBook.Saved)
    End Sub

    <Fact>
    Public Sub MacroReadsEachMergedAreaOfARangeItsOwnValue()
        Dim sh As Excel.Worksheet = m_oBook.Worksheets(1)
        sh.Range("A1").Value = "p" : sh.Range("A1:A2").Merge()
        sh.Range("A3").Value = "q" : sh.Range("A3:A4").Merge()
        Dim v = m_oOp.GetRngVal_(1, 1, 1, 4, 1)
        ' The array is 1-based. A2 and A4 lie inside merges and read their area's value instead of
        ' empty.
        Assert.Equal("p", v(2, 1))
        Assert.Equal("q", v(3, 1))
        Assert.Equal("q", v(4, 1))
    End Sub

    <Fact>
    Public Sub MacroExportsABlockWhoseColumnTypesAreLeftEmpty()
        Dim file As String = IO.Path.Combine(IO.Path.GetTempPath(), "t_xaexp2.xlsx")
        ' Lower bounds of 1, the shape Excel gives for a range's values.
        Dim a(,) As Object = CType(Array.CreateInstance(GetType(Object), New Integer() {2, 2}, New Integer() {1, 1}), Object(,))
        a(1, 1) = "No" : a(1, 2) = "Tel" : a(2, 1) = "7" : a(2, 2) = "0571"
        m_oOp.ExportExl2(file, "S1", 1, New Object() {a, New String() {"", "", "1"}, Nothing}, 1)
        Dim b As Excel.Workbook = m_oHost.App.Workbooks.Open(file)
        Assert.Equal("0571", CType(b.Worksheets(1), Excel.Worksheet).Range("B2").Value)
        ' "0571" keeps its leading zero because the cell is written as text (format "@").
        Assert.Equal("@", CType(b.Worksheets(1), Excel.Worksheet).Range("B2").NumberFormat)
    End Sub

    <Fact>
    Public Sub MacroImportsTheRowsOfABookButThoseOfTheGivenIds()
        Dim file As String = IO.Path.Combine(IO.Path.GetTempPath(), "t_xaimp.xlsx")
        Dim b As Excel.Workbook = m_oHost.App.Workbooks.Add()
        b.Worksheets.Add(After:=b.Worksheets(1))
        Dim want As New List(Of String)
        For Each sh As Excel.Worksheet In b.Worksheets
            sh.Range("A1:D1").Value = New Object(,) {{"RcId", "Code", "P", "Q"}}
            ' Each sheet has a header row, then RcId 1 and RcId 2.
            sh.Range("A2:D3").Value = New Object(,) {{"1", "a", "x", "y"}, {"2", "b", "x", "y"}}
            want.Add(sh.Name)
        Next
        ' The expected names are every sheet's name followed by "ES".
        want.Add("ES")
        b.SaveAs(file) : b.Close()
        Dim names As List(Of String) = Nothing, data As Object = Nothing
        m_oOp.ImportData(file, "RcId,1", names, data)
        Assert.Equal(want, names)
        ' RcId 1 is dropped, so row 2 of the first sheet's data holds RcId "2".
        Assert.Equal("2", CStr(data(0)(2, 1)))
    End Sub
End Class
