' Moves imported rows from a locally staged table into the main database, and screens out rows
' whose key columns are blank, repeated or already present in the matching "_Old" table.
' SaveLocalDataToDB reads the local table in pages of 5000 rows and fills a session temp table
' through a BOTable bound to the target transaction. It then copies the rows with an INSERT…SELECT
' filtered against existing keys and, for detail tables, against main-table rows. _CommitTrans
' turns a string-length commit error into a per-field message by rescanning the page just written.
' DelRepetitiveData shows the discarded key rows in a modal grid before deleting them.
Imports CLDBCommon
Imports Ocx11
Imports System.Linq
Imports System.Data.SqlClient
Imports System.Xml
Imports ESClientEQu
Imports EscBase
Imports ESCore.ExternalDBA
Imports ES2012.frmMdlJn2
Imports ESBasic.Tools
Namespace FenvaVex
Partial Public Class frmAdm_InitData
    Inherits BaseDialogForm

    ''' <summary>
    ''' Advanced once per committed page by SaveLocalDataToDB, as a percentage of the page count.
    ''' </summary>
    Private WithEvents Pgb_SaveRate As System.Windows.Forms.ProgressBar

    '删除重复数据
    Private Shared Function DelRepetitiveData(ByVal oDba As CLDBCommon.IDBAccessor, ByVal tableName As String, ByRef arrCol() As frmAdm_InitData.ColInfo) As Boolean
        ' Works in three passes on one table. First it deletes rows where every key column equals
        ' ''. Then it collects the rowIds of rows that repeat an earlier key (the smallest rowId
        ' per key is kept) plus rows whose key already exists in tableName_Old. Last it shows
        ' those rows and deletes them. Returns True when there are no key columns or nothing to
        ' remove.
        Dim rs As New IESRecordset
        Using rs
            Try
                Dim bReturn As Boolean = False
                Dim sCriteria As String = ""
                Dim sPkColList As String = ""
                Dim i As Integer
                ' Index 0 of arrCol is skipped. For keys A and B this yields sPkColList "A,B," and
                ' criteria "A = '' and B = ''".
                For i = 1 To arrCol.Length - 1
                    If arrCol(i).IsPk Then
                        sPkColList &= arrCol(i).Name + ","
                        PubFunc.AppItemToList(arrCol(i).Name + " = ''", sCriteria, " and ", False)
                    End If
                Next

                ' With no key column there is nothing to group on, so the table is left untouched
                ' and counted as success.
                If sPkColList = "" Then
                    bReturn = True
                    Return bReturn
                End If

                ' Drops the trailing comma so the list can go straight into SELECT and GROUP BY.
                sPkColList = sPkColList.Substring(0, sPkColList.Length - 1)

                ' Blank-key rows are removed before duplicates are looked for, so they never
                ' appear in the list shown to the user.
                oDba.ExecSql(String.Format("Delete from {0} where {1}", BracketFormat(tableName), sCriteria))
                Dim sql As String = String.Empty

                Dim maxRowId As String = String.Empty
                Dim tmpCol As String = String.Empty
                ' Example: key A with rowIds 1, 3 and 7 all holding A = 'x' gives a min of 1, so
                ' rowIds 3 and 7 are returned for deletion.
                rs = oDba.ExecQuery("SELECT distinct rowId, " + sPkColList + " From " + BracketFormat(tableName) + _
                                        " where rowId not in (select min(rowId) from " + BracketFormat(tableName) + _
                                         " group by " + sPkColList + ")")

                If rs.rowCount > 0 Then
                    For r As Integer = 0 To rs.rowCount - 1
                        PubFunc.AppItemToList(rs.Fields(0), maxRowId, ",", False)
                        rs.MoveNext()
                    Next
                End If

                Dim linkCriteria As String = ""
                Dim fk As String = ""

                ' Pairs each key column with the same column of the _Old table, e.g. [T].A =
                ' [T_Old].A and [T].B = [T_Old].B, so a row matches only when the whole key is
                ' equal.
                Dim arrPkName() As String = sPkColList.Split(","c)
                For i = 0 To arrPkName.Length - 1
                    PubFunc.AppItemToList(BracketFormat(tableName) + "." + arrPkName(i) + " = " + BracketFormat(tableName & "_Old") + "." + arrPkName(i), linkCriteria, " and ")
                Next

                fk = String.Format(" exists( select 1 from {0} where {1})", BracketFormat(tableName & "_Old"), linkCriteria)

                fk = String.Format("SELECT distinct {0}.rowId From {0} Where {1}", BracketFormat(tableName), fk)
                rs = oDba.ExecQuery(fk)
                ' These rowIds join the same list as the duplicates, so one rowId may appear
                ' twice; IN treats that as one.
                If rs.rowCount > 0 Then
                    While Not rs.eof
                        PubFunc.AppItemToList(rs.Fields(0), maxRowId, ",", False)
                        rs.MoveNext()
                    End While
                End If

                ' An empty list means neither check found anything, so there is no dialog and no
                ' delete.
                If String.IsNullOrEmpty(maxRowId) Then
                    bReturn = True
                    Return bReturn
                End If

                rs = oDba.ExecQuery("SELECT distinct rowId, " + sPkColList + " From " + BracketFormat(tableName) + " Where rowId in (" + maxRowId + ")")

                If rs.rowCount > 0 Then
                    Dim f As New Form
                    Dim tmpGrid As New MyGrid
                    ' Column 0 shows rowId plus one as a row number, e.g. rowId 4 shows as 5. The
                    ' other columns are the key columns, whose names, joined by spaces, go into
                    ' the dialog title.
                    tmpGrid.AddCol(ResourceControl.LoadResString(CStr(54964), "行号"), 100, MyGrid.CESEnum_GridColEditStyle.None, MyGrid.CESEnum_GridColDataType.None)
                    For i = 1 To rs.fieldCount - 1
                        PubFunc.AppItemToList(rs.fieldName(i), tmpCol, " ", False)
                        tmpGrid.AddCol(rs.fieldName(i), 100, MyGrid.CESEnum_GridColEditStyle.None, MyGrid.CESEnum_GridColDataType.None)
                    Next
                    f.Text = ResourceControl.GetErrMsg(ResourceControl.LoadResString(CStr(54963), "主键@出现重复，以下数据将不会被导入"), tmpCol)
                    f.Width = 600
                    f.Height = 400
                    f.MinimizeBox = False
                    f.MaximizeBox = False
                    f.FormBorderStyle = Windows.Forms.FormBorderStyle.FixedDialog
                    tmpGrid.Parent = f
                    tmpGrid.Location = New System.Drawing.Point(0, 0)
                    tmpGrid.Left = 0
                    tmpGrid.Top = 0
                    tmpGrid.Width = 600
                    tmpGrid.Height = 380

                    tmpGrid.RowCount = rs.rowCount
                    Dim j As Integer
                    For i = 0 To tmpGrid.RowCount - 1
                        For j = 0 To rs.fieldCount - 1
                            If j = 0 Then
                                tmpGrid.Rows(i).Cells(j).Value = rs.fields(j) + 1
                            Else
                                tmpGrid.Rows(i).Cells(j).Value = rs.fields(j)
                            End If
                        Next
                        rs.MoveNext()
                    Next
                    f.StartPosition = FormStartPosition.CenterParent
                    ' Modal, so the delete below waits until the user closes the list.
                    f.ShowDialog()
                End If

                sql = "delete from " + BracketFormat(tableName) + " where rowId in (" + maxRowId + ")"

                Dim oParams As New CLDBCommon.cESParams()
                ' Only this final delete runs between BeginTrans and CommitTrans; an error in it
                ' reaches the catch, which rolls back.
                oDba.BeginTrans()
                oDba.ExecSql(sql, oParams)
                oDba.CommitTrans()
                bReturn = True
                Return bReturn
            Catch ex As Exception
                oDba.RollbackTrans()
                ErrorControl.EchoError(-1, ex.Message, "frmAdm_InitData.delRepetitiveData")
            End Try

        End Using
        ' Reached only through the Catch path; every path that succeeds returns True earlier.
        Return False
    End Function

    Private Enum EnumReporterFiller
        MySelf
        FromMainTableFields

    End Enum


    '把本地数据插入到主数据库中
    Private Sub SaveLocalDataToDB(ByVal t As ESRtTable, ByVal arrCol() As frmAdm_InitData.ColInfo, ByRef oDba As CLDBCommon.IDBAccessor)
        ' Reads go through m_oDba, while the temp table, the insert and the transaction use the
        ' passed oDba. Rows move in pages, one transaction per page, and each page is committed
        ' before the next is read.
        Dim oParams As New cESParams
        Dim oParam As New cESParams
        Dim icount As Integer = 0
        Dim rs As IESRecordset = New IESRecordset
        Using rsOther As IESRecordset = Nothing
            Try

                ' The count only sets the number of pages for the progress bar, and lets an empty
                ' table return before any temp table or transaction is made.
                Dim sql As String = "select count(1) from {0}"
                sql = String.Format(sql, t.RefName)
                rs = m_oDba.ExecQuery(sql, oParam)
                icount = rs.fieldsInt(0, 0)

                If icount = 0 Then
                    Return
                End If

                ' The temp table has the arrCol columns followed by ExcelServerRn. The later
                ' "select * from #name" feeds the insert by position, so this order must line up
                ' with SplitJointColName plus ExcelServerRn.
                Dim createTableSql As String = "create table [#{0}] ({1},ExcelServerRn int)"
                createTableSql = String.Format(createTableSql, t.Name, FormatFields(arrCol, True))
                ' The BOTable joins oDba's transaction, so its Add2DB rows land in the temp table
                ' created in that same transaction.
                Dim tmpTempTable As BOTable = _tempTableDef(t.Name, arrCol)
                tmpTempTable.JoinTrans(oDba)
                Dim pageSize As Integer = 5000
                ' Ceiling division: 12001 rows give 12001 \ 5000 = 2 with remainder 1, so 3 pages.
                Dim maxPageIndex As Integer = icount \ pageSize
                If icount Mod pageSize > 0 Then
                    maxPageIndex += 1
                End If
                Dim currPageIndex As Integer = 0
                ' The limit arguments are an offset and a count; currPageIndex holds the offset,
                ' stepping 0, 5000, 10000.
                Dim selectBasedSql As String = "select * from [{0}] limit {1},{2}"
                Dim fromTempTableToRealTable As String = "insert into {0}({1},ExcelServerRn) select * from #{2} as temp"


                fromTempTableToRealTable = String.Format(fromTempTableToRealTable, t.RefName, SplitJointColName(arrCol), t.Name)

                Dim i As Integer
                Dim crt As String = ""
                ' Keeps only temp rows whose full key is not already in the target, e.g. "not
                ' exists … dt.A = temp.A and dt.B = temp.B". With no key columns this filter is
                ' absent.
                For i = 1 To arrCol.Length - 1
                    If arrCol(i).IsPk Then
                        Dim rt As String = "dt." + arrCol(i).Name + " = temp." + arrCol(i).Name
                        PubFunc.AppItemToList(rt, crt, " and ")
                    End If
                Next

                If crt.Length > 0 Then
                    crt = " not exists (select 1 from " + t.RefName + " as dt where " + crt + ")"
                End If

                Dim linkCriteria As String = ""
                ' Rows of a detail table are inserted only if a main-table row matches through
                ' every join node and that row is the one whose record id the row took, one this import brought.
                If t.Name <> m_oMainTable.Name Then
                    ' Join settings come from m_oPara: a t element named after the table, holding
                    ' jion elements whose fk (temp column) and pk (main column) attributes are
                    ' paired.
                    Dim oTableNode As XmlElement = m_oPara.SelectSingleNode("t[@name = '" + t.Name + "']")
                    Dim oJoinNode As XmlElement
                    For Each oJoinNode In oTableNode.GetElementsByTagName("jion")
                        PubFunc.AppItemToList("temp." + BracketFormat(oJoinNode.GetAttribute("fk")) + " = main." + BracketFormat(oJoinNode.GetAttribute("pk")), linkCriteria, " and ")
                    Next

                    linkCriteria &= " and main.RcId = temp.RcId"


                    PubFunc.AppItemToList(" exists (select 1 from " + BracketFormat(m_oMainTable.Name) + " as main where " + linkCriteria + ")", crt, " and ")
                End If


                ' Both filters combine with "and". A main table with no key gets an insert with no
                ' WHERE.
                If crt <> "" Then fromTempTableToRealTable &= " where " & crt


                Dim batchIndex As Integer = 0
                sql = String.Format(selectBasedSql, t.Name, currPageIndex, pageSize)
                rs = m_oDba.ExecQuery(sql, oParam)
                Dim currPageCount As Integer = 0

                ' The loop ends on the first page that returns no rows, so it always finishes with
                ' one extra read past the last data.
                While rs.rowCount > 0
                    Application.DoEvents()
                    oDba.BeginTrans()
                    oDba.ExecSql(createTableSql, oParam)
                    batchIndex += 1

                    tmpTempTable.ClearValues()
                    currPageCount = 0
                    While Not rs.eof
                        Dim i1 As Integer
                        For i1 = 0 To rs.fieldCount - 1
                            tmpTempTable.SetFldValue(rs.fieldName(i1), rs.fields(i1), currPageCount, False)
                        Next
                        ' ExcelServerRn is a 1-based position across the whole table: the third
                        ' row of the page at offset 5000 gets 5000 + 2 + 1 = 5003.
                        tmpTempTable.SetFldValue("ExcelServerRn", currPageIndex + currPageCount + 1, currPageCount)
                        currPageCount += 1
                        rs.MoveNext()
                    End While

                    If tmpTempTable.RecordNum > 0 Then
                        ' A failed temp insert throws, and the catch rolls back the open page
                        ' transaction.
                        If Not tmpTempTable.Add2DB() Then
                            Throw New Exception(tmpTempTable.ErrInfo.ToString)
                        End If
                    End If
                    oDba.ExecSql(fromTempTableToRealTable, oParam)
                    ' Called before rs is replaced, so _CommitTrans can rescan this page's values
                    ' if the commit fails.
                    _CommitTrans(oDba, rs, t)
                    currPageIndex += pageSize
                    sql = String.Format(selectBasedSql, t.Name, currPageIndex, pageSize)
                    rs = m_oDba.ExecQuery(sql, oParam)
                    ' Example: after page 2 of 3, 100*2/3 = 66.67, which is stored as 67 in the
                    ' Integer Value.
                    Pgb_SaveRate.Value = 100 * batchIndex / maxPageIndex
                End While

            Catch ex As Exception
                ' Only the page in progress is rolled back; pages committed earlier stay in the
                ' target table.
                oDba.RollbackTrans()
                ErrorControl.EchoError(ex)
            End Try

        End Using
    End Sub

    Private Sub _CommitTrans(ByVal oDba As IDBAccessor, rs As IESRecordset, ByVal t As ESRtTable)
        ' A commit error whose message contains 8152 is replaced by a message naming each string
        ' field whose value in rs exceeds the field's L; any other error is rethrown.
        Try
            Try
                oDba.CommitTrans()
            Catch ex As Exception
                '捕获可能发生的表结构冲突，抛出有效信息。防止有效的表结构冲突被其他代码块吞掉。
                'sqlserver对于表结构冲突的错误为8152，主要解决字符串超长的检测。其他类型的做特点考虑。
                If ex.Message.IndexOf("8152") > -1 Then
                    ' rs was read to its end while filling the temp table, so it is rewound before
                    ' checking.
                    rs.MoveFirst()
                    Dim msg As String = ""
                    While Not rs.eof

                        For i As Integer = 0 To rs.fieldCount - 1
                            If rs.fields(i) Is Nothing Then Continue For
                            Dim sColName As String = rs.fieldName(i)
                            Dim f As ESRtField = t.Fields.Item(sColName)
                            Dim sFullName As String = t.Name + "." + f.Name
                            If msg.IndexOf(sFullName) > -1 Then   '避免对相同字段重复报错
                                Continue For
                            End If
                            ' Non-string fields and fields with L of 0 or less are never reported.
                            ' Example: field Name with L 10 and a 12-character value gives one
                            ' entry.
                            If f.BaseType = CESEnum_BaseType.eString AndAlso f.L > 0 Then
                                Dim sValue As String = rs.fieldsText(i)
                                If sValue.Length > f.L Then
                                    PubFunc.AppItemToList(ResourceControl.GetErrMsg(ResourceExternal.LoadResString("54965", "字段 @ 的限定长度是 @, 赋值内容 @ 超长。"), sFullName, f.L.ToString(), sValue), msg, ",")
                                End If
                            End If
                        Next
                        rs.MoveNext()
                    End While
                    '字符串超长错误。
                    Throw New Exception(msg)
                End If
                Throw ex

            End Try
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    Private Structure ColInfo
        ''' <summary>
        ''' Per-column description for the import; the code here reads only Name and IsPk.
        ''' </summary>
        Dim Name As String
        Dim DataType As CLDBCommon.ESDataTypes
        Dim IsPk As Boolean
        Dim InnerType As String
        Dim ColIndex As Integer
    End Structure

    Private Shared Function BracketFormat(ByVal v As String) As String
        ' Example: "Order" becomes "[Order]"; used for the table, _Old table and join column names
        ' in the SQL it builds.
        Return "[" + v + "]"
    End Function

    Private Sub grd_Join_SelectedIndexChanged(ByVal rowIndex As Integer, ByVal columnIndex As Integer, ByVal itemData As Object, ByVal text As String) Handles grd_Join.SelectedIndexChanged
        ' Revalidates the joins of the table chosen in cbo_SelTable whenever a join cell changes.
        ' It is skipped when no table is chosen, when the new text is blank, or when
        ' UoPage_DetailData.Tag is 0.
        If cbo_SelTable.Text.Trim.Length = 0 Then
            Exit Sub
        End If
        If text.Trim.Length = 0 Then
            Exit Sub
        End If
        If CInt(UoPage_DetailData.Tag) = 0 Then
            '数据导入后数据显示会调用此事件
            Exit Sub
        End If
        Try
            Dim sErr As String = String.Empty
            ' CheckJoin reports problems through sErr, which is passed to ErrorControl.RaiseError
            ' as error 54951.
            CheckJoin(m_oTableColInfoDic(cbo_SelTable.Text), sErr)
            If Len(sErr) > 0 Then
                ErrorControl.RaiseError(54951, "", sErr)
            End If
            Label1.Visible = False

        Catch ex As Exception
            ' Err holds the caught error, so its description goes both to ErrorControl and to
            ' Label1 in red; a later check that passes hides the label again.
            Dim errMsg As String = Err.Description
            ErrorControl.EchoError(Err.Number, errMsg, Me.Text)
            Label1.Text = errMsg
            Label1.ForeColor = Color.Red
            Label1.Visible = True
        End Try

    End Sub
End Class
End Namespace
