''' <summary>
''' A template being designed. Its tables' fields stand on the sheets as sheet-level names:
''' "_EST" & table id over the table's cells and "_ESF" & field id over each field's cells.
''' </summary>
Public Class XlTmpBook
    Inherits XlBook

    ''' <summary>The book has changes the template store does not have yet.</summary>
    Public NeedSave As Boolean
    ''' <summary>The field ranges as last saved (xlOperator.GetDtRng's fldRng).</summary>
    Private m_sSavedFldRng As String = ""

    Public Sub New()
        BookType = CESEnum_BookType.BkTmp
    End Sub

    Public ReadOnly Property ActiveSheetId As Integer
        Get
            Return g_oOperator.activeSheetId
        End Get
    End Property

    ''' <summary>
    ''' Before tables or fields are defined: a book never saved to the template store must be saved
    ''' first (needSave True), with its sheets and field ranges in dtSheet and fldRng.
    ''' </summary>
    Public Function BeforeDefFlds(ByRef needSave As Boolean, ByRef dtSheet As String, ByRef fldRng As String) As Boolean
        needSave = IsNewFile OrElse NeedSave
        If needSave Then g_oOperator.GetDtRng(dtSheet, fldRng)
        Return True
    End Function

    ''' <summary>Whether the field ranges on the sheets differ from those last saved; dtSheet and fldRng get them.</summary>
    Public Function DtFldRngChanged(ByRef dtSheet As String, ByRef fldRng As String) As Boolean
        g_oOperator.GetDtRng(dtSheet, fldRng)
        Dim changed As Boolean = fldRng <> m_sSavedFldRng
        m_sSavedFldRng = fldRng
        Return changed
    End Function

    ''' <summary>Whether the selected cells overlap a field; sheet gets the name of the sheet holding it.</summary>
    Public Function SelectionHasFlds(ByRef sheet As String) As Boolean
        Dim sel As Microsoft.Office.Interop.Excel.Range = TryCast(modAddin.m_oXl.Selection, Microsoft.Office.Interop.Excel.Range)
        If sel Is Nothing Then Return False
        Dim sh As Microsoft.Office.Interop.Excel.Worksheet = sel.Worksheet
        Dim r2 As Integer = sel.Row + sel.Rows.Count - 1, c2 As Integer = sel.Column + sel.Columns.Count - 1
        For Each t As ESRtTable In Tables
            If t.SheetId <> sh.Index Then Continue For
            For Each f As ESRtField In t.Fields
                If f.Rf = 0 Then Continue For
                If f.Rf <= r2 AndAlso sel.Row <= f.Rt AndAlso f.Cf <= c2 AndAlso sel.Column <= f.Ct Then
                    sheet = sh.Name
                    Return True
                End If
            Next
        Next
        Return False
    End Function

    ''' <summary>
    ''' Whether the cells r1:c1-r2:c2 of sheet sheetId lie in a field; fldName gets the field's name
    ''' and rowSet its table's.
    ''' </summary>
    Public Function CheckCellInFld(ByVal sheetId As Integer, ByVal r1 As Integer, ByVal c1 As Integer, ByVal r2 As Integer, ByVal c2 As Integer,
                                   ByVal rttId As Integer, ByRef fldName As String, ByRef rowSet As String) As Boolean
        For Each t As ESRtTable In Tables
            If t.SheetId <> sheetId OrElse (rttId <> 0 AndAlso t.Id <> rttId) Then Continue For
            For Each f As ESRtField In t.Fields
                If f.Rf <> 0 AndAlso f.Rf <= r1 AndAlso r2 <= f.Rt AndAlso f.Cf <= c1 AndAlso c2 <= f.Ct Then
                    fldName = f.Name
                    rowSet = t.Name
                    Return True
                End If
            Next
        Next
        Return False
    End Function

    ''' <summary>
    ''' After fields were defined in the template store: reads the tables again and names their cells
    ''' on the sheets (only table rttId's when not 0). False, with ErrDescription, when a field's cells
    ''' overlap another's or its sheet is missing.
    ''' </summary>
    Public Function AfterDefFlds(ByVal rttId As Integer) As Boolean
        Init(Conn, ESClient10Operator)
        Dim overlap As String = ""
        If Tables.FldsOverlap(overlap) Then
            ErrDescription = overlap
            Return False
        End If
        For Each t As ESRtTable In Tables
            If rttId <> 0 AndAlso t.Id <> rttId Then Continue For
            If t.SheetId < 1 OrElse t.SheetId > g_oOperator.sheetCount Then
                ErrDescription = t.Name & ": " & t.SheetName
                Return False
            End If
            Dim tr1 As Integer = 0, tc1 As Integer = 0, tr2 As Integer = 0, tc2 As Integer = 0
            For Each f As ESRtField In t.Fields
                If f.Rf = 0 Then Continue For
                g_oOperator.setRngName(t.SheetId, f.Rf, f.Cf, f.Rt, f.Ct, "_ESF" & f.Id)
                If tr1 = 0 OrElse f.Rf < tr1 Then tr1 = f.Rf
                If tc1 = 0 OrElse f.Cf < tc1 Then tc1 = f.Cf
                tr2 = Math.Max(tr2, f.Rt) : tc2 = Math.Max(tc2, f.Ct)
            Next
            If tr1 > 0 Then g_oOperator.setRngName(t.SheetId, tr1, tc1, tr2, tc2, "_EST" & t.Id)
        Next
        Dim dtSheet As String = ""
        g_oOperator.GetDtRng(dtSheet, m_sSavedFldRng)
        Return True
    End Function

    Public Sub LoadTmpActions()
        TmpActions = g_oXlMain.LoadTmpActions()
    End Sub
    ''' <summary>
    ''' The print properties of the template's sheets (modPrint's form), as saved with the template,
    ''' else from each sheet's page setup (orientation, left and right margins, paper size).
    ''' </summary>
    Public Function Tmp_refreshPrintProp() As Xml.XmlElement
        Dim doc As New Xml.XmlDocument
        Dim saved As String = ReadPrintProp()
        If saved <> "" Then
            doc.LoadXml(saved)
            Return doc.DocumentElement
        End If
        Dim root As Xml.XmlElement = doc.AppendChild(doc.CreateElement("PrintProp"))
        For Each sh As Microsoft.Office.Interop.Excel.Worksheet In modAddin.m_oXl.Workbooks.Item(FileName).Worksheets
            With sh.PageSetup
                Dim vals() As Object = {.Orientation, .LeftMargin, .RightMargin, .PaperSize}
                Dim props() As esPropName = {esPropName.ePageOrientation, esPropName.ePageMarginL, esPropName.ePageMarginR, esPropName.ePagePaperSize}
                For i As Integer = 0 To props.Length - 1
                    PopulateRTPrintProp(root, New ESSheetProp With {.RtId = RtId, .Sh = sh.Index, .PropName = gaPrintPropName(props(i)), .PropValue1 = CStr(vals(i))})
                Next
            End With
        Next
        Return root
    End Function

    ''' <summary>Saves the print properties with the template (ES_TmpPrintProp).</summary>
    Public Sub SavePrintProp()
        Dim xml As String = Tmp_refreshPrintProp().OuterXml
        Dim dba As CLDBCommon.IDBAccessor = CLDBCommon.DBHelper.CreateDba(g_newConnState)
        Try
            Dim sql As String = "delete from ES_TmpPrintProp where RtId=?"
            dba.ExecSql(sql, PropPars())
            sql = "insert into ES_TmpPrintProp (RtId,PropXml) values (?,?)"
            Dim ps As CLDBCommon.cESParams = PropPars()
            ps.SetValue(-1, "PropXml", xml, CLDBCommon.ESDataTypes.ESDtString, False)
            dba.ExecSql(sql, ps)
        Finally
            dba.Close()
        End Try
    End Sub

    Private Function ReadPrintProp() As String
        Dim dba As CLDBCommon.IDBAccessor = CLDBCommon.DBHelper.CreateDba(g_newConnState)
        Try
            Using rs As CLDBCommon.IESRecordset = dba.ExecQuery("select PropXml from ES_TmpPrintProp where RtId=?", PropPars())
                Return If(rs.eof, "", rs.get_fieldsText("PropXml"))
            End Using
        Finally
            dba.Close()
        End Try
    End Function

    Private Function PropPars() As CLDBCommon.cESParams
        Dim ps As New CLDBCommon.cESParams
        ps.SetValue(-1, "RtId", RtId, CLDBCommon.ESDataTypes.ESDtString, False)
        Return ps
    End Function
End Class
