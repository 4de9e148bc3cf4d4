' Drives the Word-document and template-reminder dialogs end to end against a live database,
' signed in through ModUIPubDef.LoginBase, and then checks what they stored. Each test first
' prepares its own data: a .docx built with the Open XML SDK, repository rows, or SQL deletes of
' rows left by earlier runs. It then opens a modal dialog through Dialog and fills the dialog's
' private controls, which it reaches by reflection through Ctl. Dialog polls with a WinForms timer
' while the modal call blocks, so act runs on the UI thread inside the dialog's message loop.
' Results are read back from the repositories or the generated file, the test's rows are removed,
' and the session is logged out.
Imports System.Reflection
Imports CLDBCommon
Imports DocumentFormat.OpenXml.Packaging
Imports W = DocumentFormat.OpenXml.Wordprocessing
Imports FenvaVex

''' <summary>Word documents from a Word template and a template's reminder, signed in as the seeded administrator.</summary>
Public Class WordRmdTests
    ''' <summary>
    ''' Covers instance members of either visibility, so Ctl and the GetMethod calls can reach the
    ''' forms' private controls, fields and handlers.
    ''' </summary>
    Private Const fl As BindingFlags = BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Instance

    ''' <summary>Opens a dialog with open; a timer gives act the dialog captioned caption, answers the folder
    ''' dialog (OK) and messages (No, else the first button) in its way; after 20 s every form is closed.</summary>
    Private Shared Function Dialog(Of T)(ByVal open As Func(Of T), ByVal caption As String, ByVal act As Action(Of Form)) As T
        ' done marks that act has been queued. started anchors the 20-second limit, which both the
        ' timer and the final assertion check.
        Dim done As Boolean = False, started As DateTime = Now
        ' A Windows Forms timer ticks on the UI thread, so it keeps firing while open() sits in
        ' the modal loop; it polls every 300 ms.
        Dim tmr As New Timer With {.Interval = 300}
        AddHandler tmr.Tick, Sub()
                                 ' The target is matched by exact caption among visible forms.
                                 ' Until it appears, a tick only answers the other forms.
                                 Dim frm As Form = Application.OpenForms.Cast(Of Form).FirstOrDefault(Function(f) f.Visible AndAlso f.Text = caption)
                                 ' ToList takes a snapshot, because clicking a button may close a
                                 ' form while the loop is still walking the collection.
                                 For Each m As Form In Application.OpenForms.Cast(Of Form).Where(Function(f) f.Visible AndAlso f IsNot frm).ToList()
                                     ' Buttons are gathered from the form's direct controls and
                                     ' from one level of their children, so a button in a panel is
                                     ' found but one nested deeper is not.
                                     Dim bs = m.Controls.Cast(Of Control).SelectMany(Function(c) c.Controls.Cast(Of Control).Concat({c})).OfType(Of Button)()
                                     ' OK, No or 否 is preferred, then the first button found. A
                                     ' form with no button at all is closed instead.
                                     Dim b As Button = If(bs.FirstOrDefault(Function(x) x.Text = "OK" OrElse x.Text = "No" OrElse x.Text = "否"), bs.FirstOrDefault())
                                     If b IsNot Nothing Then b.PerformClick() Else m.Close()
                                 Next
                                 ' Past 20 s every open form is closed, so the modal call returns
                                 ' and the test fails on the assertion instead of hanging.
                                 If (Now - started).TotalSeconds > 20 Then
                                     For Each f As Form In Application.OpenForms.Cast(Of Form).ToList() : f.Close() : Next
                                 ElseIf frm IsNot Nothing AndAlso Not done Then
                                     ' Set before queuing, so later ticks never run act a second
                                     ' time.
                                     done = True
                                     ' BeginInvoke runs act after this tick returns, so message
                                     ' boxes that act raises are still answered by the following
                                     ' ticks.
                                     frm.BeginInvoke(Sub() act(frm))
                                 End If
                             End Sub
        ' The timer must start before open(), because open() does not return until the dialog
        ' closes.
        tmr.Start()
        Dim r As T = open()
        ' Disposing stops the timer, so it cannot click forms belonging to later tests.
        tmr.Dispose()
        ' Fails both when the caption never appeared and when the timeout closed the forms.
        Assert.True(done AndAlso (Now - started).TotalSeconds < 20)
        Return r
    End Function

    ''' <summary>The control or field name of f (a WithEvents control is a property).</summary>
    Private Shared Function Ctl(ByVal f As Form, ByVal name As String) As Object
        ' A WithEvents control is compiled as a property; a plain field falls through to GetField.
        ' A name that is neither makes GetField return Nothing, and the call then throws.
        Dim p As PropertyInfo = f.GetType().GetProperty(name, fl)
        Return If(p IsNot Nothing, p.GetValue(f), f.GetType().GetField(name, fl).GetValue(f))
    End Function

    ''' <summary>A Word template naming {WB6.Sex} (standard 性别, a drop-down the user fills in the dialog)
    ''' makes a document in the chosen folder with the value put in; a list table's row is repeated per value. A template that is no .docx is refused (-1).</summary>
    <Fact>
    Public Sub WordDocumentIsMadeWithTheValueFilledIn()
        ' Every test begins this way; the assertion stops the test at once if the sign-in fails.
        Assert.True(ModUIPubDef.LoginBase(True, DBSettings.Server, DBSettings.Port, "ESApp", "admin", "admin123"))
        Dim dir As String = IO.Path.Combine(IO.Path.GetTempPath(), "wb6word")
        ' The folder is emptied so that Single below sees only this run's document.
        If IO.Directory.Exists(dir) Then IO.Directory.Delete(dir, True)
        IO.Directory.CreateDirectory(dir)
        Dim doc As String = IO.Path.Combine(IO.Path.GetTempPath(), "wb6.docx")
        Using d As WordprocessingDocument = WordprocessingDocument.Create(doc, DocumentFormat.OpenXml.WordprocessingDocumentType.Document)
            ' The placeholder is split across two runs, "{WB6." and "Sex}", so the later body-text
            ' check shows that filling joins text across runs.
            d.AddMainDocumentPart().Document = New W.Document(New W.Body(New W.Paragraph(New W.Run(New W.Text("员工性别 {WB6.")), New W.Run(New W.Text("Sex}")))))
        End Using
        Dim repo As New ESTmpWordRepo, tr As New ESDBTableWordRepo, fr As New ESDBFieldWordRepo
        repo.Connect(g_newConnState) : tr.Connect(g_newConnState) : fr.Connect(g_newConnState)
        ' Removes templates left under this name by earlier runs.
        For Each old As ESTmpWord In repo.GetAll().FindAll(Function(x) x.RtName = "WB6性别") : repo.Delete(old.RtId) : Next
        Dim t As New ESTmpWord With {.RtName = "WB6性别", .WordNo = "WB6", .ClassId = 1}
        ' AndAlso short-circuits: a failed Save skips storing the file, and a failed store skips
        ' placing the field WB6.Sex.
        Assert.True(repo.Save(t) AndAlso repo.SaveFile(t.RtId, doc, 0) AndAlso tr.PlaceFields(t.RtId, {"WB6.Sex"}))
        ' The table is keyed by the part of the placeholder before the dot and the field by the
        ' part after it.
        Dim tab As ESDBTableWord = tr.GetAll(New CESType_FilterTable With {.rtId = t.RtId}).Item("WB6")
        Dim sex As ESDBFieldWord = tab.Fields.Item("Sex")
        ' The field is made a drop-down on standard 2 before the dialog opens, so the dialog
        ' builds its grid from these settings.
        sex.StdId = 2 : sex.StdType = CESEnum_StdType.Dropdown : sex.StdName = "性别"
        Assert.True(fr.Save(sex))
        ' Makes the chosen folder the dialog's default output path for created Word files.
        Ocx11.SettingXmlHelper.SetDftPath(CESEnum_pathType.CreateWordPath, dir)
        Assert.Equal(DialogResult.OK, Dialog(Function() New frmDgn_CreateWord().ShowAndReturn(t.RtId), "生成word文件",
                                             Sub(f)
                                                 ' Row 0 is the only placed field, and column 3 holds
                                                 ' its value.
                                                 Dim g As Ocx11.MyGrid = CType(Ctl(f, "grd"), Ocx11.MyGrid)
                                                 g.Text(0, 3) = "女"
                                                 CType(Ctl(f, "btnOK"), Button).PerformClick()
                                             End Sub))
        Dim made As String = IO.Directory.GetFiles(dir, "*.docx").Single()
        ' The name begins with the template name and the value, each followed by an underscore;
        ' only this prefix is checked.
        Assert.StartsWith("WB6性别_女_", IO.Path.GetFileName(made))
        Using d As WordprocessingDocument = WordprocessingDocument.Open(made, False)
            Assert.Equal("员工性别 女", d.MainDocumentPart.Document.Body.InnerText)
        End Using
        ' a list table (style 2) repeats its row for each value
        Using d As WordprocessingDocument = WordprocessingDocument.Create(doc, DocumentFormat.OpenXml.WordprocessingDocumentType.Document)
            d.AddMainDocumentPart().Document = New W.Document(New W.Body(New W.Table(New W.TableRow(New W.TableCell(New W.Paragraph(New W.Run(New W.Text("{L.A}"))))))))
        End Using
        ' Key "L|2" names table L with style 2 after the pipe. Its field A maps to two WordData
        ' values, x and y.
        Dim vals As New ArrayList From {New WordData With {.Val = "x"}, New WordData With {.Val = "y"}}
        Assert.Equal(0, XmlWord.FillDataToWord(New ESTmpWord With {.TmpFile = doc}, New Hashtable From {{"L|2", New Hashtable From {{"A", vals}}}}, IO.Path.Combine(dir, "l.docx"), g_newConnState, True))
        Using d As WordprocessingDocument = WordprocessingDocument.Open(IO.Path.Combine(dir, "l.docx"), False)
            ' Equal compares sequences, so there must be exactly two rows, x then y, in that
            ' order.
            Assert.Equal({"x", "y"}, d.MainDocumentPart.Document.Body.Descendants(Of W.TableRow).Select(Function(r) r.InnerText))
        End Using
        ' Plain text is not a valid package, so filling must return -1 rather than throw.
        IO.File.WriteAllText(doc, "not a document")
        Assert.Equal(-1, XmlWord.FillDataToWord(New ESTmpWord With {.TmpFile = doc}, New Hashtable, IO.Path.Combine(dir, "x.docx"), g_newConnState, True))
        ' The table row is deleted before its template.
        Assert.True(tr.Delete(tab.Id) AndAlso repo.Delete(t.RtId))
        ModUIPubDef.LogOut(0, True)
    End Sub

    ''' <summary>A reminder on 员工登记's BirthDate, with the condition Staff.Salary &gt; 100, is saved with its daily
    ''' task; the condition is kept with the fields' ids. Without a name it is refused and the dialog stays.</summary>
    <Fact>
    Public Sub TemplateReminderIsSavedWithItsTask()
        Assert.True(ModUIPubDef.LoginBase(True, DBSettings.Server, DBSettings.Port, "ESApp", "admin", "admin123"))
        Dim dba As IDBAccessor = DBHelper.CreateDba(g_newConnState, "")
        ' The task table is in the ESSystem schema, and the reminder table in the connection's
        ' default one.
        dba.ExecSql("delete from ESSystem.ES_AutoTask where TaskName='WB6生日'")
        dba.ExecSql("delete from ES_TmpRmd where RmdName='WB6生日'")
        Dim refused As Boolean
        Assert.Equal(DialogResult.OK, Dialog(Function() New frmRun_TmpRmd().ShowAndReturn(0), "智能提醒",
                                             Sub(f)
                                                 ' cmdOk is kept as Object, so PerformClick here is a
                                                 ' late-bound call.
                                                 Dim ok As Object = Ctl(f, "cmdOk")
                                                 ok.PerformClick()
                                                 ' Read right after the first click with an empty
                                                 ' name; true means the dialog stayed open.
                                                 refused = f.Visible
                                                 ' These private methods are invoked with template id
                                                 ' "1" before the text boxes are set, and the same id
                                                 ' goes into m_oTmpRmd.RtId.
                                                 f.GetType().GetMethod("GetRtts", fl).Invoke(f, {"1"})
                                                 f.GetType().GetMethod("InitCboFld", fl).Invoke(f, Nothing)
                                                 CType(Ctl(f, "m_oTmpRmd"), cTmpRmd).RtId = "1"
                                                 CType(Ctl(f, "txtTmp"), Control).Text = "员工登记"
                                                 CType(Ctl(f, "txtName"), Control).Text = "WB6生日"
                                                 ' Typed with names, but stored with ids: if Staff
                                                 ' had id 5 and Salary id 7, Expr would be "T5.F7 >
                                                 ' 100".
                                                 CType(Ctl(f, "txtCond"), Control).Text = "Staff.Salary > 100"
                                                 ok.PerformClick()
                                             End Sub))
        Assert.True(refused)
        ' The new reminder's id is read by raw SQL, since the dialog returns only OK.
        Dim id As Object = DBHelper.CreateDba(g_newConnState, "").ExecQuery("select RmdId from ES_TmpRmd where RmdName='WB6生日'").fields(0)
        Dim repo As New cTmpRmdRepo, tasks As New ESAutoTaskRepo
        repo.Connect(g_newConnState) : tasks.Connect(g_newConnState)
        Dim r As cTmpRmd = repo.GetOne(CInt(id))
        Dim rtt As ESRtTable = SimpleQry.GetRtts("1").Item("Staff")
        ' BirthDate is expected even though act set only the template, name and condition.
        Assert.Equal(rtt.Fields.Item("BirthDate").Id, r.RtfId)
        Assert.Equal("T" & rtt.Id & ".F" & rtt.Fields.Item("Salary").Id & " > 100", r.Expr)
        Dim task As ESAutoTask = tasks.GetOne(r.TaskId)
        Assert.Equal(CESEnum_AutoTaskType.ETT_TmpRmd, task.TaskType)
        Assert.Equal(CESEnum_TimeUnit.ETU_Day, task.Schedule.Cycle)
        ' Removes the task first, then the reminder, by name.
        dba.ExecSql("delete from ESSystem.ES_AutoTask where TaskName='WB6生日'")
        dba.ExecSql("delete from ES_TmpRmd where RmdName='WB6生日'")
        ModUIPubDef.LogOut(0, True)
    End Sub

    ''' <summary>A reminder under another reminder's name is refused and leaves no task of that name (its task was
    ''' saved before the name was checked, and stayed).</summary>
    <Fact>
    Public Sub TemplateReminderUnderATakenNameLeavesNoTask()
        Assert.True(ModUIPubDef.LoginBase(True, DBSettings.Server, DBSettings.Port, "ESApp", "admin", "admin123"))
        Dim dba As IDBAccessor = DBHelper.CreateDba(g_newConnState, "")
        Dim clean As Action = Sub()
                                  dba.ExecSql("delete from ESSystem.ES_AutoTask where TaskName='WB6重名'")
                                  dba.ExecSql("delete from ES_TmpRmd where RmdName='WB6重名'")
                              End Sub
        clean()
        Dim repo As New cTmpRmdRepo
        repo.Connect(g_newConnState)
        ' Seeds a reminder under the name the dialog will then try; the error description becomes
        ' the failure message.
        Assert.True(repo.Save(New cTmpRmd With {.RmdName = "WB6重名", .RtId = "1"}), repo.ErrDescription)
        Dim refused As Boolean
        Assert.NotEqual(DialogResult.OK, Dialog(Function() New frmRun_TmpRmd().ShowAndReturn(0), "智能提醒",
                                                Sub(f)
                                                    f.GetType().GetMethod("GetRtts", fl).Invoke(f, {"1"})
                                                    f.GetType().GetMethod("InitCboFld", fl).Invoke(f, Nothing)
                                                    CType(Ctl(f, "m_oTmpRmd"), cTmpRmd).RtId = "1"
                                                    CType(Ctl(f, "txtTmp"), Control).Text = "员工登记"
                                                    CType(Ctl(f, "txtName"), Control).Text = "WB6重名"
                                                    Ctl(f, "cmdOk").PerformClick()
                                                    ' Still visible after the click means the save was
                                                    ' refused; Close then makes the dialog return
                                                    ' something other than OK.
                                                    refused = f.Visible
                                                    f.Close()
                                                End Sub))
        ' Counted before clean() runs, since clean() deletes the very rows being checked.
        Dim tasks As Integer = CInt(dba.ExecQuery("select count(*) from ESSystem.ES_AutoTask where TaskName='WB6重名'").fields(0))
        ' Cleanup and logout run before the assertions, so a failing assertion leaves neither rows
        ' nor an open session behind.
        clean()
        ModUIPubDef.LogOut(0, True)
        Assert.True(refused)
        Assert.Equal(0, tasks)
    End Sub
End Class
