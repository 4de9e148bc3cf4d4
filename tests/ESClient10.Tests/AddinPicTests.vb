Imports CLDBCommon
Imports ExcelHost
Imports Microsoft.Office.Interop

''' <summary>A picture field (照片, D2) and a link field (附件, D3) of T76图档 on 员工登记, filled by 附加图片 and 添加超链接, and the fill bar's ShowPic, DeletePic and FillLinkSaveAs on them.</summary>
Partial Public Class AddinJobTests
    ''' <summary>Places T76图档 (照片 a picture, 附件 a link) on 员工登记 over D2:D3, opens a new form of it and selects D2.</summary>
    Private Shared Function PicForm(ByVal host As AddinHost) As Excel.Worksheet
        DropItems("T76图档")
        Exec("insert into ES_Dt (DtName) values ('T76图档')")
        Exec("insert into ES_DtFld (DtId,No,FldName,BaseType,InnerType) select DtId,1,'照片',6,'nvarchar(100)' from ES_Dt where DtName='T76图档'")
        Exec("insert into ES_DtFld (DtId,No,FldName,BaseType,InnerType) select DtId,2,'附件',7,'nvarchar(100)' from ES_Dt where DtName='T76图档'")
        Dim r As New ESRtTableRepo, ids As New List(Of Integer)
        r.Connect(App())
        Using rs = DBHelper.CreateDba(App(), "").ExecQuery("select f.DtId,f.FldId from ES_DtFld f join ES_Dt d on d.DtId=f.DtId where d.DtName='T76图档' order by f.No")
            Do While Not rs.eof
                ids.Add(rs.get_fieldsInt("DtId")) : ids.Add(rs.get_fieldsInt("FldId")) : rs.MoveNext()
            Loop
        End Using
        Assert.True(r.PlaceFields("1", ids(0), 1, "Sheet1", New List(Of Object()) From {New Object() {ids(1), 2, 4, 2, 4, "D2"}, New Object() {ids(3), 3, 4, 3, 4, "D3"}}) > 0, r.ErrDescription)
        host.Start()
        Assert.True(host.Call("login", "127.0.0.1", 0, "ESApp", cLogin, "pw1"))
        host.Click(host.Item("Menu_35"))
        Dim sh As Excel.Worksheet = host.App.ActiveWorkbook.Worksheets(1)
        sh.Range("D2").Select()
        Return sh
    End Function

    ''' <summary>
    ''' Answers, from a thread of its own, the file dialogs the add-in opens (附加图片 and 添加超链接 on a thread of their own,
    ''' FillLinkSaveAs's) with the next of files, 员工登记 in the template picker, and closes any other dialog.
    ''' </summary>
    Private Shared Function AnswerFiles(ByVal files As Queue(Of String)) As Threading.CancellationTokenSource
        Dim all As Func(Of Control, IEnumerable(Of Control)) = Nothing
        all = Function(c) c.Controls.Cast(Of Control).SelectMany(Function(x) {x}.Concat(all(x)))
        Dim stop_ As New Threading.CancellationTokenSource
        Dim th As New Threading.Thread(Sub()
                                           Do Until stop_.IsCancellationRequested
                                               Threading.Thread.Sleep(200)
                                               Try
                                                   For Each f As Form In Application.OpenForms.Cast(Of Form).ToList().Where(Function(x) x.Modal)
                                                       f.Invoke(Sub()
                                                                    If f.Text = "选择模板" Then
                                                                        CType(f.Controls("lstItems"), ListBox).SelectedItem = "员工登记"
                                                                        CType(f.Controls("btnOk"), Button).PerformClick()
                                                                    ElseIf f.Controls.ContainsKey("lstItems") Then   ' the form's close: 暂存
                                                                        CType(f.Controls("lstItems"), ListBox).SelectedItem = "暂存"
                                                                        CType(f.Controls("btnOk"), Button).PerformClick()
                                                                    ElseIf f.GetType().Name = "DialogForm" AndAlso files.Count > 0 Then
                                                                        all(f).OfType(Of ComboBox).First(Function(c) c.GetType() Is GetType(ComboBox) AndAlso c.DropDownStyle = ComboBoxStyle.DropDown).Text = files.Dequeue()
                                                                        all(f).OfType(Of Button).First(Function(b) b.Text = "Open" OrElse b.Text = "Save").PerformClick()
                                                                    Else
                                                                        Console.WriteLine("closed: " & f.Text & " " & String.Join(";", all(f).Select(Function(c) c.Text)))
                                                                        f.Close()
                                                                    End If
                                                                End Sub)
                                                   Next
                                               Catch ex As Exception
                                               End Try
                                           Loop
                                       End Sub) With {.IsBackground = True}
        th.Start()
        Return stop_
    End Function

    ''' <summary>A picture file of its own in the temp folder.</summary>
    Private Shared Function PicFile(ByVal name As String) As String
        Dim p As String = IO.Path.Combine(IO.Path.GetTempPath(), name)
        Using b As New Drawing.Bitmap(8, 6)
            b.Save(p, Drawing.Imaging.ImageFormat.Png)
        End Using
        Return p
    End Function

    ''' <summary>ShowPic shows only on a picture field that holds a picture, and hands its picture's file to Excel to open.</summary>
    <Fact>
    Public Sub ShowPicOpensThePictureOfTheField()
        Dim host As AddinHost = OwnHost(), pic As String = PicFile("t76红花.png")
        Dim t As Threading.CancellationTokenSource = AnswerFiles(New Queue(Of String)({pic}))
        Try
            Dim sh As Excel.Worksheet = PicForm(host)
            Assert.False(host.Visible(host.Item("Menu_59")))
            host.Click(host.Item("Menu_46"))
            Assert.True(host.Visible(host.Item("Menu_59")))
            sh.Range("F9").Select()
            Assert.False(host.Visible(host.Item("Menu_59")))
            sh.Range("D2").Select()
            host.Click(host.Item("Menu_59"))
            Assert.Equal(IO.File.ReadAllBytes(pic), IO.File.ReadAllBytes(host.App.ActiveWorkbook.Followed.Single().Replace("\", "/")))
        Finally
            host.Stop()
            t.Cancel()
            Environment.SetEnvironmentVariable("ES_REGISTRY", Nothing)
            DropItems("T76图档")
        End Try
    End Sub

    ''' <summary>DeletePic takes the field's picture, its name and its file away; the picture commands hide.</summary>
    <Fact>
    Public Sub DeletePicRemovesThePictureOfTheField()
        Dim host As AddinHost = OwnHost()
        Dim t As Threading.CancellationTokenSource = AnswerFiles(New Queue(Of String)({PicFile("t76蓝天.png")}))
        Try
            Dim sh As Excel.Worksheet = PicForm(host)
            host.Click(host.Item("Menu_46"))
            Assert.True(host.Visible(host.Item("Menu_65")))
            host.Click(host.Item("Menu_65"))
            Assert.Equal(0, sh.Shapes.Count)
            Assert.Null(sh.Range("D2").Value)
            Assert.False(host.Visible(host.Item("Menu_65")))
            sh.Range("B2").Select() : sh.Range("D2").Select()
            Assert.False(host.Visible(host.Item("Menu_59")))
        Finally
            host.Stop()
            t.Cancel()
            Environment.SetEnvironmentVariable("ES_REGISTRY", Nothing)
            DropItems("T76图档")
        End Try
    End Sub

    ''' <summary>FillLinkSaveAs shows only on a link field that holds a link, and copies its linked file where the user saves it, the last one linked where it replaced a link to a file of another type.</summary>
    <Fact>
    Public Sub FillLinkSaveAsCopiesTheLinkedFile()
        Dim host As AddinHost = OwnHost()
        Dim src As String = IO.Path.Combine(IO.Path.GetTempPath(), "t76合同.txt"), dst As String = IO.Path.Combine(IO.Path.GetTempPath(), "t76合同副本.txt")
        Dim src2 As String = IO.Path.Combine(IO.Path.GetTempPath(), "t76报价.pdf"), dst2 As String = dst & ".2", dst3 As String = dst & ".3"
        IO.File.WriteAllText(src, "合同 甲")
        IO.File.WriteAllText(src2, "报价 乙")
        For Each f As String In {dst, dst2, dst3}
            IO.File.Delete(f)
        Next
        Dim t As Threading.CancellationTokenSource = AnswerFiles(New Queue(Of String)({src, dst, src2, dst2, src, dst3}))
        Try
            Dim sh As Excel.Worksheet = PicForm(host)
            sh.Range("D3").Select()
            host.Click(host.Item("Menu_45"))
            sh.Range("F9").Select()
            Assert.False(host.Visible(host.Item("Menu_57")))
            sh.Range("D3").Select()
            Assert.True(host.Visible(host.Item("Menu_57")))
            host.Click(host.Item("Menu_57"))
            Assert.Equal("合同 甲", IO.File.ReadAllText(dst))
            host.Click(host.Item("Menu_45"))
            host.Click(host.Item("Menu_57"))
            Assert.Equal("报价 乙", IO.File.ReadAllText(dst2))
            host.Click(host.Item("Menu_45"))
            host.Click(host.Item("Menu_57"))
            Assert.Equal("合同 甲", IO.File.ReadAllText(dst3))
        Finally
            host.Stop()
            t.Cancel()
            Environment.SetEnvironmentVariable("ES_REGISTRY", Nothing)
            DropItems("T76图档")
        End Try
    End Sub

    ''' <summary>FillLinkSaveAs copies a linked file whose name has no extension (the cell's text without a dot).</summary>
    <Fact>
    Public Sub FillLinkSaveAsCopiesAFileWithoutExtension()
        Dim host As AddinHost = OwnHost()
        Dim src As String = IO.Path.Combine(IO.Path.GetTempPath(), "t94说明"), dst As String = src & "副本"
        IO.File.WriteAllText(src, "说明 丙")
        For Each f As String In IO.Directory.GetFiles(IO.Path.GetTempPath(), "t94说明副本*")
            IO.File.Delete(f)
        Next
        Dim t As Threading.CancellationTokenSource = AnswerFiles(New Queue(Of String)({src, dst}))
        Try
            Dim sh As Excel.Worksheet = PicForm(host)
            sh.Range("D3").Select()
            host.Click(host.Item("Menu_45"))
            host.Click(host.Item("Menu_57"))
            ' Mono's save dialog adds the filter's empty extension (a dot)
            Assert.Equal("说明 丙", IO.File.ReadAllText(IO.Directory.GetFiles(IO.Path.GetTempPath(), "t94说明副本*").Single()))
        Finally
            host.Stop()
            t.Cancel()
            Environment.SetEnvironmentVariable("ES_REGISTRY", Nothing)
            DropItems("T76图档")
        End Try
    End Sub

    ''' <summary>The picture and the linked file of a saved form go with its record: closed and opened again (查看) in a new session,
    ''' the picture stands in its cell and ShowPic opens it, the link is there and FillLinkSaveAs copies its file.</summary>
    <Fact>
    Public Sub PictureAndLinkAreBackWhenTheRecordIsOpenedAgain()
        Dim host As AddinHost = OwnHost(), pic As String = PicFile("t80红花.png"), rcId As String = ""
        Dim src As String = IO.Path.Combine(IO.Path.GetTempPath(), "t80报价.txt"), dst As String = src & ".copy"
        IO.File.WriteAllText(src, "报价 丙") : IO.File.Delete(dst)
        Dim t As Threading.CancellationTokenSource = AnswerFiles(New Queue(Of String)({pic, src, dst}))
        Try
            Dim sh As Excel.Worksheet = PicForm(host), r As New ESRtTableRepo
            r.Connect(App())
            Assert.True(r.Create(r.GetAll("1", True)("T76图档")), r.ErrDescription)
            host.Click(host.Item("Menu_46"))
            sh.Range("D3").Select() : host.Click(host.Item("Menu_45"))
            sh.Range("B2").Value = "S80" & cLogin : sh.Range("B3").Value = "Pic"
            Assert.True(host.Call("SaveCase", False, False, False, True, ""))
            rcId = Query("select c.RcId from ES_RepCase c join Staff s on s.RcId=c.RcId where s.StaffNo=?", "S80" & cLogin)
            host.Stop() : host.Start()
            Assert.True(host.Call("login", "127.0.0.1", 0, "ESApp", cLogin, "pw1"))
            Call New ESClient10.ESClient10Operator().OpenCase(rcId, True, False, Nothing, -1)
            sh = host.App.ActiveWorkbook.Worksheets(1)
            Assert.Equal(1, sh.Shapes.Count)
            sh.Range("D2").Select() : host.Click(host.Item("Menu_59"))
            Assert.Equal(IO.File.ReadAllBytes(pic), IO.File.ReadAllBytes(host.App.ActiveWorkbook.Followed.Single().Replace("\", "/")))
            sh.Range("D3").Select() : host.Click(host.Item("Menu_57"))
            Assert.Equal("报价 丙", IO.File.ReadAllText(dst))
        Finally
            host.Stop()
            t.Cancel()
            Environment.SetEnvironmentVariable("ES_REGISTRY", Nothing)
            DropOwnRecords("S80" & cLogin)
            Exec("delete from ES_Pic where PicNo in (select 照片 from T76图档 union select 附件 from T76图档)")
            DropItems("T76图档")
        End Try
    End Sub
End Class
