Imports System.IO
Imports CLDBCommon
Imports FenvaVex

''' <summary>
''' The file store's tab (Uo_NFS), a licensed feature: the seed has no banner of builtInId 5 and the store off
''' (ES_Home.NFSEnable, offered only above licence level 0), so each test makes one (9045) and turns the store on,
''' with two folders in the store (ES_NFS_ROOT), T45A (/t45/a with a1.txt and the folder sub) and
''' T45B (/t45/b with b1.txt), which the administrator may use and PS Test may not; all is removed after.
''' </summary>
Public Class NfsTabTests
    Implements IDisposable

    Private ReadOnly m_sRoot As String = Path.Combine(Path.GetTempPath(), "t_nfs45")
    Private Shared ReadOnly m_aClean() As String = {"delete from ES_Banner where BannerId=9045", "update ES_Home set NFSEnable=0", "delete from ES_NFSFolderAcl where FolderId in (9451,9452)",
                                                     "delete from ES_NFSFolder where FolderId in (9451,9452)"}

    Public Sub New()
        Environment.SetEnvironmentVariable("ES_NFS_ROOT", m_sRoot)
        Directory.CreateDirectory(Path.Combine(m_sRoot, "t45/a/sub"))
        Directory.CreateDirectory(Path.Combine(m_sRoot, "t45/b"))
        File.WriteAllText(Path.Combine(m_sRoot, "t45/a/a1.txt"), "alpha")
        File.WriteAllText(Path.Combine(m_sRoot, "t45/b/b1.txt"), "beta")
        Exec(m_aClean)
        Exec({"insert into ES_Banner (BannerId,BannerName,BuiltIn,BuiltInId,OrdNum) values (9045,'网络硬盘',1,5,9)", "update ES_Home set NFSEnable=1",
              "insert into ES_NFSFolder (FolderId,FolderName,Path,IP) values (9451,'T45A','/t45/a','127.0.0.1'),(9452,'T45B','/t45/b','127.0.0.1')",
              "insert into ES_NFSFolderAcl (FolderId,UserId,Rights) values (9451,1,31),(9452,1,31)"})
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Exec(m_aClean)
        Environment.SetEnvironmentVariable("ES_NFS_ROOT", Nothing)
        Directory.Delete(m_sRoot, True)
    End Sub

    Private Shared Sub Exec(ByVal sqls() As String)
        Dim dba = DBHelper.CreateDba(New CESTypeConnState() With {.db = "ESApp"}, "")
        For Each s As String In sqls
            dba.ExecSql(s, New cESParams())
        Next
    End Sub

    ''' <summary>
    ''' Signs user in, opens the main window on the file store's tab and hands its Uo_NFS to act; then closes and
    ''' signs out. A dialog (an error shown) is closed and fails the test.
    ''' </summary>
    Private Shared Sub WithTab(ByVal user As String, ByVal pwd As String, ByVal act As Action(Of Uo_NFS))
        Dim t As Timer = BridgeTests.AnswerDialogs("")
        Assert.True(ModUIPubDef.LoginBase(True, DBSettings.Server, DBSettings.Port, "ESApp", user, pwd))
        Dim frm As New Frm_CAXMain
        Try
            frm.Show()
            Dim tab = CType(frm.Controls.Find("tabMain", True)(0), TabControl)
            tab.SelectedTab = tab.TabPages("9045")
            act(Assert.IsType(Of Uo_NFS)(tab.SelectedTab.Controls(0)))
        Finally
            t.Dispose()
            frm.Dispose()
            ModUIPubDef.LogOut(0, True)
        End Try
        Assert.Empty(BridgeTests.m_lSeen)
    End Sub

    ''' <summary>The tab stands only while the file store is on (使用网盘功能, ES_Home.NFSEnable), as the BI tab waits for UseBI.</summary>
    <Fact>
    Public Sub TabShowsOnlyWithTheFileStoreOn()
        For Each enabled As Integer In {0, 1}
            Exec({"update ES_Home set NFSEnable=" & enabled})
            Assert.True(ModUIPubDef.LoginBase(True, DBSettings.Server, DBSettings.Port, "ESApp", "admin", "admin123"))
            Using frm As New Frm_CAXMain
                frm.Show()
                Assert.Equal(enabled = 1, CType(frm.Controls.Find("tabMain", True)(0), TabControl).TabPages.ContainsKey("9045"))
            End Using
            ModUIPubDef.LogOut(0, True)
        Next
    End Sub

    ''' <summary>The tab lists both folders (with T45A's sub-folder) and a folder's files to the administrator; none of them to PS Test, who has no rights on them.</summary>
    <Fact>
    Public Sub TabListsTheFoldersTheUserMayUseWithTheirFiles()
        WithTab("admin", "admin123", Sub(uo)
                                         Assert.NotNull(uo.tv.GetNode("T45A\sub"))
                                         uo.tv.SelectedNode = uo.tv.GetNode("T45B")
                                         Assert.Equal(1, uo.grd.RowCount)
                                         Assert.Equal("b1.txt", uo.grd.Text(0, 1))
                                     End Sub)
        WithTab("pstest", "ps123", Sub(uo)
                                       Assert.Null(uo.tv.GetNode("T45A"))
                                       Assert.Null(uo.tv.GetNode("T45B"))
                                   End Sub)
    End Sub

    ''' <summary>打开 downloads the file into the work folder and hands that copy to the system's opener (xdg-open; here one on PATH that notes what it was given).</summary>
    <Fact>
    Public Sub FileOpensFromItsCopyInTheWorkFolder()
        Dim bin As String = Directory.CreateDirectory(Path.Combine(m_sRoot, "bin")).FullName, opened As String = Path.Combine(bin, "opened")
        Dim copy As String = Path.Combine(g_oDmsetting.GetWorkDir(), "a1.txt"), oldPath As String = Environment.GetEnvironmentVariable("PATH")
        File.Delete(copy)
        File.WriteAllText(Path.Combine(bin, "xdg-open"), "#!/bin/sh" & vbLf & "echo ""$1"" > """ & opened & """" & vbLf)
        Process.Start("chmod", "+x " & Path.Combine(bin, "xdg-open")).WaitForExit()
        Environment.SetEnvironmentVariable("PATH", bin & ":" & oldPath)
        Try
            WithTab("admin", "admin123", Sub(uo)
                                             uo.tv.SelectedNode = uo.tv.GetNode("T45A")
                                             uo.grd.SelectedRow(uo.grd.FindRow(1, "a1.txt"))
                                             uo.tbOpen.PerformClick()
                                         End Sub)
            Dim sw = Stopwatch.StartNew()
            While Not File.Exists(opened) AndAlso sw.Elapsed.TotalSeconds < 10
                Threading.Thread.Sleep(100)
            End While
            Assert.Equal(copy, File.ReadAllText(opened).Trim())
            Assert.Equal("alpha", File.ReadAllText(copy))
        Finally
            Environment.SetEnvironmentVariable("PATH", oldPath)
        End Try
    End Sub

    ''' <summary>The add-in's NFS_OpenDisk (its macro API, in the Excel the client started) brings the tab forward at the folder of the path.</summary>
    <Fact>
    Public Sub AddinOpensTheTabAtTheFolder()
        BridgeTests.UseExcel()
        Dim t As Timer = BridgeTests.AnswerDialogs("")
        Try
            Assert.True(ModUIPubDef.LoginBase(True, DBSettings.Server, DBSettings.Port, "ESApp", "admin", "admin123"))
            g_fCaxMain = New Frm_CAXMain()
            g_fCaxMain.Show()
            CesControl.GetAppInfo("Excel")
            Dim xl As Object = GetType(CesControl).GetField("m_oXlApp", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Static).GetValue(Nothing)
            xl.COMAddIns.Item("ESClient10.EsExcelAddIn").Object.NFS_OpenDisk("", "", "T45A\sub")
            Dim tab = CType(g_fCaxMain.Controls.Find("tabMain", True)(0), TabControl)
            Assert.Equal("9045", tab.SelectedTab.Name)
            Dim uo = Assert.IsType(Of Uo_NFS)(tab.SelectedTab.Controls(0))
            Assert.Equal("T45A\sub", uo.tv.SelectedNode.Name)
            Assert.True(ModUIPubDef.LogOut(0, True))
        Finally
            t.Dispose()
            g_fCaxMain.Dispose()
            g_fCaxMain = Nothing
            Environment.SetEnvironmentVariable("ES_REGISTRY", Nothing)
            For Each f In Application.OpenForms.Cast(Of Form).Where(Function(o) o.Text = "Excel (stand-in)").ToList() : f.Close() : Next
        End Try
        Assert.False(BridgeTests.m_bStuck)
    End Sub
End Class
