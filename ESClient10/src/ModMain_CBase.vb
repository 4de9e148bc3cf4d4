' Checks, before a table is saved, whether cell ranges of its fields overlap other fields' ranges
' on the same sheet, and lets the user decide whether to go on. One overload takes a set of tables
' and leaves the check to FldsOverlap. The other queries es_v_rtfs for overlapping pairs itself
' and removes mirrored pairs before showing them. Both return True when there is no overlap or
' when the user answers Yes.
Imports VB = Microsoft.VisualBasic
Module ModMain_CBase
    Public Function ValidFldsRngInAllTables(ByVal ts As ESRtTables) As Boolean
        Dim exFldR As String
        exFldR = ""
        ' exFldR starts empty and is shown only when FldsOverlap reports an overlap.
        If ts.FldsOverlap(exFldR) Then
            If ErrorControl.EchoMsg(ResourceControl.LoadResString("R21312", "本表字段与其他表字段区域有重叠，是否继续保存？重叠区域如下: ") & vbCrLf & exFldR, MessageBoxButtons.YesNo) = DialogResult.Yes Then
                ' The save goes on only if the user answers Yes. The default button is No, which
                ' this EchoMsg overload sets.
                ValidFldsRngInAllTables = True
            Else
                ValidFldsRngInAllTables = False
            End If
        Else
            ValidFldsRngInAllTables = True
        End If
    End Function
    ''' <summary>
    ''' 检验是否有重叠的数据区
    ''' </summary>
    ''' <param name="t">检验的表</param>
    ''' <returns>boolean.</returns>
    ''' <remarks></remarks>
    Public Function ValidFldsRngInAllTables(ByVal t As ESRtTable) As Boolean
        Dim cnCurDb As CLDBCommon.IDBAccessor
        Dim P As CLDBCommon.cESParams

        Dim strSql As String
        Dim r As CLDBCommon.IESRecordset
        ' Queries the local database from the current connection state. The parameters are bound
        ' by position, so RtId must be added before RttId to match the two "?" marks in order.
        cnCurDb = DBHelper.CreateDba2Local(modESXlMain.g_newConnState.db, "")
        P = New CLDBCommon.cESParams
        DBHelper.SetCol(P, "RtId", t.RtId, CLDBCommon.ESDataTypes.ESLong, False, Nothing, False, -1)
        DBHelper.SetCol(P, "RttId", t.Id, CLDBCommon.ESDataTypes.ESInt, False, Nothing, False, -1)

        r = Nothing
        strSql = ""
        ' Each side's rows (Rf..Rt) and columns (Cf..Ct) are treated as ranges. Two ranges meet
        ' when the distance between their centres is no more than the sum of their half-widths.
        ' For example, rows 1–3 and 3–5 give 2 ≤ 1+1, so they overlap; rows 1–3 and 4–5 give 2.5 >
        ' 1.5, so they do not. Using 2.0 keeps the halves from being truncated.
        strSql = "select t1.DtName as DtName1,t1.FldName as FldName1,t1.DataRng as DataRng1,t2.DtName as DtName2,t2.FldName as FldName2,t2.DataRng as DataRng2 " & _
            "from es_v_rtfs t1, es_v_rtfs t2 " & _
            "where abs((t1.Rt + t1.Rf)/2.0 - (t2.rt + t2.rf)/2.0) <= (t1.Rt - t1.Rf)/2.0 + (t2.rt - t2.rf)/2.0 " & _
                "and abs((t1.Ct+t1.Cf)/2.0-(t2.Ct+t2.Cf)/2.0)<=(t1.Ct-t1.Cf)/2.0+(t2.Ct-t2.Cf)/2.0 " & _
                "and t1.rtId=t2.rtId and t1.rtId= ? and t1.RttId =? and t1.sheetId =t2.sheetId " & _
                "and t1.rtfId<>t2.rtfId"
        r = cnCurDb.ExecQuery(strSql, P, Nothing)
        Dim rtfsHadChecked As String = ""
        Dim secFld As String
        Dim firstFld As String
        Dim allFldsInfo As String
        Using r
            If r.rowCount > 0 Then
                allFldsInfo = ""
                Do While Not r.eof
                    '唯一性？？
                    firstFld = r.fields("DtName1") & "." & r.fields("FldName1") & "[" & r.fields("DataRng1") & "]"
                    secFld = r.fields("DtName2") & "." & r.fields("FldName2") & "[" & r.fields("DataRng2") & "]"
                    ' An overlap between A and B comes back as both (A,B) and (B,A). A row is
                    ' skipped when its reversed key is found among the keys given to AppItemToList
                    ' before, so each pair is listed once.
                    If PubFunc.ItemExists(secFld & firstFld, rtfsHadChecked, ",") Then
                        r.MoveNext()
                        Continue Do
                    Else
                        PubFunc.AppItemToList(firstFld & secFld, rtfsHadChecked, ",", False)
                    End If
                    allFldsInfo = PubFunc.AppItemToList(firstFld & ResourceControl.LoadResString("R27543", "和") &
                                              secFld, allFldsInfo, ",", False)
                    r.MoveNext()
                Loop
                If ErrorControl.EchoMsg(ResourceControl.LoadResString("R21312", "本表字段与其他表字段区域有重叠，是否继续保存？重叠区域如下: ") & vbCrLf &
                    allFldsInfo, MessageBoxButtons.YesNo) <> DialogResult.Yes Then
                    ' The user declined to save despite the overlaps. With no overlapping rows,
                    ' the function returns True without asking.
                    Return False
                End If
            End If
            r.Close()
        End Using
        Return True
    End Function
End Module
