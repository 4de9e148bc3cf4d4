Imports System.Threading

''' <summary>ESXlMain's own members its pieces call and none of them holds.</summary>
Partial Public Class ESXlMain
    ''' <summary>The timer callbacks: the timed queries and the timed saves are due.</summary>
    Private Sub OnTimeQryTimer(ByVal hwnd As Integer, ByVal uMsg As Integer, ByVal idEvent As Integer, ByVal dwTime As Integer)
        Invoke(New SendOrPostCallback(Sub(s) ExecTimeQry()), Nothing, True)
    End Sub

    Private Sub OnTimingSaveTimer(ByVal hwnd As Integer, ByVal uMsg As Integer, ByVal idEvent As Integer, ByVal dwTime As Integer)
        Invoke(New SendOrPostCallback(Sub(s) ExecTimingSave()), Nothing, True)
    End Sub

    ''' <summary>Tables in the order they stand: by sheet, then row, then column.</summary>
    Private Function _Sort_Rng(ByVal a As XlTable, ByVal b As XlTable) As Integer
        If a.SheetId <> b.SheetId Then Return a.SheetId.CompareTo(b.SheetId)
        If a.Rng0.r1 <> b.Rng0.r1 Then Return a.Rng0.r1.CompareTo(b.Rng0.r1)
        Return a.Rng0.c1.CompareTo(b.Rng0.c1)
    End Function

    ''' <summary>The file dialog's thread: filter ("xlsx,xls") in, m_sFileName out.</summary>
    Private Sub ShowForm_SelectFile_(ByVal filter As Object)
        m_sFileName = EsXlUI.modFolder.SelectFileDlg(CStr(filter), "", True, "")
    End Sub

    ''' <summary>Waits (on a pool thread) until Excel leaves cell edit mode.</summary>
    Private Sub WaitEditModeExit()
        Do While g_oOperator.InEditMode
            Thread.Sleep(100)
        Loop
    End Sub

    ''' <summary>Saves the active form temporarily after filling (pool thread: the save runs on Excel's thread).</summary>
    Private Sub AutoSaveCaseInBackground(ByVal state As Object)
        Invoke(New SendOrPostCallback(Sub(s) CaseSave_(False, False, True, False)), Nothing, False)
    End Sub

    ''' <summary>Shows what the action of the active field does, in Excel's status bar, and runs it: the user clicked its cell.</summary>
    Private Sub FillActionsMsg(ByVal state As Object)
        Dim bk As XlCaseBook = TryCast(m_oActBook, XlCaseBook)
        If bk Is Nothing OrElse bk.ActF Is Nothing OrElse Not bk.TmpActions.ContainsKey(bk.ActF.FldId) Then Exit Sub
        Dim act As TmpAction = bk.TmpActions(bk.ActF.FldId)
        m_oXl.StatusBar = act.Type.ToString() & " " & act.TargetFieldName
        ApplyAction(bk.ActF.FldId)
    End Sub

    ''' <summary>Shows the drop-down icon of standard stdName beside the active cell.</summary>
    Private Sub CasePopIco(ByVal stdName As String, ByVal icon As String)
        Dim bk As XlCaseBook = TryCast(m_oActBook, XlCaseBook)
        If bk Is Nothing Then Exit Sub
        g_oOperator.AddPopIco(bk.ActiveRng.sheetIdx, bk.ActiveRng.r1, bk.ActiveRng.c2 + 1, icon, stdName)
    End Sub

    ''' <summary>Opens the list picker of standard stdName (from the drop-down icon).</summary>
    Private Sub TipPopList(ByVal stdName As String)
        CasePopList_(stdName)
    End Sub

    ''' <summary>A file the picker chose: it is linked into the active field.</summary>
    Private Sub RaiseSrcfile(ByVal file As String)
        Dim bk As XlCaseBook = TryCast(m_oActBook, XlCaseBook)
        If bk IsNot Nothing Then bk.AddPictureOrLink(file, CESEnum_PicOrLink.PL_LINK, 0)
    End Sub

    ''' <summary>
    ''' Asks whether to save the template, on its close or its save: saved, not saved or cancelled. A template with nothing
    ''' new (no tables or fields defined since its last save, its workbook stored and unchanged: xlOperator.changed) is
    ''' saved without asking; only a plain save comes here with it, as closing an unchanged workbook closes it at once.
    ''' </summary>
    Private Sub TmpSaveChoice(ByVal rtName As String, ByVal needSave As Boolean, ByVal xlVersion As Integer, ByVal shXml As String, ByRef advance As Boolean,
                              ByVal rtId As String, ByVal newCase As Boolean, ByRef fileFormat As CESEnum_fileFormat, ByRef choice As EsXlUI.CESEnum_SaveChoice)
        If Not (needSave OrElse m_oActBook.IsNewFile OrElse g_oOperator.changed) Then
            choice = EsXlUI.CESEnum_SaveChoice.IsSaved
            Exit Sub
        End If
        Select Case MessageBox.Show(GetErrMsg(LoadResString("R24553", "模板 @ 已修改，是否保存？"), rtName), "ESClient10", MessageBoxButtons.YesNoCancel)
            Case DialogResult.Yes : choice = EsXlUI.CESEnum_SaveChoice.IsSaved
            Case DialogResult.No : choice = EsXlUI.CESEnum_SaveChoice.NotSave
            Case Else : choice = EsXlUI.CESEnum_SaveChoice.IsCancel
        End Select
    End Sub

    ''' <summary>Opens the next form to fill: aryId holds its record and work item ("rcId", "wiId").</summary>
    Private Sub QuickOpenNext_Local(ByVal aryId() As String)
        OpenCase(aryId(0), False, If(aryId.Length > 1, aryId(1), ""))
    End Sub

    ''' <summary>
    ''' 保存并关闭 chosen (CMControl.CloseAfterSave): once the save that asked is done, the active form, if
    ''' that left it open, is saved as 保存 saves it (CaseSave_, the choice answered with nextWftsUsers),
    ''' committed to the next task where it is a work item, and closed.
    ''' </summary>
    Friend Sub CaseCloseAfterSave(ByVal nextWftsUsers As String, ByVal temporary As Boolean)
        If m_oActBook Is Nothing Then Exit Sub
        Dim book As String = m_oActBook.FullName, file As String = m_oActBook.FileName
        Invoke(New SendOrPostCallback(Sub(s)
                                          If Not FileInBooks(book) Then Exit Sub
                                          ActiveBook_(book, "", False)
                                          g_oOperator.setActivateWorkBook(file)
                                          EsXlUI.CMControl.ChosenWftsUsers = nextWftsUsers
                                          Try
                                              CaseSave_(True, False, temporary)
                                          Finally
                                              EsXlUI.CMControl.ChosenWftsUsers = Nothing
                                          End Try
                                      End Sub), Nothing, True)
    End Sub

    ''' <summary>Opens record rcId, saves it again and closes it; timeout is left as it is.</summary>
    Private Sub ReSave_Asyn(ByVal rcId As String, ByRef timeout As Boolean)
        Dim ok As Boolean
        ResaveCase(rcId, ok)
    End Sub
End Class
