Imports CLDBCommon
Imports ExcelHost
Imports Microsoft.Office.Interop

''' <summary>A table by row on 员工登记 (T69明细: 品名 A8:A10, 数量 B8:B10, 可向下扩展), its records' rows saved, shown, inserted and deleted.</summary>
Partial Public Class AddinJobTests
    ''' <summary>Places T69明细 on 员工登记 (or template rtId) as a table by row over A8:B10, 可向下扩展, and makes it (创建).</summary>
    Private Shared Sub PlaceItems(Optional ByVal rtId As String = "1")
        DropItems()
        Exec("insert into ES_Dt (DtName) values ('T69明细')")
        Exec("insert into ES_DtFld (DtId,No,FldName,InnerType) select DtId,1,'品名','nvarchar(100)' from ES_Dt where DtName='T69明细'")
        Exec("insert into ES_DtFld (DtId,No,FldName,InnerType) select DtId,2,'数量','nvarchar(100)' from ES_Dt where DtName='T69明细'")
        Dim r As New ESRtTableRepo, ids As New List(Of Integer)
        r.Connect(App())
        Using rs = DBHelper.CreateDba(App(), "").ExecQuery("select f.DtId,f.FldId from ES_DtFld f join ES_Dt d on d.DtId=f.DtId where d.DtName='T69明细' order by f.No")
            Do While Not rs.eof
                ids.Add(rs.get_fieldsInt("DtId")) : ids.Add(rs.get_fieldsInt("FldId")) : rs.MoveNext()
            Loop
        End Using
        Assert.True(r.PlaceFields(rtId, ids(0), 1, "Sheet1", New List(Of Object()) From {New Object() {ids(1), 8, 1, 10, 1, "A8:A10"}, New Object() {ids(3), 8, 2, 10, 2, "B8:B10"}}, 2) > 0, r.ErrDescription)
        Exec("update ES_Rtt set ExtDownward=1 where DtId=?", CStr(ids(0)))
        Assert.True(r.Create(r.GetAll(rtId, True)("T69明细")), r.ErrDescription)
    End Sub

    ''' <summary>Takes table dtName (T69明细, T76图档) away: its real table, its places and its fields.</summary>
    Private Shared Sub DropItems(Optional ByVal dtName As String = "T69明细")
        Exec("drop table if exists " & dtName)
        Exec("delete from ES_Rtf where RttId in (select RttId from ES_Rtt where DtId in (select DtId from ES_Dt where DtName=?))", dtName)
        Exec("delete from ES_Rtt where DtId in (select DtId from ES_Dt where DtName=?)", dtName)
        Exec("delete from ES_DtFld where DtId in (select DtId from ES_Dt where DtName=?)", dtName)
        Exec("delete from ES_Dt where DtName=?", dtName)
    End Sub

    ''' <summary>The dialogs answered: 员工登记 (or tmp) picked, the save choice 保存, a message (删除行's question) yes, its text kept in asked, the count 插入行 asks as offered (1).</summary>
    Private Shared Function AnswerRows(Optional ByVal tmp As String = "员工登记", Optional ByVal asked As List(Of String) = Nothing) As Timer
        Dim t As New Timer With {.Interval = 100}
        AddHandler t.Tick, Sub()
                               For Each f As Form In Application.OpenForms.Cast(Of Form).Where(Function(x) x.Modal).ToList()
                                   Dim lst As ListBox = TryCast(f.Controls("lstItems"), ListBox)
                                   If f.GetType().Name = "MessageBoxForm" Then
                                       asked?.Add(CStr(f.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(f)))
                                       f.DialogResult = DialogResult.Yes
                                   ElseIf lst Is Nothing Then
                                       f.Controls.OfType(Of Button).First(Function(b) b.Text = "OK").PerformClick()
                                   Else
                                       If f.Text = "选择模板" Then lst.SelectedItem = tmp Else lst.SelectedIndex = 1
                                       CType(f.Controls("btnOk"), Button).PerformClick()
                                   End If
                               Next
                           End Sub
        t.Start()
        Return t
    End Function

    ''' <summary>A new form of 员工登记 (FillSelect), number no, with rows ("品名,数量", "" none) from A8 down; then act, then its save (保存).</summary>
    Private Shared Sub SaveItems(ByVal host As AddinHost, ByVal no As String, ByVal rows() As String, Optional ByVal act As Action(Of Excel.Worksheet) = Nothing)
        host.Click(host.Item("Menu_35"))
        Dim sh As Excel.Worksheet = host.App.ActiveWorkbook.Worksheets(1)
        sh.Range("B2").Value = no : sh.Range("B3").Value = "T69"
        For i As Integer = 0 To rows.Length - 1
            If rows(i) <> "" Then sh.Range("A" & 8 + i).Value = rows(i).Split(","c)(0) : sh.Range("B" & 8 + i).Value = rows(i).Split(","c)(1)
        Next
        act?.Invoke(sh)
        Assert.True(host.Call("SaveCase", False, False, False, False, ""))
    End Sub

    ''' <summary>The rows of T69明细 of the record of number no, "ExcelServerRn:品名:数量" in their order.</summary>
    Private Shared Function Items(ByVal no As String) As String
        Dim ps As New cESParams()
        ps.SetValue(-1, "p", no, ESDataTypes.ESDtString)
        Using rs = DBHelper.CreateDba(App(), "").ExecQuery("select group_concat(concat(i.ExcelServerRn,':',i.品名,':',i.数量) order by i.ExcelServerRn) from T69明细 i join Staff s on s.RcId=i.RcId where s.StaffNo=?", ps)
            Return rs.get_fieldsText(0)
        End Using
    End Function

    ''' <summary>The rows A8:B(7 + n) of the record of number no opened again read-only (as the workbench's 查看 opens it), "品名,数量" each.</summary>
    Private Shared Function Shown(ByVal host As AddinHost, ByVal no As String, ByVal n As Integer) As String
        Dim ps As New cESParams()
        ps.SetValue(-1, "p", no, ESDataTypes.ESDtString)
        Using rs = DBHelper.CreateDba(App(), "").ExecQuery("select c.RcId from ES_RepCase c join Staff s on s.RcId=c.RcId where s.StaffNo=?", ps)
            Call New ESClient10.ESClient10Operator().OpenCase(rs.get_fieldsText(0), True, False, Nothing, 0)
        End Using
        Dim sh As Excel.Worksheet = host.App.ActiveWorkbook.Worksheets(1), rows As New List(Of String)
        For r As Integer = 8 To 7 + n
            rows.Add(sh.Range("A" & r).Text & "," & sh.Range("B" & r).Text)
        Next
        host.App.ActiveWorkbook.Close(False)
        Return String.Join("|", rows)
    End Function

    ''' <summary>Records of a table by row of three rows and of two (its middle row left empty) are saved with all their rows,
    ''' numbered in order, and opened again show them so.</summary>
    <Fact>
    Public Sub RecordsOfATableByRowKeepAllTheirRows()
        PlaceItems()
        Dim host As AddinHost = OwnHost(), t As Timer = Nothing
        Try
            host.Start()
            Assert.True(host.Call("login", "127.0.0.1", 0, "ESApp", cLogin, "pw1"))
            t = AnswerRows()
            SaveItems(host, "S69a", {"螺丝,3", "螺母,2", "垫片,1"})
            SaveItems(host, "S69b", {"螺栓,5", "", "弹簧,4"})
            Assert.Equal("1:螺丝:3,2:螺母:2,3:垫片:1", Items("S69a"))
            Assert.Equal("1:螺栓:5,2:弹簧:4", Items("S69b"))
            Assert.Equal("螺丝,3|螺母,2|垫片,1", Shown(host, "S69a", 3))
            Assert.Equal("螺栓,5|弹簧,4|,", Shown(host, "S69b", 3))
        Finally
            host.Stop()
            t?.Dispose()
            Environment.SetEnvironmentVariable("ES_REGISTRY", Nothing)
            DropOwnRecords("S69a") : DropOwnRecords("S69b")
            DropItems()
        End Try
    End Sub

    ''' <summary>插入行 on a row of T69明细 (the count offered, 1) adds a row under the table that takes a value and is saved (opened
    ''' again on the form's three rows, one is inserted for it); 删除行 (answered 是) removes the row of the selection; deleting down to the table's
    ''' last row, the last is kept; a record of more rows than a table that does not extend shows the form's rows.</summary>
    <Fact>
    Public Sub InsertRowAndDeleteRowOfATableByRow()
        PlaceItems()
        Dim host As AddinHost = OwnHost(), t As Timer = Nothing
        Try
            host.Start()
            Assert.True(host.Call("login", "127.0.0.1", 0, "ESApp", cLogin, "pw1"))
            t = AnswerRows()
            SaveItems(host, "S69c", {"螺丝,3", "螺母,2", "垫片,1"}, Sub(sh)
                                                                        sh.Range("A9").Select() : host.Click(host.Item("Menu_41"))
                                                                        sh.Range("A11").Value = "垫圈" : sh.Range("B11").Value = "4"
                                                                    End Sub)
            SaveItems(host, "S69d", {"螺丝,3", "螺母,2", "垫片,1"}, Sub(sh)
                                                                        For Each a As String In {"A9", "A8", "A8"}
                                                                            sh.Range(a).Select() : host.Click(host.Item("Menu_42"))
                                                                        Next
                                                                    End Sub)
            Assert.Equal("1:螺丝:3,2:螺母:2,3:垫片:1,4:垫圈:4", Items("S69c"))
            Assert.Equal("1:垫片:1", Items("S69d"))
            Assert.Equal("螺丝,3|螺母,2|垫片,1|垫圈,4", Shown(host, "S69c", 4))
            ' Once 可向下扩展 is unticked, the record opens on the form's three rows, nothing inserted or written under the table
            Exec("update ES_Rtt set ExtDownward=0 where DtId in (select DtId from ES_Dt where DtName='T69明细')")
            Assert.Equal("螺丝,3|螺母,2|垫片,1|,", Shown(host, "S69c", 4))
        Finally
            host.Stop()
            t?.Dispose()
            Environment.SetEnvironmentVariable("ES_REGISTRY", Nothing)
            DropOwnRecords("S69c") : DropOwnRecords("S69d")
            DropItems()
        End Try
    End Sub
End Class
