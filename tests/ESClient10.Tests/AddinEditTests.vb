Imports CLDBCommon
Imports ExcelHost
Imports Microsoft.Office.Interop

''' <summary>76: a form saved again, on 供应商登记 given T69明细 (A8:B10).</summary>
Partial Public Class AddinJobTests
    ''' <summary>A new form of 供应商登记 (FillSelect) with rows ("品名,数量") from A8 down, saved; the record's id.</summary>
    Private Shared Function NewItems(ByVal host As AddinHost, ByVal ParamArray rows() As String) As String
        host.Click(host.Item("Menu_35"))
        Dim sh As Excel.Worksheet = host.App.ActiveWorkbook.Worksheets(1)
        For i As Integer = 0 To rows.Length - 1
            sh.Range("A" & 8 + i).Value = rows(i).Split(","c)(0) : sh.Range("B" & 8 + i).Value = rows(i).Split(","c)(1)
        Next
        Assert.True(host.Call("SaveCase", False, False, False, False, ""))
        Return Query("select max(RcId) from ES_RepCase where RtId='2'", "")
    End Function

    ''' <summary>The first value sql reads with its parameter p.</summary>
    Private Shared Function Query(ByVal sql As String, ByVal p As String) As String
        Dim ps As New cESParams()
        If p <> "" Then ps.SetValue(-1, "p", p, ESDataTypes.ESDtString)
        Using rs = DBHelper.CreateDba(App(), "").ExecQuery(sql, ps)
            Return rs.get_fieldsText(0)
        End Using
    End Function

    Private Shared Function ItemsOf(ByVal rcId As String) As String
        Return Query("select group_concat(concat(ExcelServerRn,':',品名,':',数量) order by ExcelServerRn) from T69明细 where RcId=?", rcId)
    End Function

    Private Shared Sub DropRecord(ByVal rcId As String)
        Exec("delete from ES_WorkItem where RcId=?", rcId)
        Exec("delete from ES_RepCase where RcId=?", rcId)
    End Sub

    ''' <summary>76.1 A new form of a template without a workflow stays editable after its save: 插入行 adds a row, and saved
    ''' again it stores the change.</summary>
    <Fact>
    Public Sub NewFormSavedAgainStoresTheChange()
        PlaceItems("2")
        Dim host As AddinHost = OwnHost(), t As Timer = Nothing, rcId As String = ""
        Try
            host.Start()
            Assert.True(host.Call("login", "127.0.0.1", 0, "ESApp", cLogin, "pw1"))
            t = AnswerRows("供应商登记")
            rcId = NewItems(host, "螺丝,3")
            Dim sh As Excel.Worksheet = host.App.ActiveWorkbook.Worksheets(1)
            sh.Range("B8").Value = "5"
            sh.Range("A9").Select() : host.Click(host.Item("Menu_41"))
            sh.Range("A11").Value = "垫圈" : sh.Range("B11").Value = "4"
            Assert.True(host.Call("SaveCase", False, False, False, False, ""))
            Assert.Equal("1:螺丝:5,2:垫圈:4", ItemsOf(rcId))
        Finally
            host.Stop()
            t?.Dispose()
            Environment.SetEnvironmentVariable("ES_REGISTRY", Nothing)
            DropRecord(rcId)
            DropItems()
        End Try
    End Sub
End Class
