' Reads cell values from worksheets of the active workbook and returns them as XML, splits the
' current selection into sorted row or column runs, and handles workbook activation, page break
' listing, menu invalidation and VBA module creation. Each getData method loads the caller's XML
' request into the shared m_oXml document, reads attributes from its root and children, and builds
' a new detached "t" element. That element holds "r" records of "f" fields carrying raw value,
' type, state and displayed text, and is returned as OuterXml through the ByRef d argument.
' Because m_oXml is reloaded on every call, the request document does not outlast the call.
' DeleteRCSelection clips each selected area to given bounds and passes the pieces to
' DeleteRC_appendRC_, which keeps the result collection ordered by start index.
Option Explicit On
Imports Excel = Microsoft.Office.Interop.Excel
Imports Microsoft.Office.Core
Imports Microsoft.Vbe.Interop
Imports System.Runtime.InteropServices
Imports DicList = System.Collections.Generic.Dictionary(Of String, Object)


Partial Public Class xlOperator
    Inherits StandardOleMarshalObject
    Implements IOperator
    ''' <summary>
    ''' Fills rngs with "start:count" strings for the selected rows (TBS_ROW) or columns
    ''' (otherwise), clipped to r1_0..r2_0 or c1_0..c2_0, ordered by start. The first and last bound
    ''' each become a run of their own. Example: bounds 2..10 and a selected area over rows 1..10
    ''' clip to 2..10 and give "2:1", "10:1" and "3:7", stored as "2:1", "3:7", "10:1". It always
    ''' returns True, and rngs is replaced by a new collection.
    ''' </summary>
    Public Function DeleteRCSelection(ByVal rcFlag As CESEnum_TabStyle, ByVal r1_0 As Integer, ByVal r2_0 As Integer, ByVal c1_0 As Integer, ByVal c2_0 As Integer, ByRef rngs As Collection) As Boolean
        Dim rngs1 As New Collection
        Dim r1 As Integer
        Dim c1 As Integer
        Dim r2 As Integer
        Dim c2 As Integer
        Dim i As Integer
        Dim n As Integer
        Dim rng As Excel.Range = modAddin.m_oXl.Selection
        Dim b As Boolean = rng.Areas.Count > 1
        ' And binds tighter than Or, so b stays False only for a single-area selection that is one
        ' row in row mode or one column in column mode; every other selection is cut down to
        ' visible cells first.
        If Not b Then b = Not (rcFlag = CESEnum_TabStyle.TBS_ROW And rng.Rows.Count = 1 Or rcFlag = CESEnum_TabStyle.TBS_COLUMN And rng.Columns.Count = 1)
        If b Then
            ' The range becomes the result of MyFindSpecialCellsNoEvent with xlCellTypeVisible,
            ' and its areas are walked below instead of the raw selection.
            rng = MyFindSpecialCellsNoEvent(rng, Excel.XlCellType.xlCellTypeVisible)
        End If
        n = rng.Areas.Count
        For i = 1 To n
            Dim ra As Excel.Range = rng.Areas(i)
            With ra
                r1 = .Row
                c1 = .Column
                r2 = r1 + .Rows.Count - 1
                c2 = c1 + .Columns.Count - 1
            End With
            If rcFlag = CESEnum_TabStyle.TBS_ROW Then
                If r1 < r1_0 Then r1 = r1_0
                If r2 > r2_0 Then r2 = r2_0
                ' After clipping, an area lying wholly outside the bounds has its end below its
                ' start and adds nothing.
                If r2 < r1 Then Continue For
                ' When the bounds are a single row, both boundary checks emit the same "r:1"
                ' string, and the Contains check in DeleteRC_appendRC_ keeps only one copy.
                If r1 = r1_0 Then
                    DeleteRC_appendRC_(rngs1, r1, r1)
                    r1 = r1 + 1
                End If
                If r2 = r2_0 Then
                    DeleteRC_appendRC_(rngs1, r2, r2)
                    r2 = r2 - 1
                End If
                If r2 >= r1 Then
                    DeleteRC_appendRC_(rngs1, r1, r2)
                End If
            Else
                If c1 < c1_0 Then c1 = c1_0
                If c2 > c2_0 Then c2 = c2_0
                If c2 < c1 Then Continue For
                If c1 = c1_0 Then
                    DeleteRC_appendRC_(rngs1, c1, c1)
                    c1 = c1 + 1
                End If
                If c2 = c2_0 Then
                    DeleteRC_appendRC_(rngs1, c2, c2)
                    c2 = c2 - 1
                End If
                If c2 >= c1 Then
                    DeleteRC_appendRC_(rngs1, c1, c2)
                End If
            End If
        Next
        rngs = rngs1
        Return True
    End Function
    ''' <summary>
    ''' Inserts the run rc1..rc2 as the string "rc1:count", keyed by itself, so the collection stays
    ''' ordered by start. i = 0 means append at the end; otherwise the item goes before the 1-based
    ''' position i. A string already present is skipped, so repeated runs are stored once.
    ''' </summary>
    Private Sub DeleteRC_appendRC_(ByRef cos As Collection, ByVal rc1 As Integer, ByVal rc2 As Integer)
        Dim l As Integer = cos.Count
        Dim i As Integer
        If l = 0 Then
            i = 0
        ElseIf rc1 < CInt(Split(CStr(cos.Item(1)), ":")(0)) Then
            i = 1
        ElseIf rc1 >= CInt(Split(CStr(cos.Item(l)), ":")(0)) Then
            i = 0
        Else
            Dim x, m As Integer
            x = 1
            ' Binary search with start(x) <= rc1 < start(l) held throughout, ending when l = x +
            ' 1. Example: starts 2, 5, 9 and rc1 = 6 give m = 2 (5 < 6, so x = 2), then the loop
            ' stops and the item goes before position 3. An equal start moves l down, so the new
            ' run goes before the existing one.
            Do While l > x + 1
                m = (l + x) \ 2
                If rc1 > CInt(Split(CStr(cos(m)), ":")(0)) Then
                    x = m
                Else
                    l = m
                End If
            Loop
            i = l
        End If

        ' Count is the inclusive length, so rows 3..9 give "3:7".
        Dim d As String = CStr(rc1) & ":" & CStr(rc2 - rc1 + 1)
        If i = 0 Then
            If Not cos.Contains(d) Then
                cos.Add(d, d)
            End If
        Else
            If Not cos.Contains(d) Then
                cos.Add(d, d, i)
            End If
        End If
    End Sub

#Region "Local Data"
    ''' <summary>
    ''' Answers a single-record request: the root carries i and the worksheet index sh, and each
    ''' child names one cell by r1/c1 with a type bt. The reply is one "r" with n = 1 holding an "f"
    ''' per child, in child order.
    ''' </summary>
    Public Function getData_1(ByVal t As String, ByRef d As String) As Boolean
        m_oXml.LoadXml(t)
        Dim xmlT As Xml.XmlElement = m_oXml.DocumentElement
        Dim xmlT1 = m_oXml.CreateElement("t")
        xmlT1.SetAttribute("i", xmlT.GetAttribute("i"))
        Dim xmlR = m_oXml.CreateElement("r")
        xmlR.SetAttribute("n", "1")
        xmlT1.AppendChild(xmlR)
        Dim shid As Integer = CInt(xmlT.GetAttribute("sh"))
        ' sh is a worksheet index into the active workbook, not a name.
        Dim sh As Excel.Worksheet = modAddin.m_oXl.ActiveWorkbook.Worksheets(shid)
        Dim l = xmlT.ChildNodes.Count
        Dim r As Integer, c As Integer, bt As Integer
        Dim xmlF As Xml.XmlElement, xmlC As Xml.XmlElement
        Dim rng As Excel.Range
        For i = 0 To l - 1
            xmlC = xmlT.ChildNodes(i)
            With xmlC
                r = CInt(.GetAttribute("r1"))
                c = CInt(.GetAttribute("c1"))
                bt = CInt(.GetAttribute("bt"))
            End With
            rng = sh.Cells(r, c)
            Dim v = rng.Value2
            ' Error values such as #N/A are sent as empty strings.
            If IsError(v) Then v = ""
            ' A cell holding only a non-breaking space (ChrW(160)) counts as empty.
            If CStr(v) = "" & ChrW(160) Then v = ""
            xmlF = m_oXml.CreateElement("f")
            With xmlF
                .SetAttribute("i", xmlC.GetAttribute("i"))
                .SetAttribute("v", CStr(v))
                .SetAttribute("bt", CStr(bt))
                .SetAttribute("s", "0")
                ' v carries the raw Value2, while txt carries the cell's displayed, formatted
                ' text.
                .SetAttribute("txt", CStr(rng.Text))
            End With
            xmlR.AppendChild(xmlF)
        Next
        d = xmlT1.OuterXml
        Return True
    End Function
    ''' <summary>
    ''' Reads a block of records from the sheet. With root s = 2, each record is a row from r1 to
    ''' r2, and each child gives the column c1 of one field. With s = 3, each record is a column
    ''' from c1 to c2, and each child gives a row r1. Any other s leaves l_0 at 0, so the reply is
    ''' an empty "t". Record n keeps its position in the block, so skipped blank records leave gaps
    ''' in n.
    ''' </summary>
    Public Function getData_rc(ByVal t As String, ByRef d As String) As Boolean
        Dim rng As Excel.Range
        Dim b As Boolean, bbb As Boolean
        Dim w As Integer, i As Integer, j As Integer, m As Integer, n As Integer
        Dim r1 As Integer, c1 As Integer, r2 As Integer, c2 As Integer
        Dim xmlR As Xml.XmlElement = Nothing, xmlF As Xml.XmlElement, xmlC As Xml.XmlElement, v As Object, xmlT1 As Xml.XmlElement
        Dim xmlT2 As Xml.XmlElement
        Dim shid As Integer
        Dim u As Boolean = False
        m_oXml.LoadXml(t)
        xmlT2 = m_oXml.DocumentElement
        xmlT1 = m_oXml.CreateElement("t")
        xmlT1.SetAttribute("i", xmlT2.GetAttribute("i"))
        With xmlT2
            r1 = CInt(.GetAttribute("r1"))
            c1 = CInt(.GetAttribute("c1"))
            r2 = CInt(.GetAttribute("r2"))
            c2 = CInt(.GetAttribute("c2"))
            shid = CInt(.GetAttribute("sh"))
            w = CInt(.GetAttribute("s"))
        End With
        Dim sh As Excel.Worksheet = modAddin.m_oXl.ActiveWorkbook.Worksheets(shid)
        Dim l As Integer, l_0 As Integer
        If w = 2 Then
            ' Example: r1 = 5 and r2 = 7 give three records, for rows 5, 6 and 7.
            l_0 = r2 - r1 + 1
        ElseIf w = 3 Then
            l_0 = c2 - c1 + 1
        End If

        ' Per-field table indexed by child: 0 holds id, 1 holds column (s = 2) or row (s = 3), 2
        ' holds bt and 4 holds n. The default size fits 11 fields; larger requests re-create the
        ' arrays before they are filled.
        Dim d2(4, 10) As Object, d2_varname(10) As String   '数组d2为列
        l = xmlT2.ChildNodes.Count
        If l > 11 Then
            ReDim d2(4, l - 1)
            ReDim d2_varname(l - 1)
        End If
        For i = 0 To l - 1  '取列信息
            xmlC = xmlT2.ChildNodes(i)
            With xmlC
                d2(0, i) = .GetAttribute("i")
                If w = 2 Then   'w=2,按列；w=3,按行
                    d2(1, i) = .GetAttribute("c1")
                Else
                    d2(1, i) = .GetAttribute("r1")
                End If
                d2(2, i) = .GetAttribute("bt")
                d2(4, i) = .GetAttribute("n")
            End With
        Next
        For j = 1 To l_0    '取行信息
            xmlR = m_oXml.CreateElement("r")
            xmlR.SetAttribute("n", CStr(j))
            b = True
            bbb = True
            Dim tmp_txt As String = "", tmp_t As String = ""
            For i = 0 To l - 1
                If w = 2 Then
                    n = r1 + j - 1
                    m = d2(1, i)
                Else
                    n = d2(1, i)
                    m = c1 + j - 1
                End If

                rng = sh.Cells(n, m)
                ' Values and text come from the top-left cell of the merge area, so every cell of
                ' a merged block reports the merged value.
                v = CType(rng.MergeArea.Cells(1, 1), Excel.Range).Value2
                If IsError(v) Then v = ""
                If CStr(v) = "" & ChrW(160) Then v = ""
                If b Then   '开始为全空行/列不出现
                    ' For bt = 1, only a nonzero number marks the record as having data, so 0 or
                    ' text leaves it blank. For other types, any non-empty value does.
                    If CInt(d2(2, i)) = 1 Then
                        If IsNumeric(v) AndAlso CDbl(v) <> 0.0# Then b = False '数字不为零
                    ElseIf CStr(v) <> "" Then
                        b = False
                    End If
                End If
                xmlF = m_oXml.CreateElement("f")
                With xmlF
                    .SetAttribute("i", d2(0, i))
                    .SetAttribute("v", CStr(v))
                    .SetAttribute("bt", CStr(d2(2, i)))
                    .SetAttribute("s", "0")
                    .SetAttribute("txt", CStr(CType(rng.MergeArea.Cells(1, 1), Excel.Range).Text))
                End With
                xmlR.AppendChild(xmlF)
            Next

            ' Records with no data are dropped, and only the dropped ones are marked nu = "1".
            If Not b Then xmlT1.AppendChild(xmlR) _
            Else xmlR.SetAttribute("nu", "1")
        Next
        ' When every record was blank, the last one built (already marked nu) is added so the
        ' reply holds at least one record; with no records at all, xmlR is still Nothing and
        ' nothing is added.
        If xmlT1.ChildNodes.Count = 0 And Not xmlR Is Nothing Then xmlT1.AppendChild(xmlR)
        If Not xmlT1 Is Nothing Then d = xmlT1.OuterXml
        u = True
        Return u
    End Function
    ''' <summary>
    ''' Reads a cross table and needs root s = 4, otherwise it returns False and leaves d unchanged.
    ''' Children with hm = 1 are row-header fields, each giving a column c1 read on the record's
    ''' row. Children with hm = 2 are column-header fields, each giving a row r1 read in the
    ''' record's column. The first hm = 0 child gives the data field and its block r1..r2, c1..c2.
    ''' Each cell of the block becomes one record.
    ''' </summary>
    Public Function getData_x(ByVal t As String, ByRef d As String) As Boolean
        Dim cs(4, 10) As Object     '存储列数组
        Dim rs(4, 10) As Object     '存储行数组
        Dim rng As Excel.Range
        getData_x = False
        Dim b As Boolean, bbb As Boolean
        m_oXml.LoadXml(t)
        Dim w, h, i, j, m, rsN, csN, dId, bt, rn, r1, c1, r2, c2 As Integer
        Dim xmlT2, xmlR, xmlC As Xml.XmlElement
        Dim xmlT As Xml.XmlElement = m_oXml.DocumentElement
        xmlT2 = m_oXml.CreateElement("t")
        xmlT2.SetAttribute("i", xmlT.GetAttribute("i"))
        Dim shid As Integer
        With xmlT
            shid = CInt(.GetAttribute("sh"))
            w = CInt(.GetAttribute("s"))
        End With
        If w <> 4 Then Return False
        Dim sh As Excel.Worksheet = modAddin.m_oXl.ActiveWorkbook.Worksheets(shid)
        Dim ns As Xml.XmlNodeList
        Dim fieldName As String
        'v1.2新增以行、列为填充计算（可以用新数组来处理2010.11.22）

        ns = xmlT.SelectNodes("f[./@hm=2]")
        csN = ns.Count '即物项列数
        ' As in getData_rc, the arrays hold 11 fields by default and are re-created before filling
        ' when more are needed.
        If csN > 11 Then ReDim cs(4, csN - 1)       '即物项列数
        For i = 0 To csN - 1
            xmlC = ns.Item(i)
            cs(0, i) = xmlC.GetAttribute("i")
            cs(1, i) = xmlC.GetAttribute("r1")
            cs(2, i) = xmlC.GetAttribute("bt")
            cs(4, i) = xmlC.GetAttribute("n")
        Next
        ns = xmlT.SelectNodes("f[./@hm=1]")
        rsN = ns.Count
        If rsN > 11 Then ReDim rs(4, rsN - 1)
        For i = 0 To rsN - 1
            xmlC = ns.Item(i)
            rs(0, i) = xmlC.GetAttribute("i")
            rs(1, i) = xmlC.GetAttribute("c1")
            rs(2, i) = xmlC.GetAttribute("bt")
            rs(4, i) = xmlC.GetAttribute("n")
        Next

        xmlC = xmlT.SelectSingleNode("f[./@hm=0]")
        With xmlC
            dId = CInt(.GetAttribute("i"))
            bt = CInt(.GetAttribute("bt"))
            r1 = CInt(.GetAttribute("r1"))
            c1 = CInt(.GetAttribute("c1"))
            r2 = CInt(.GetAttribute("r2"))
            c2 = CInt(.GetAttribute("c2"))
            fieldName = .GetAttribute("n")
        End With
        h = r2 - r1 + 1
        ' w held the s flag until here; from now on it is the block width.
        w = c2 - c1 + 1
        ' rn is the full cell count of the block and stays unchanged when blank cells are dropped.
        ' Example: rows 3..4 by columns 2..4 give h = 2, w = 3, rn = 6.
        rn = h * w
        xmlT2.SetAttribute("rn", CStr(rn))
        xmlT2.SetAttribute("rn1", CStr(h))
        xmlT2.SetAttribute("rn2", CStr(w))
        For i = r1 To r2
            For j = c1 To c2
                xmlR = m_oXml.CreateElement("r")
                ' Row-major position in the block: cell (4, 3) in the example above gets n = 1 * 3
                ' + 1 + 1 = 5, while x and y keep the sheet coordinates.
                xmlR.SetAttribute("n", CStr((i - r1) * w + j - c1 + 1))
                xmlR.SetAttribute("x", CStr(i))
                xmlR.SetAttribute("y", CStr(j))
                b = True
                bbb = True
                Dim v
                'v1.2全行、全列=无数据，则该行/列不导
                For m = 0 To rsN - 1
                    xmlC = m_oXml.CreateElement("f")
                    rng = sh.Cells(i, CInt(rs(1, m)))
                    v = CType(rng.MergeArea.Cells(1, 1), Excel.Range).Value2
                    If IsError(v) Then v = ""
                    If CStr(v) = "" & ChrW(160) Then v = ""
                    ' Unlike getData_rc, any non-empty header value keeps the record, whatever its
                    ' bt; there is no zero test here.
                    If CStr(v) <> "" Then b = False
                    With xmlC
                        .SetAttribute("i", rs(0, m))
                        .SetAttribute("v", CStr(v))
                        .SetAttribute("bt", CStr(rs(2, m)))
                        .SetAttribute("s", "0")
                        .SetAttribute("txt", CStr(CType(rng.MergeArea.Cells(1, 1), Excel.Range).Text))
                    End With
                    xmlR.AppendChild(xmlC)
                Next
                For m = 0 To csN - 1
                    xmlC = m_oXml.CreateElement("f")
                    rng = sh.Cells(CInt(cs(1, m)), j)
                    v = CType(rng.MergeArea.Cells(1, 1), Excel.Range).Value2
                    If IsError(v) Then v = ""
                    If CStr(v) = "" & ChrW(160) Then v = ""
                    If CStr(v) <> "" Then b = False
                    With xmlC
                        .SetAttribute("i", cs(0, m))
                        .SetAttribute("v", CStr(v))
                        .SetAttribute("bt", CStr(cs(2, m)))
                        .SetAttribute("s", "0")
                        .SetAttribute("txt", CStr(CType(rng.MergeArea.Cells(1, 1), Excel.Range).Text))
                    End With
                    xmlR.AppendChild(xmlC)
                Next
                rng = sh.Cells(i, j)
                ' The data value is read from the cell itself, while its txt comes from the merge
                ' area's top-left cell.
                v = rng.Value2
                If IsError(v) Then v = ""
                If CStr(v) = "" & ChrW(160) Then v = ""
                xmlC = m_oXml.CreateElement("f")
                With xmlC
                    .SetAttribute("i", CStr(dId))
                    .SetAttribute("v", CStr(v))
                    .SetAttribute("bt", CStr(bt))
                    .SetAttribute("s", "0")
                    .SetAttribute("txt", CStr(CType(rng.MergeArea.Cells(1, 1), Excel.Range).Text))
                End With
                xmlR.AppendChild(xmlC)
                If CStr(v) <> "" Then b = False
                ' A record goes into the reply only when some header or data value was non-empty.
                If Not b Then xmlT2.AppendChild(xmlR)
            Next
        Next
        If Not xmlT2 Is Nothing Then d = xmlT2.OuterXml
        getData_x = True
    End Function
#End Region

    ''' <summary>
    ''' Returns the merge-area size of a cell divided by cstPiexl2Point. Storing the Double in the
    ''' Integer arguments rounds it to the nearest whole number, with halves going to the even
    ''' number.
    ''' </summary>
    Public Sub GetCellSize(ByVal sheetId As Integer, ByVal r1 As Integer, ByVal c1 As Integer, ByRef width As Integer, ByRef height As Integer) Implements IOperator.GetCellSize
        Dim sh As Excel.Worksheet = TryCast(modAddin.m_oXl.ActiveWorkbook.Worksheets(sheetId), Excel.Worksheet)
        Dim rng As Excel.Range = sh.Cells(r1, c1)
        width = rng.MergeArea.Width / cstPiexl2Point
        height = rng.MergeArea.Height / cstPiexl2Point
    End Sub


    ''' <summary>
    ''' Sleep 1 seconds for reset instance of workbooks.
    ''' </summary>
    ''' <param name="filename"></param>
    ''' <remarks></remarks>
    Public Sub AyncSetActiveWorkbook(ByVal filename As String)
        Threading.Thread.Sleep(1000)
        setActivateWorkBook(filename)
    End Sub

    ''' <summary>
    ''' Create a thread, in case of the office365 bug.
    ''' </summary>
    ''' <param name="fileName"></param>
    ''' <remarks></remarks>
    Public Sub setActivateWorkBookForOffice365(ByVal fileName As String) Implements IOperator.setActivateWorkBookForOffice365
        ' BeginInvoke runs AyncSetActiveWorkbook on a thread-pool thread, so this returns at once,
        ' and the Boolean from setActivateWorkBook never reaches the caller.
        Dim dl As PubDelegate.dl_1(Of String)
        dl = New PubDelegate.dl_1(Of String)(AddressOf AyncSetActiveWorkbook)
        dl.BeginInvoke(fileName, Nothing, Nothing)
    End Sub

    ''' <summary>
    ''' Activates an open workbook by its short name and reports whether that workbook is active
    ''' afterwards. With no workbooks open, it returns False before ProcInEditMode(True) is called.
    ''' A name that Workbooks.Item does not find raises an error that becomes a False result.
    ''' </summary>
    Public Function setActivateWorkBook(ByVal fileName As String) As Boolean Implements IOperator.setActivateWorkBook
        Dim wk As Excel.Workbook = Nothing
        If modAddin.m_oXl.Workbooks.Count = 0 Then Return False
        ProcInEditMode(True)
        If modAddin.m_oXl.ActiveWorkbook.Name = fileName Then
            Return True
        End If
        With modAddin.m_oXl
            ' Try to get the workbook with XlsName first ( without the path info )
            ' disable the "full name" support
            Try
                wk = .Workbooks.Item(fileName)
            Catch Ex As Exception
                wk = Nothing
            End Try
            If Not wk Is Nothing Then
                wk.Activate()
                Return True
            End If
            Return False
        End With
    End Function



    Public Function InvalidateMenuDoOnce() As Boolean
        ' True only when g_bRibbonX is set and g_bEqualOrGreaterExcel2010 is not; otherwise
        ' BeginInvalidateMenu does nothing.
        Return g_bRibbonX AndAlso Not g_bEqualOrGreaterExcel2010
    End Function

    ''' <summary>
    ''' Ensure Menu will be invalidate and just do once.
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function BeginInvalidateMenu() As Boolean
        ' m_bInvalidatingMenu turns every later call into a no-op returning False until
        ' EndInvalideMenu clears the flag. The two must be called as a pair, or the control is not
        ' invalidated again.
        If Not InvalidateMenuDoOnce() Then Return False
        'avoid do too many times before return to main-thread timer event.
        If m_bInvalidatingMenu Then Return False
        RibbonXControl.InvalidateControl("")
        m_bInvalidatingMenu = True
        Return True
    End Function
    Private Sub EndInvalideMenu()
        If Not m_bInvalidatingMenu Then Return
        m_bInvalidatingMenu = False
    End Sub
    ''' <summary>
    ''' Returns all pares that pagebreaks created. the result string include all row index.
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function GetPageBreaks(ByVal sheetId As Integer) As String
        ' Returns "" when no workbook is active or sheetId is beyond the worksheet count.
        ' Otherwise it joins the top row of every horizontal page break, separated by commas,
        ' through AppItemToList.
        If modAddin.m_oXl.ActiveWorkbook Is Nothing OrElse sheetId > modAddin.m_oXl.ActiveWorkbook.Worksheets.Count Then Return ""
        Dim sh As Excel.Worksheet = modAddin.m_oXl.ActiveWorkbook.Worksheets(sheetId)
        Dim hPageBreak As Excel.HPageBreak
        Dim strRet As String = ""
        For Each hPageBreak In sh.HPageBreaks
            AppItemToList(CStr(hPageBreak.Location.Row), strRet, ",", False)
        Next
        Return strRet
    End Function

    ''' <summary>
    ''' Adds a standard VBA module called name to the active workbook, unless a standard module of
    ''' that name already exists. If the VBProject cannot be reached, it returns silently. Errors
    ''' while adding the module are reported through ShowError with a localized message and the
    ''' exception text.
    ''' </summary>
    Public Sub MakeFormControlEventMethod(Optional ByVal name As String = "FormControlEvent", Optional ByVal code As String = "") Implements IOperator.MakeFormControlEventMethod
        Try
            Dim bComponents As VBComponents
            Try
                bComponents = modAddin.m_oXl.ActiveWorkbook.VBProject.VBComponents
            Catch ex As Exception
                Return
            End Try
            If Not bComponents Is Nothing Then
                For i As Integer = 1 To bComponents.Count
                    If bComponents.Item(i).Type = vbext_ComponentType.vbext_ct_StdModule AndAlso bComponents.Item(i).Name = name Then
                        Return
                    End If
                Next
            End If
            Dim sb As New System.Text.StringBuilder
            If String.IsNullOrEmpty(code) Then
                ' The default macro takes sheetId and shapeName, gets the add-in's COM object from
                ' Application.COMAddIns and forwards both values to its FormControlEvent method.
                ' Text passed in code replaces the default macro entirely.
                sb.Append("Sub " + name + "(ByVal sheetId As Integer, ByVal shapeName As String)" + vbCrLf)
                sb.Append("    Dim oAdd As Object" + vbCrLf)
                sb.Append("    Set oAdd = Application.COMAddIns(""ESClient10.Connect"").Object" + vbCrLf)
                sb.Append("    oAdd.FormControlEvent sheetId, shapeName" + vbCrLf)
                sb.Append("    Set oAdd = Nothing" + vbCrLf)
                sb.Append("end Sub" + vbCrLf)
            Else
                sb.Append(code)
            End If
            Dim b As VBComponent = modAddin.m_oXl.ActiveWorkbook.VBProject.VBComponents.Add(vbext_ComponentType.vbext_ct_StdModule)
            b.Name = name
            b.CodeModule.AddFromString(sb.ToString())
        Catch ex As Exception
            ShowError(ResourceExternal.LoadResString("40722", "请确认选项""信任对VBA工程对象模型的访问""已勾选。") & " " & ex.Message, "MakeFormControlEventMethod")
        End Try
    End Sub
    ''' <summary>
    ''' Maps the check box and option button kinds to their Excel form control constants. Any other
    ''' value leaves the Select, and the function returns the enum's zero value.
    ''' </summary>
    Private Function TransCT(ByVal ct As CESEnum_StdFormControlType) As Excel.XlFormControl
        Select Case ct
            Case CESEnum_StdFormControlType.StdFormControlType_CheckBox
                Return Excel.XlFormControl.xlCheckBox
            Case CESEnum_StdFormControlType.StdFormControlType_OptionButton
                Return Excel.XlFormControl.xlOptionButton
        End Select
    End Function


End Class
