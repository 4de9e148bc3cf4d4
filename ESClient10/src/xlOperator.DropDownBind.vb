' Attaches list data validation (drop-downs) to ranges of the active Excel workbook held in
' modAddin.m_oXl, removes existing values that the list does not allow, writes single cell values
' with type-based conversion and locking, and exports the page setup of visible sheets as XML
' built on m_oXml. dd_bind is the main path: it keeps the range's input prompt, deletes and
' re-adds validation, and may select the range on its own sheet. It then locks the range and,
' through clearRngDDVal and checkCellValInName, clears values not found in the list. Around that
' work dd_bind turns Excel events off with EnableEvent, makes a hidden sheet visible for a while,
' and afterwards puts back the event state, the sheet visibility and the previous active sheet or
' selection.
Partial Public Class xlOperator
    Inherits System.Runtime.InteropServices.StandardOleMarshalObject
    Implements IOperator

    ''' <summary>
    ''' Returns True only when cell (r,c) lies in a merged area but is not that area's top-left
    ''' cell. For example, with A1:B2 merged, (2,2) gives True and (1,1) gives False. A sheetId of 0
    ''' means the active sheet.
    ''' </summary>
    Private Function mergeOut_(r As Integer, c As Integer, Optional sheetId As Integer = 0) As Boolean
        Dim rng As Microsoft.Office.Interop.Excel.Range
        Dim sa As Microsoft.Office.Interop.Excel.Worksheet
        If sheetId = 0 Then
            sa = TryCast(modAddin.m_oXl.ActiveSheet, Microsoft.Office.Interop.Excel.Worksheet)
        Else
            sa = TryCast(modAddin.m_oXl.ActiveWorkbook.Worksheets(sheetId), Microsoft.Office.Interop.Excel.Worksheet)
        End If
        rng = TryCast(sa.Cells(r, c), Microsoft.Office.Interop.Excel.Range)
        Return Not IsDBNull(rng.MergeCells) AndAlso CBool(rng.MergeCells) AndAlso Not (rng.Row = rng.MergeArea.Row AndAlso rng.Column = rng.MergeArea.Column)
    End Function

    ''' <summary>
    ''' Inserts num rows or columns at base in growing batches, each inserted at the same base. For
    ''' num=7 the batches are 1,1,2,3: i goes 0→1→2→4→7. rcFlag must be the row or column style,
    ''' otherwise rng is still Nothing when Insert is called. A num of 0 or less inserts nothing.
    ''' </summary>
    Private Sub insertRow_n(rcFlag As CESEnum_TabStyle, base As Integer, num As Integer, Optional sheetId As Integer = 0)
        Dim i As Integer, n As Integer
        Dim rng As Microsoft.Office.Interop.Excel.Range
        Dim sa As Microsoft.Office.Interop.Excel.Worksheet = Nothing
        If sheetId = 0 Then
            sa = TryCast(modAddin.m_oXl.ActiveSheet, Microsoft.Office.Interop.Excel.Worksheet)
        Else
            sa = TryCast(modAddin.m_oXl.ActiveWorkbook.Worksheets(sheetId), Microsoft.Office.Interop.Excel.Worksheet)
        End If
        rng = Nothing
        i = 0
        Do While i < num
            If i = 0 Then
                n = 1
            ElseIf i < num - i Then
                n = i
            Else
                n = num - i
            End If
            If rcFlag = CESEnum_TabStyle.CESTabStyle_Row Then
                rng = sa.Rows(CStr(base) & ":" & CStr(base + n - 1))
            ElseIf rcFlag = CESEnum_TabStyle.CESTabStyle_Col Then
                rng = sa.Range(sa.Columns(base), sa.Columns(base + n - 1))
            End If
            ' Rows shift down and columns shift right. IIf returns Object, so the two different
            ' enum types can be mixed here.
            rng.Insert(IIf(rcFlag = CESEnum_TabStyle.CESTabStyle_Row, Microsoft.Office.Interop.Excel.XlDirection.xlDown, Microsoft.Office.Interop.Excel.Constants.xlRight))
            i = i + n
        Loop
    End Sub

    ''' <summary>
    ''' nameOnSheet is either a workbook name reference starting with "=" or a literal
    ''' comma-separated list. bClear is set by clearRngDDVal when any cell was cleared.
    ''' </summary>
    Public Sub dd_bind(sheetId As Integer, r1 As Integer, r2 As Integer, c1 As Integer, c2 As Integer, nameOnSheet As String,
                       canEdit As Boolean, isSingleCell As Boolean, Optional CallOnOpenCase As Boolean = True,
                       Optional ByRef bClear As Boolean = False,
                       Optional withLink As Boolean = False, Optional IgnoreBlank As Boolean = True) Implements IOperator.dd_bind
        ' Becomes IgnoreBlank for unmerged ranges. It is also passed on as the "literal list" flag
        ' to checkCellValInName: True for a comma list, False for a name reference.
        Dim IgnoreBlank1 As Boolean = True
        If Left(nameOnSheet, 1) = "=" Then
            IgnoreBlank1 = False
            Try
                ' Returns without touching the sheet if the workbook name is unknown or the lookup
                ' throws.
                If (modAddin.m_oXl.ActiveWorkbook.Names.Item(Mid(nameOnSheet, 2)) Is Nothing) Then
                    Return
                End If
            Catch ex As Exception
                Return
            End Try
        End If
        Dim sa As Microsoft.Office.Interop.Excel.Worksheet = modAddin.m_oXl.ActiveWorkbook.Worksheets(sheetId)
        Dim rng As Microsoft.Office.Interop.Excel.Range = sa.Range(sa.Cells(r1, c1), sa.Cells(r2, c2))
        ' uie holds the value EnableEvent(False) returns and decides whether EnableEvent(True)
        ' runs at the end.
        Dim uie As Boolean = EnableEvent(False)

        Dim iActiveSheetId As Integer = 0
        Dim strActiveSelectedAddr As String = ""
        Dim msgTitle As String = String.Empty
        Dim msgBody As String = String.Empty
        Dim showMsg As Boolean = True
        Dim visFlag As Microsoft.Office.Interop.Excel.XlSheetVisibility = sa.Visible
        ' A hidden sheet is made visible so that it can be activated and its range selected below.
        ' visFlag restores its state afterwards.
        If visFlag <> Microsoft.Office.Interop.Excel.XlSheetVisibility.xlSheetVisible Then sa.Visible = Microsoft.Office.Interop.Excel.XlSheetVisibility.xlSheetVisible
        Try
            ' Keeps the existing input title, message and ShowInput flag so they survive the
            ' Delete and re-Add. If reading fails, empty strings and ShowInput True are used.
            With rng.Validation
                msgTitle = .InputTitle
                msgBody = .InputMessage
                showMsg = .ShowInput
            End With
        Catch ex As Exception
        End Try

        Try
            rng.Validation.Delete()
        Catch ex As Exception
        End Try
        Try
        ' Only multi-cell or merged targets are selected. If the target sheet is not active, the
        ' old active index is saved and the sheet activated. Otherwise the current selection
        ' address is saved so it can be reselected later.
        If Not isSingleCell OrElse (Not IsDBNull(rng.MergeCells) AndAlso CBool(rng.MergeCells)) Then
            If sheetId <> DirectCast(modAddin.m_oXl.ActiveSheet, Microsoft.Office.Interop.Excel.Worksheet).Index Then
                iActiveSheetId = DirectCast(modAddin.m_oXl.ActiveSheet, Microsoft.Office.Interop.Excel.Worksheet).Index
                sa.Activate()
            Else
                If TypeOf modAddin.m_oXl.Selection Is Microsoft.Office.Interop.Excel.Range Then
                    strActiveSelectedAddr = DirectCast(modAddin.m_oXl.Selection, Microsoft.Office.Interop.Excel.Range).Address()
                End If
            End If
            rng.Select()
        End If
        Catch ex As Exception
            ' On failure here, visibility and events are put back before the exception is rethrown
            ' to the caller.
            If visFlag <> sa.Visible Then sa.Visible = visFlag
            If uie Then EnableEvent(True)
            Throw
        End Try
        Try
            Dim ign As Boolean = True
            With rng.Validation
                ' Editable lists use the Information alert and set ShowError False through ign, so
                ' typed values outside the list are accepted silently. Non-editable lists use the
                ' Stop alert with ShowError True, which rejects them.
                If canEdit Then
                    .Add(Microsoft.Office.Interop.Excel.XlDVType.xlValidateList, CESDVAlertStyle.CESValidAlertInformation, CESFormatConditionOperator.CESBetween, nameOnSheet)
                    .ErrorTitle = ResourceExternal.LoadResString("R40708")
                    .ErrorMessage = ResourceExternal.LoadResString("R40706")
                    ign = False
                Else
                    .Add(Microsoft.Office.Interop.Excel.XlDVType.xlValidateList, CESDVAlertStyle.CESValidAlertStop, CESFormatConditionOperator.CESBetween, nameOnSheet)
                    .ErrorTitle = ResourceExternal.LoadResString("R40708")
                    .ErrorMessage = ResourceExternal.LoadResString("R40707")
                End If
                ' True only for a merged range when the IgnoreBlank argument is True. Otherwise it
                ' takes IgnoreBlank1. For example, "=Items" on unmerged cells gives False, and
                ' "A,B" gives True.
                .IgnoreBlank = If((Not IsDBNull(rng.MergeCells) AndAlso CBool(rng.MergeCells)) AndAlso (IgnoreBlank), True, IgnoreBlank1)
                .InCellDropdown = True
                .InputTitle = msgTitle
                .InputMessage = msgBody
                ' 0 is the Excel value for no IME control.
                .IMEMode = 0
                .ShowInput = showMsg
                .ShowError = ign
            End With
            LockRng(rng, isSingleCell)
            ' Existing values are checked against the list only for non-editable lists and only
            ' when CallOnOpenCase is False. Any exception in this block is swallowed.
            If Not canEdit And Not CallOnOpenCase Then
                clearRngDDVal(sa, rng, isSingleCell, nameOnSheet, IgnoreBlank1, withLink, bClear)
            End If
        Catch ex As Exception
        End Try
        ' restore default active sheet and/or selection addr
        If iActiveSheetId <> 0 Then
            ' Reactivating the previous sheet takes priority. The saved selection is restored only
            ' when the sheet was not switched.
            DirectCast(modAddin.m_oXl.ActiveWorkbook.Worksheets(iActiveSheetId), Microsoft.Office.Interop.Excel.Worksheet).Activate()
        ElseIf strActiveSelectedAddr.Length > 0 Then
            DirectCast(modAddin.m_oXl.ActiveSheet, Microsoft.Office.Interop.Excel.Worksheet).Range(strActiveSelectedAddr).Select()
        End If

        If visFlag <> sa.Visible Then
            sa.Visible = visFlag
        End If

        If uie Then EnableEvent(True)
    End Sub

    ''' <summary>
    ''' Clears values that are not in the list. Only cells without formulas and with non-blank text
    ''' are checked. addLinkByCell is called with empty strings for each cleared cell when withLink
    ''' is set.
    ''' </summary>
    Private Sub clearRngDDVal(sh As Microsoft.Office.Interop.Excel.Worksheet, rng As _
                              Microsoft.Office.Interop.Excel.Range, isSingleCell As Boolean, nameOnSheet As String, inString As Boolean, withLink As Boolean, Optional ByRef bClear As Boolean = False)
        Dim c As Microsoft.Office.Interop.Excel.Range = Nothing
        If isSingleCell Or isSingleCell_(rng) Then
            c = TryCast(rng.Cells(1, 1), Microsoft.Office.Interop.Excel.Range)
            If IsDBNull(c.HasFormula) OrElse Not CBool(c.HasFormula) Then
                ' Assigning Value2 to a String turns numbers into text, so 5 is compared as "5".
                ' An empty cell gives Nothing and is skipped.
                Dim v As String = c.Value2
                If v IsNot Nothing AndAlso v.Trim.Length > 0 Then
                    If Not checkCellValInName(v, nameOnSheet, inString) Then
                        bClear = True
                        rng.ClearContents()
                        If withLink Then
                            addLinkByCell(sh, c, "", "")
                        End If
                    End If
                End If
            End If
        Else
            ' Errors on single cells are skipped and the loop moves on to the next cell.
            On Error Resume Next
            For Each c In rng
                ' Handles only the top-left cell of each merge area. An unmerged cell is its own
                ' merge area, so it always passes this test.
                If c.Row = c.MergeArea.Row And c.Column = c.MergeArea.Column AndAlso (IsDBNull(c.HasFormula) OrElse Not CBool(c.HasFormula)) Then
                    If Not IsDBNull(c.MergeCells) AndAlso CBool(c.MergeCells) Then
                        Dim v As String = c.Value2
                        If v IsNot Nothing AndAlso v.Trim.Length > 0 Then
                            Dim inList As Boolean = True
                            inList = checkCellValInName(v, nameOnSheet, inString)
                            If Not inList Then
                                bClear = True
                                ' The whole merge area is cleared, because Excel refuses
                                ' ClearContents on part of a merged area.
                                c.MergeArea.ClearContents()
                                If withLink Then
                                    addLinkByCell(sh, c, "", "")
                                End If
                            End If
                        End If
                    Else
                        Dim v As String = c.Value2
                        If v IsNot Nothing AndAlso v.Trim.Length > 0 Then
                            Dim inList As Boolean = True
                            inList = checkCellValInName(v, nameOnSheet, inString)
                            If Not inList Then
                                bClear = True
                                c.ClearContents()
                                If withLink Then
                                    addLinkByCell(sh, c, "", "")
                                End If
                            End If
                        End If
                    End If
                End If
            Next
        End If
    End Sub
    ''' <summary>
    ''' Returns True when v is a list item. A literal list is matched by exact item between commas:
    ''' "A,B,C" with "B" searches ",A,B,C," for ",B," and finds it, while "AB" is not found.
    ''' </summary>
    Private Function checkCellValInName(v As String, nameOnSheet As String, inString As Boolean) As Boolean
        If inString Then
            Return InStr(1, "," & nameOnSheet & ",", "," & v & ",") > 0
        End If
        ' For a name reference, the "=" is dropped and the named range is filtered on its first
        ' column by v, so only matching rows stay visible.
        Dim rng As Microsoft.Office.Interop.Excel.Range = modAddin.m_oXl.ActiveWorkbook.Names.Item(Mid(nameOnSheet, 2)).RefersToRange
        rng.AutoFilter(1, v)
        Try
            Dim rg As Microsoft.Office.Interop.Excel.Range = MyFindSpecialCellsNoEvent(rng, Microsoft.Office.Interop.Excel.XlCellType.xlCellTypeVisible)
            checkCellValInName = (rg IsNot Nothing)
            If checkCellValInName Then
                ' AutoFilter keeps the first row visible as a header, so more than one visible row
                ' or area means a match. With only the header left, the loop below compares each
                ' cell's Value2 directly.
                checkCellValInName = (rg.Areas.Count > 1 OrElse rg.Areas(1).Rows.Count > 1)
                Try
                    If Not checkCellValInName Then
                        For j As Integer = 1 To rng.Count
                            If rng(j) IsNot Nothing AndAlso rng(j).value2 = v Then
                                checkCellValInName = True
                                Exit For
                            End If
                        Next
                    End If
                Catch ex1 As Exception
                    checkCellValInName = False
                End Try
            End If

        Catch ex As Exception
            ' Any failure while reading the visible cells counts as not found.
            checkCellValInName = False
        End Try
        ' Calling AutoFilter with only the field removes the criterion on that column, so every
        ' row shows again.
        rng.AutoFilter(1)
    End Function
    ''' <summary>
    ''' Builds a PageSetups element with one sheet element (attribute i = sheet index) per visible
    ''' worksheet. Each child element stores its value in attribute v, and a fixed fallback is used
    ''' whenever reading a property throws. Returns an empty string when no sheet is visible.
    ''' </summary>
    Public Function Print_GetPageSetup() As String
        Dim sObjects As System.Xml.XmlElement
        Dim sObject As System.Xml.XmlElement
        sObjects = m_oXml.CreateElement("PageSetups")

        Dim strTemp As String
        Dim sheet As Microsoft.Office.Interop.Excel.Worksheet
        For Each sheet In modAddin.m_oXl.Worksheets
            If sheet.Visible <> Microsoft.Office.Interop.Excel.XlSheetVisibility.xlSheetVisible Then
            Else
                ' sObject moves down to each new child. ParentNode brings it back to the sheet
                ' element, so all settings become siblings.
                sObject = sObjects.AppendChild(m_oXml.CreateElement("sheet"))
                sObject.SetAttribute("i", sheet.Index)
                With sheet.PageSetup
                    '打印区域
                    sObject = sObject.AppendChild(m_oXml.CreateElement("PrintArea"))
                    Try
                        strTemp = .PrintArea
                    Catch ex As Exception
                        strTemp = ""
                    End Try
                    sObject.SetAttribute("v", strTemp)

                    '页边距
                    sObject = sObject.ParentNode.AppendChild(m_oXml.CreateElement("Margin"))
                    Try
                        ' Margins are joined in left, top, right, bottom order, for example
                        ' "54|72|54|72".
                        strTemp = .LeftMargin & "|" & .TopMargin & "|" & .RightMargin & "|" & .BottomMargin
                    Catch ex As Exception
                        strTemp = "0|0|0|0"
                    End Try
                    sObject.SetAttribute("v", strTemp)

                    '页方向
                    sObject = sObject.ParentNode.AppendChild(m_oXml.CreateElement("Orientation"))
                    Try
                        strTemp = .Orientation
                    Catch ex As Exception
                        strTemp = 1
                    End Try
                    sObject.SetAttribute("v", strTemp)

                    '页缩放
                    sObject = sObject.ParentNode.AppendChild(m_oXml.CreateElement("Zoom"))
                    Try
                        strTemp = .Zoom
                        ' Zoom reads as False when fit-to-pages scaling is active. It is then
                        ' stored as 0.
                        If strTemp = "False" Then strTemp = 0
                    Catch ex As Exception
                        strTemp = 100
                    End Try
                    sObject.SetAttribute("v", strTemp)

                    '页宽调整为
                    sObject = sObject.ParentNode.AppendChild(m_oXml.CreateElement("FitToPagesWide"))
                    Try
                        ' FitToPagesWide can return False instead of a number. A Boolean is stored
                        ' as "1" or "0", and a count is stored as is.
                        If TypeOf .FitToPagesWide Is Boolean Then
                            strTemp = IIf(CBool(.FitToPagesWide), "1", "0")
                        Else
                            strTemp = .FitToPagesWide
                        End If
                    Catch ex As Exception
                        strTemp = 1
                    End Try
                    sObject.SetAttribute("v", strTemp)

                    '页高调整为
                    sObject = sObject.ParentNode.AppendChild(m_oXml.CreateElement("FitToPagesTall"))
                    Try
                        If TypeOf .FitToPagesTall Is Boolean Then
                            strTemp = IIf(CBool(.FitToPagesTall), "1", "0")
                        Else
                            strTemp = .FitToPagesTall
                        End If
                    Catch ex As Exception
                        strTemp = 1
                    End Try
                    sObject.SetAttribute("v", strTemp)

                    '纸张大小
                    sObject = sObject.ParentNode.AppendChild(m_oXml.CreateElement("PaperSize"))
                    Try
                        strTemp = .PaperSize
                    Catch ex As Exception
                        strTemp = 9
                    End Try
                    sObject.SetAttribute("v", strTemp)

                    '忽略颜色
                    sObject = sObject.ParentNode.AppendChild(m_oXml.CreateElement("IgnoreColor"))
                    Try
                        ' BlackAndWhite is stored as 1 or 0.
                        strTemp = IIf(.BlackAndWhite = True, 1, 0)
                    Catch ex As Exception
                        strTemp = 1
                    End Try
                    sObject.SetAttribute("v", strTemp)
                End With
            End If
        Next
        If sObjects.HasChildNodes Then
            Print_GetPageSetup = sObjects.OuterXml
        Else
            Print_GetPageSetup = ""
        End If
    End Function


    ''' <summary>
    ''' Parses an address on the active sheet and returns inclusive bounds. "B2:D5" gives r1=2,
    ''' c1=2, r2=5, c2=4. For a multi-area address, Rows and Columns count only the first area.
    ''' </summary>
    Public Sub rngBound(rng As String, ByRef r1 As Integer,
                        ByRef c1 As Integer, ByRef r2 As Integer,
                        ByRef c2 As Integer) Implements IOperator.rngBound
        Dim sa As Microsoft.Office.Interop.Excel.Worksheet = modAddin.m_oXl.ActiveSheet
        Dim rngV As Microsoft.Office.Interop.Excel.Range = sa.Range(rng)
        With rngV
            r1 = .Row
            c1 = .Column
            r2 = r1 + .Rows.Count - 1
            c2 = c1 + .Columns.Count - 1
        End With
    End Sub

    ''' <summary>
    ''' Writes one value to a cell. For a merged cell the value goes to the top-left of the merge
    ''' area. bt selects the conversion in v2 and the locking rule.
    ''' </summary>
    Public Sub setRngVal_1(va As Object, sheetId As Integer,
                           r1 As Integer, c1 As Integer, bt As Integer,
                           Optional CacheVOnFormuCell As Boolean = False,
                           Optional setFormula As Boolean = False, Optional doLock As Boolean = False,
                           Optional nullLock As Boolean = False,
                           Optional unLock As Boolean = False) Implements IOperator.setRngVal_1
        Dim sa As Microsoft.Office.Interop.Excel.Worksheet = modAddin.m_oXl.ActiveWorkbook.Worksheets(sheetId)
        Dim rng As Microsoft.Office.Interop.Excel.Range = sa.Cells(r1, c1)
        If Not IsDBNull(rng.MergeCells) AndAlso CBool(rng.MergeCells) Then
            rng = rng.MergeArea.Cells(1, 1)
        End If
        ' A formula cell is not overwritten unless setFormula is set. Its value is either cached
        ' through CacheVOnFormuCell_ or, when TmpPropLockFormula is on, the call returns with
        ' nothing written.
        If Not setFormula AndAlso Not IsDBNull(rng.HasFormula) AndAlso CBool(rng.HasFormula) Then
            If CacheVOnFormuCell Then
                CacheVOnFormuCell_(va, sheetId, rng.Row, rng.Column, bt)
                Return
            End If
            If CustomUIState.TmpPropLockFormula Then Return
        End If
        If setFormula Then

            ' A text-formatted cell would store the formula as plain text, so the format is first
            ' switched to the general format name used here.
            If CStr(rng.NumberFormat) = "@" Then rng.NumberFormat = "G/通用格式"
            rng.FormulaR1C1 = va
        Else
            rng.Value2 = v2(va, bt)
            ' Receives the original r1,c1, not the merge-area corner.
            SetStyleOfFillPromptCell(sheetId, r1, c1)
            If bt <> 7 Then
                If unLock Then
                    LockRng(rng)
                ElseIf doLock Then
                    ' With doLock, an empty value is locked only when nullLock is set.
                    If nullLock OrElse Not String.IsNullOrEmpty(va) Then
                        LockRng(rng, True, True)
                    End If
                End If
            End If

        End If
        ' bt 7 always ends with LockRng(rng,,,-1), even when a formula was written.
        If bt = 7 Then
            LockRng(rng,,, -1)
        End If
    End Sub

    ''' <summary>
    ''' Converts a value before it goes into Value2 according to bt.
    ''' </summary>
    Private Function v2(v As Object, bt As Integer) As Object
        If bt = 8 Or bt = 2 Then
            ' For bt 8 or 2, numeric or date-like values get a leading apostrophe, so "123"
            ' becomes "'123" and Excel keeps it as text.
            If IsNumeric(v) OrElse MyIsDate(v) Then
                If v IsNot Nothing Then
                    Return "'" & v
                End If
            End If
        End If
        ' Also for bt 8 or 2, text starting with "=" is prefixed, so "=A1" is stored as the
        ' literal "'=A1". Len of Nothing is 0, so Nothing passes through unchanged.
        If (bt = 8 Or bt = 2) And Len(v) > 0 Then
            If Left(v, 1) = "=" Then
                Return "'" & v
            End If
        End If
        If bt = 3 Then
            ' For bt 3, date values earlier than the literal in this condition are replaced by
            ' whatever F_DateToNum returns before being written.
            If v IsNot Nothing AndAlso MyIsDate(v) AndAlso (v < #3/1/1900#) Then
                v = F_DateToNum(v)
            End If
        End If
        Return v
    End Function
    Public Sub SetTableValsCache(val(,) As Object) Implements IOperator.SetTableValsCache
        ' Stores the array reference given by the caller as the table value cache.
        m_arrTableValsCache = val
    End Sub
    Public Sub ClearTableValsCache() Implements IOperator.ClearTableValsCache
        If m_arrTableValsCache Is Nothing Then Return
        m_arrTableValsCache = Nothing
    End Sub

End Class
