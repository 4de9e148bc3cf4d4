' Holds state shared across the add-in's modules and checks, before a report table is saved,
' whether its field ranges overlap other field ranges. Both ValidFldsRngInAllTables overloads
' return True when there is no overlap or when the user answers Yes to the same warning listing
' the overlaps, and False otherwise. One overload asks the in-memory table collection, the other
' queries the database.
#Region "Imports"
Imports FenvaVex
Imports CLDBCommon

#End Region

Namespace FenvaVex
Module ModMain_CBase
    Public m_fIM As frmPub_SendMsg
    ''' <summary>The add-in's operator (IESClient10Operator), handed over by SetExcelOpt; Nothing until Excel runs with it.</summary>
    Public m_oESClient10Operator As Object
    ''' <summary>The sheet's last column and row: Excel 97-2003's until the add-in reports Excel 2007 or later.</summary>
    Public MaxCol As Integer = 256
    Public MaxRow As Integer = 65536
    ''' <summary>
    ''' Overlap detection is left to ESRtTables.FldsOverlap, and the text it leaves in sOverlap is
    ''' appended to the prompt.
    ''' </summary>
    Public Function ValidFldsRngInAllTables(ByVal ts As ESRtTables) As Boolean
        Dim sOverlap As String = ""
        If ts.FldsOverlap(sOverlap) Then
            If EchoMsg(LoadResString("R21312", "本表字段与其他表字段区域有重叠，是否继续保存？重叠区域如下: ") & vbCrLf & sOverlap, MessageBoxButtons.YesNo) = DialogResult.Yes Then
                ValidFldsRngInAllTables = True
            Else
                ValidFldsRngInAllTables = False
            End If
        Else
            ValidFldsRngInAllTables = True
        End If
    End Function
    Public Function ValidFldsRngInAllTables(ByVal t As ESRtTable) As Boolean
        Dim cn As CLDBCommon.IDBAccessor
        cn = DBHelper.CreateDba2Local(g_newConnState.db, "")
        Dim ps As cESParams
        ps = New cESParams
        ' The two ? markers in the query are positional, so RtId must be added before RttId.
        DBHelper.SetCol(ps, "RtId", t.RtId, CLDBCommon.ESDataTypes.ESDtString, False, Nothing, False, -1)
        Dim RttId As Integer = t.Id
        DBHelper.SetCol(ps, "RttId", RttId, CLDBCommon.ESDataTypes.ESDtInt4, False, Nothing, False, -1)
        Dim rs As CLDBCommon.IESRecordset = Nothing
        Dim strSQL As String = ""
        ' Two rectangles overlap when, on both rows and columns, the distance between their
        ' centres is at most the sum of their half-spans. For example, rows 1-5 (centre 3, half 2)
        ' and rows 5-8 (centre 6.5, half 1.5) give 3.5 <= 3.5, so sharing an edge row counts. t1
        ' is limited to this table's fields, and t2 to any other field of the same report on the
        ' same sheet.
        strSQL = "select t1.DtName as DtName1,t1.FldName as FldName1,t1.DataRng as DataRng1,t2.DtName as DtName2,t2.FldName as FldName2,t2.DataRng as DataRng2 from es_v_rtfs t1, es_v_rtfs t2 where abs((t1.Rt + t1.Rf)/2.0 - (t2.rt + t2.rf)/2.0) <= (t1.Rt - t1.Rf)/2.0 + (t2.rt - t2.rf)/2.0 and abs((t1.Ct+t1.Cf)/2.0-(t2.Ct+t2.Cf)/2.0)<=(t1.Ct-t1.Cf)/2.0+(t2.Ct-t2.Cf)/2.0 and t1.rtId=t2.rtId and t1.rtId= ? and t1.RttId =? and t1.sheetId =t2.sheetId and t1.rtfId<>t2.rtfId"
        rs = cn.ExecQuery(strSQL, ps, Nothing)
        ' Using disposes the recordset even when the early Return False skips Close.
        Using rs
            If rs.rowCount > 0 Then
                Dim strText1 As String
                Dim strText2 As String
                Dim strOverlap As String = ""
                Do While Not rs.eof
                    strText1 = rs.fields("DtName1") & "." & rs.fields("FldName1") & "[" & rs.fields("DataRng1") & "]"
                    strText2 = rs.fields("DtName2") & "." & rs.fields("FldName2") & "[" & rs.fields("DataRng2") & "]"
                    strOverlap = AppItemToList(strText1 & LoadResString("R27543", "和") & strText2, strOverlap, ",", False)
                    rs.MoveNext()
                Loop
                If EchoMsg(LoadResString("R21312", "本表字段与其他表字段区域有重叠，是否继续保存？重叠区域如下: ") & vbCrLf & strOverlap, MessageBoxButtons.YesNo) <> DialogResult.Yes Then
                    Return False
                End If
            End If
            rs.Close()
        End Using
        Return True

    End Function


End Module
End Namespace
