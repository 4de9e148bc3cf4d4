' Drives the client's dialogs and document control against the ESApp database: a test starts an
' action that shows a modal dialog, and WithSteps feeds that dialog from a UI-thread timer while
' the modal loop runs. Open finds the visible form of a type and Find searches the control tree
' depth first. Click queues a PerformClick through BeginInvoke, so a step returns before the
' click's handler runs. After the action each test checks the database, the outbox file, the
' opener's note or Store.xml, and several tests put the changed data back before signing out.
Imports CLDBCommon
Imports FenvaVex

''' <summary>
''' Personal settings saved and read back, the forgot-password code, the documents tab's
''' batch rename; signed in as the seeded administrator (the reset as the seeded user pstest).
''' </summary>
Public Class PersonalDocTests
    ''' <summary>
    ''' Runs act while a UI-thread timer tries each step on every tick until it returns True; after 20 s
    ''' it closes every form and the test fails.
    ''' </summary>
    Private Shared Sub WithSteps(ByVal act As Action, ByVal ParamArray steps() As Func(Of Boolean))
        ' i is the index of the next step: steps run strictly in order, a step that returns False
        ' is tried again on the next tick, and sw caps the whole run.
        Dim i As Integer = 0, sw = Diagnostics.Stopwatch.StartNew()
        Dim tmr As New Timer With {.Interval = 200}
        ' Tick fires on the UI thread inside the modal loop that act starts, so a step can read
        ' and set the dialog's controls directly.
        AddHandler tmr.Tick, Sub()
                                 If sw.Elapsed.TotalSeconds > 20 Then
                                     ' Closing every form ends the modal dialog so act can return;
                                     ' ToArray copies the list first because each Close changes
                                     ' OpenForms.
                                     For Each f As Form In Application.OpenForms.Cast(Of Form).ToArray() : f.Close() : Next
                                 ElseIf i < steps.Length AndAlso steps(i)() Then
                                     ' Only a step that succeeds advances i; once the last one
                                     ' has, later ticks do nothing until act returns.
                                     i += 1
                                 End If
                             End Sub
        tmr.Start()
        ' act blocks here for as long as its dialog is shown, which is why the steps run from the
        ' timer and not after this call.
        act()
        ' Disposing stops the ticks, so no step of this run fires during a later test.
        tmr.Dispose()
        ' With three steps and a dialog closed by the cut-off after two, i stays 2 and this assert
        ' fails.
        Assert.Equal(steps.Length, i)
    End Sub

    ''' <summary>
    ''' Only a visible form counts, so a dialog that is created but not yet shown makes the step
    ''' return False and wait for the next tick.
    ''' </summary>
    Private Shared Function Open(Of T As Form)() As T
        For Each frm As Form In Application.OpenForms
            If TypeOf frm Is T AndAlso frm.Visible Then Return CType(frm, T)
        Next
        Return Nothing
    End Function

    ''' <summary>
    ''' A control is tested before its children and the first match in control order wins; an empty
    ''' name matches any control of type T.
    ''' </summary>
    Private Shared Function Find(Of T As Control)(ByVal parent As Control, Optional ByVal name As String = "") As T
        For Each c As Control In parent.Controls
            If TypeOf c Is T AndAlso (name = "" OrElse c.Name = name) Then Return CType(c, T)
            Dim r As T = Find(Of T)(c, name)
            If r IsNot Nothing Then Return r
        Next
        Return Nothing
    End Function

    ''' <summary>
    ''' PerformClick is looked up on the control's runtime type, as b is typed only as Control;
    ''' BeginInvoke defers the click so the step returns True and i advances before a handler can
    ''' open a message box, which would otherwise re-enter the tick with the same step.
    ''' </summary>
    Private Shared Sub Click(ByVal frm As Form, ByVal button As String)
        Dim b As Control = Find(Of Control)(frm, button)
        frm.BeginInvoke(New Action(Sub() b.GetType().GetMethod("PerformClick").Invoke(b, Nothing)))
    End Sub

    <Fact>
    Public Sub OptionsAreSavedAndReadBack()
        Assert.True(ModUIPubDef.LoginBase(True, DBSettings.Server, DBSettings.Port, "ESApp", "admin", "admin123"))
        ' A value that differs from the current one, so an unchanged setting cannot pass: 25
        ' becomes 26, anything else becomes 25.
        Dim size As Integer = If(g_oUserOpt.PageSize = 25, 26, 25)
        ' Call lets a statement begin with New; ShowAndReturn's result is not needed here.
        WithSteps(Sub() Call New frmSys_Option().ShowAndReturn(),
                  Function()
                      Dim frm = Open(Of frmSys_Option)()
                      If frm Is Nothing Then Return False
                      Find(Of Control)(frm, "txtPageSize").Text = size.ToString
                      Click(frm, "btnOk")
                      Return True
                  End Function)
        Dim repo As New ESUserRepo
        ' The option is read back through a new repository on the sign-in's connection state, so
        ' the check covers what was stored and not only the in-memory options checked after.
        repo.Connect(g_newConnState)
        Assert.Equal(size, repo.GetOption(g_newConnState.loginInfo.userId).PageSize)
        Assert.Equal(size, g_oUserOpt.PageSize)
        ModUIPubDef.LogOut(0, True)
    End Sub

    <Fact>
    Public Sub ResetPasswordChecksTheCodeSent()
        ' GetTempFileName creates an empty file; the test reads the sent messages from it through
        ' the path given in ES_OUTBOX.
        Dim outbox As String = IO.Path.GetTempFileName()
        Environment.SetEnvironmentVariable("ES_OUTBOX", outbox)
        Dim repo As New ESUserRepo
        repo.Connect(New CESTypeConnState With {.db = "ESApp"})
        ' Takes the text after the last "验证码是 " marker and keeps its first six characters, so the
        ' newest code in the file is read.
        Dim code As Func(Of String) = Function() IO.File.ReadAllText(outbox).Split(New String() {"验证码是 "}, StringSplitOptions.None).Last.Substring(0, 6)
        Dim ret As DialogResult
        ' Filled on the first step with the forms open at that moment, so later steps can tell a
        ' newly shown message from them.
        Dim before As New List(Of Form)
        WithSteps(Sub() ret = New frmPub_ResetPwd().ShowAndReturn(repo, "pstest"),
                  Function()
                      Dim frm = Open(Of frmPub_ResetPwd)()
                      If frm Is Nothing Then Return False
                      before.AddRange(Application.OpenForms.Cast(Of Form))
                      ' A code sure to differ from the sent one: 000000, or 111111 when the sent
                      ' code is itself 000000.
                      Find(Of Control)(frm, "tbVerCode").Text = If(code() = "000000", "111111", "000000")
                      Find(Of Control)(frm, "tbNewPwd").Text = "ps456"
                      Find(Of Control)(frm, "tbRepPwd").Text = "ps456"
                      Click(frm, "btnChangePwd")
                      Return True
                  End Function,
                  Function()
                      ' The wrong code's message; the dialog stays.
                      For Each f As Form In Application.OpenForms
                          ' Returns False until a new form appears; closing it hands control back
                          ' to the reset dialog, and Return on the same line ends the step.
                          If Not before.Contains(f) Then f.Close() : Return True
                      Next
                      Return False
                  End Function,
                  Function()
                      ' The right code with two different passwords: their message; the code stays usable.
                      Dim frm = Open(Of frmPub_ResetPwd)()
                      ' tbNewPwd still holds ps456 from the first step, so ps457 in the repeat box
                      ' makes the two passwords differ.
                      Find(Of Control)(frm, "tbVerCode").Text = code()
                      Find(Of Control)(frm, "tbRepPwd").Text = "ps457"
                      Click(frm, "btnChangePwd")
                      Return True
                  End Function,
                  Function()
                      For Each f As Form In Application.OpenForms
                          ' Same wait-and-close as before, this time for the mismatch message.
                          If Not before.Contains(f) Then f.Close() : Return True
                      Next
                      Return False
                  End Function,
                  Function()
                      Dim frm = Open(Of frmPub_ResetPwd)()
                      ' With the right code still in tbVerCode and both boxes at ps456, this click
                      ' succeeds and the dialog returns OK.
                      Find(Of Control)(frm, "tbRepPwd").Text = "ps456"
                      Click(frm, "btnChangePwd")
                      Return True
                  End Function)
        Assert.Equal(DialogResult.OK, ret)
        ' The outbox must hold a tab-separated entry with the channel sms and the number
        ' 13800000005.
        Assert.Contains(vbTab & "sms" & vbTab & "13800000005" & vbTab, IO.File.ReadAllText(outbox))
        ' Changes pstest's password from ps456 back to ps123; its success also proves ps456 was
        ' stored.
        Assert.True(repo.ChgPwd("ps456", "ps123", "pstest", Nothing, False))
    End Sub

    <Fact>
    Public Sub DocumentsAreListedAndRenamed()
        Assert.True(ModUIPubDef.LoginBase(True, DBSettings.Server, DBSettings.Port, "ESApp", "admin", "admin123"))
        ' uo_DMS is used here without a host form; InitAll fills its tree and grid.
        Dim uo As New uo_DMS
        uo.InitAll()
        Dim tv As Ocx11.MyTree = Find(Of Ocx11.MyTree)(uo)
        ' Selecting folder F2 lists its documents; the seed must have exactly one there for the
        ' next assert.
        tv.SelectedNode = tv.GetNode("F2")
        Dim grd As Ocx11.MyGrid = Find(Of Ocx11.MyGrid)(uo)
        Assert.Equal(1, grd.RowCount)
        ' Column 2 of the main grid holds the document name and column 1 its id, read at the
        ' restore below.
        Dim sName As String = grd.Text(0, 2)
        grd.Checked(0) = True
        ' Toolbar item 2 opens the batch rename dialog for the checked rows; the index follows the
        ' toolbar's item order.
        WithSteps(Sub() Find(Of ToolStrip)(uo).Items(2).PerformClick(),
                  Function()
                      Dim frm = Open(Of frmDm_DmDocReNameBatch)()
                      If frm Is Nothing Then Return False
                      Dim g As Ocx11.MyGrid = Find(Of Ocx11.MyGrid)(frm)
                      ' Column 3 of the dialog's grid takes the new name of the first checked
                      ' document.
                      g.Text(0, 3) = sName & "-2"
                      Click(frm, "btnOk")
                      Return True
                  End Function)
        ' The main grid must show the new name after OK without the folder being selected again.
        Assert.Equal(sName & "-2", grd.Text(0, 2))
        Dim repo As New ESDmDocRepo(g_newConnState)
        Dim doc As ESDmDoc = repo.GetOne(CInt(grd.Text(0, 1)), False)
        ' Renames the document back to its old name with its user file name kept; the True
        ' confirms the restore.
        Assert.True(repo.Rename(doc, sName, doc.FileNameUser))
        ModUIPubDef.LogOut(0, True)
    End Sub
    ''' <summary>
    ''' 更改类型 with the type box left empty (AutoCAD, doc 3's type, is not offered at licence level 0)
    ''' keeps the type; a document whose type is out of the list (-1) still lists.
    ''' </summary>
    <Fact>
    Public Sub ChangeTypeLeftEmptyKeepsTheType()
        Assert.True(ModUIPubDef.LoginBase(True, DBSettings.Server, DBSettings.Port, "ESApp", "admin", "admin123"))
        ' Unlike the rename test, the control sits on a shown form and is filled after the form is
        ' shown.
        Dim uo As New uo_DMS With {.Dock = DockStyle.Fill}
        Dim host As New Form
        host.Controls.Add(uo)
        host.Show()
        uo.InitAll()
        Dim tv As Ocx11.MyTree = Find(Of Ocx11.MyTree)(uo)
        tv.SelectedNode = tv.GetNode("F2")
        Dim data As uo_DmsData = Find(Of uo_DmsData)(uo)
        ' Row 0 of F2 is the document read back below as id 3.
        data.grd.SelectedRow(0)
        ' Toolbar item 1 opens the change-type dialog, and OK is pressed with no type chosen.
        WithSteps(Sub() Find(Of ToolStrip)(uo).Items(1).PerformClick(),
                  Function()
                      Dim frm = Open(Of frmDm_DmDocChgType)()
                      If frm Is Nothing Then Return False
                      Click(frm, "btnOk")
                      Return True
                  End Function)
        Dim repo As New ESDmDocRepo(g_newConnState)
        Dim doc As ESDmDoc = repo.GetOne(3, False)
        Assert.Equal(1, doc.CaxDocType)
        ' Sets the out-of-list type -1 straight through the repository; selecting F1 and then F2
        ' again reloads the grid, whose type cell must then be empty.
        Assert.True(repo.ChgType(doc, -1))
        tv.SelectedNode = tv.GetNode("F1")
        tv.SelectedNode = tv.GetNode("F2")
        Assert.Equal("", data.grd.Text(0, data.ColOf("CaxDocType")))
        ' Puts document 3 back to type 1.
        Assert.True(repo.ChgType(doc, 1))
        host.Close()
        ModUIPubDef.LogOut(0, True)
    End Sub

    ''' <summary>设置列: two columns unticked, then ticked again, each kept past OK; the user's own settings are dropped after.</summary>
    <Fact>
    Public Sub SetColumnsKeepsTheTicks()
        Assert.True(ModUIPubDef.LoginBase(True, DBSettings.Server, DBSettings.Port, "ESApp", "admin", "admin123"))
        Dim uo As New uo_DMS
        uo.InitAll()
        ' One digit per column in the user's saved settings, in list order, read from the database
        ' rather than from the dialog; with six columns the third and fifth hidden give "110101".
        Dim shown As Func(Of String) = Function()
                                           Dim s As New ESDm.DmColSettings(g_newConnState)
                                           Assert.True(s.GetAll(g_newConnState.loginInfo.userId))
                                           Return String.Concat(s.List.Select(Function(c) c.ShowCol))
                                       End Function
        Try
            ' The first pass unticks grid rows 2 and 4, the second ticks them again; each pass is
            ' saved by OK.
            For Each v As Boolean In {False, True}
                WithSteps(Sub() Find(Of ToolStrip)(uo).Items(0).PerformClick(),
                          Function()
                              Dim frm = Open(Of frmDm_SetCol)()
                              If frm Is Nothing Then Return False
                              Dim g As Ocx11.MyGrid = Find(Of Ocx11.MyGrid)(frm)
                              ' Rows 2 and 4 count from zero, so they are the third and fifth
                              ' columns, the 0s in "110101".
                              g.Checked(2) = v
                              g.Checked(4) = v
                              Click(frm, "cmdOk")
                              Return True
                          End Function)
                Assert.Equal(If(v, "111111", "110101"), shown())
            Next
        Finally
            ' Runs even after a failed assert, so no changed ticks are left for a later run.
            Call New ESDm.DmColSettings(g_newConnState).Save(g_newConnState.loginInfo.userId)
            ModUIPubDef.LogOut(0, True)
        End Try
    End Sub
    ''' <summary>工作目录 → 打开 hands the work folder to the system's opener, as Uo_NFS opens a file (xdg-open; here one on PATH that notes what it was given).</summary>
    <Fact>
    Public Sub WorkFolderOpensWithTheSystemOpener()
        ' bin holds a shell script named xdg-open that writes its first argument into opened; once
        ' bin is first on PATH, it is the opener found.
        Dim bin As String = IO.Directory.CreateDirectory(IO.Path.Combine(IO.Path.GetTempPath(), "t_wd49")).FullName, opened As String = IO.Path.Combine(bin, "opened")
        Dim oldPath As String = Environment.GetEnvironmentVariable("PATH")
        ' Removes an opened file left by an earlier run, so the wait below cannot pass on an old
        ' note.
        IO.File.Delete(opened)
        IO.File.WriteAllText(IO.Path.Combine(bin, "xdg-open"), "#!/bin/sh" & vbLf & "echo ""$1"" > """ & opened & """" & vbLf)
        ' The script must be executable before the click; WaitForExit makes sure chmod has
        ' finished.
        Process.Start("chmod", "+x " & IO.Path.Combine(bin, "xdg-open")).WaitForExit()
        Environment.SetEnvironmentVariable("PATH", bin & ":" & oldPath)
        Assert.True(ModUIPubDef.LoginBase(True, DBSettings.Server, DBSettings.Port, "ESApp", "admin", "admin123"))
        Dim uo As New uo_DMS
        uo.InitAll()
        Try
            WithSteps(Sub() uo.tbWorkDir.PerformClick(),
                      Function()
                          Dim frm = Open(Of frmDm_SetWorkDir)()
                          If frm Is Nothing Then Return False
                          ' The 打开 button is found by its text among the form's direct child
                          ' buttons; closing the form in the same step lets the action return.
                          frm.Controls.OfType(Of Button)().First(Function(b) b.Text = "打开").PerformClick()
                          frm.Close()
                          Return True
                      End Function)
            Dim sw = Stopwatch.StartNew()
            ' The opener runs as a separate process, so the note is polled for at most 10 s.
            While (Not IO.File.Exists(opened) OrElse New IO.FileInfo(opened).Length = 0) AndAlso sw.Elapsed.TotalSeconds < 10 ' the shell makes the file before it writes
                Threading.Thread.Sleep(100)
            End While
            ' Trim drops the newline that echo appends.
            Assert.Equal(g_oDmsetting.GetWorkDir(), IO.File.ReadAllText(opened).Trim())
        Finally
            Environment.SetEnvironmentVariable("PATH", oldPath)
            IO.Directory.Delete(bin, True)
            ModUIPubDef.LogOut(0, True)
        End Try
    End Sub

    ''' <summary>
    ''' 切换应用 → 应用列表 signs in to the store and lists what was bought (the stand-in: nothing); the
    ''' token kept enciphered in Store.xml opens the list again without the sign-in.
    ''' </summary>
    <Fact>
    Public Sub StoreBuyListIsEmptyAndKeepsTheToken()
        ' Port 0 lets the system pick a free port; the listener is stopped at once so the HTTP
        ' listener can take that port.
        Dim free As New Net.Sockets.TcpListener(Net.IPAddress.Loopback, 0)
        free.Start()
        Dim port As Integer = CType(free.LocalEndpoint, Net.IPEndPoint).Port
        free.Stop()
        Dim store As Net.HttpListener = StoreStandIn.Store.Start("http://127.0.0.1:" & port & "/")
        ' The dialog reads BaseDirectory & "Store.xml" (the test host's BaseDirectory has no closing slash).
        Dim xml As String = AppDomain.CurrentDomain.BaseDirectory & "Store.xml"
        ' given is the file as shipped, kept so the finally block can restore it.
        Dim given As String = IO.File.ReadAllText(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Store.xml"))
        IO.File.WriteAllText(xml, Text.RegularExpressions.Regex.Replace(given, ":\d+/", ":" & port & "/"))
        Assert.True(ModUIPubDef.LoginBase(True, DBSettings.Server, DBSettings.Port, "ESApp", "admin", "admin123"))
        Dim main As New Frm_CAXMain
        main.Show()
        Dim menu = CType(CType(main.Controls.Find("mnuMain", True)(0), MenuStrip).Items("ChangeApp"), ToolStripMenuItem)
        Dim rows As New List(Of Integer)
        ' Succeeds only when the buy list is open and no sign-in dialog is; it records the grid's
        ' row count and closes the list.
        Dim list As Func(Of Boolean) = Function()
                                           Dim frm = Open(Of frmPub_StoreBuyList)()
                                           If frm Is Nothing OrElse Open(Of frmPub_StoreLogin)() IsNot Nothing Then Return False
                                           rows.Add(Find(Of Ocx11.MyGrid)(frm).RowCount)
                                           frm.Close()
                                           Return True
                                       End Function
        Try
            WithSteps(Sub() menu.DropDownItems("StoreBuyList").PerformClick(),
                      Function()
                          Dim frm = Open(Of frmPub_StoreLogin)()
                          If frm Is Nothing Then Return False
                          Find(Of Control)(frm, "txtUserName").Text = "buyer"
                          Find(Of Control)(frm, "txtPwd").Text = "pw"
                          Click(frm, "cmdOk")
                          Return True
                      End Function, list)
            ' After the sign-in, Store.xml must hold a token attribute of 64 hexadecimal digits.
            Assert.Matches("token name=""[0-9A-F]{64}""", IO.File.ReadAllText(xml))
            ' Only the list step this time: a sign-in dialog would keep list returning False until
            ' the 20 s cut-off fails the test.
            WithSteps(Sub() menu.DropDownItems("StoreBuyList").PerformClick(), list)
            Assert.Equal({0, 0}, rows)
        Finally
            IO.File.WriteAllText(xml, given)
            store.Stop()
            main.Dispose()
            ModUIPubDef.LogOut(0, True)
        End Try
    End Sub
End Class
