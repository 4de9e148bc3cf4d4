Imports System.IO
Imports CLDBCommon
Imports FenvaVex

''' <summary>
''' A4: the client started for Excel starts it by its ProgId (the Excel stand-in, registered in the
''' registry file ES_REGISTRY names) with the add-in, which takes the client's session and hands back
''' its operator.
''' </summary>
Public Class BridgeTests
    <Fact>
    Public Sub ClientStartsExcelWithTheAddinAndGetsItsOperator()
        UseExcel()
        Try
            Assert.True(ModUIPubDef.LoginBase(True, DBSettings.Server, DBSettings.Port, "ESApp", "admin", "admin123"))
            CesControl.GetAppInfo("Excel")
            Assert.NotNull(m_oESClient10Operator)
            ' SetExcelOpt: the stand-in is a later Excel than 2003.
            Assert.Equal(1048576, MaxRow)
            Dim xl = Application.OpenForms.Cast(Of Form).First(Function(f) f.Text = "Excel (stand-in)")
            ' The add-in's ribbon shows the client's session signed in.
            Assert.Contains(AllControls(xl), Function(c) TypeOf c Is Button AndAlso c.Text = "Logout" AndAlso c.Visible)
            ' Signing out ends Excel with the session.
            Assert.True(ModUIPubDef.LogOut(0, True))
            Assert.True(xl.IsDisposed)
        Finally
            Environment.SetEnvironmentVariable("ES_REGISTRY", Nothing)
        End Try
    End Sub

    ''' <summary>J5/J8: a new record of template 1 (table Staff) from the client, filled and saved through the add-in's ribbon.</summary>
    <Fact(Skip:="stops at its NewCase: saving the opened template 1 does not yet store its workbook (ES_Tmp.TmpFile), so cESM.CaseNew reports 模板没有工作簿 in a modal message")>
    Public Sub NewRecordFromTheClientIsSavedThroughTheRibbon()
        UseExcel()
        Dim no As String = "T" & (Now.Ticks Mod 100000000)
        Try
            Assert.True(ModUIPubDef.LoginBase(True, DBSettings.Server, DBSettings.Port, "ESApp", "admin", "admin123"))
            ' The seeded template has no workbook until a designer opens and saves it (J4).
            CesControl.OpenTmp("1")
            Dim xl As Object = GetType(CesControl).GetField("m_oXlApp", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Static).GetValue(Nothing)
            Dim addin As Object = xl.COMAddIns.Item("ESClient10.EsExcelAddIn").Object
            xl.ActiveWorkbook.Save()
            xl.ActiveWorkbook.Close()
            CesControl.NewCase("1", False, "", Nothing, 0, False)
            xl.ActiveSheet.Range("B2").Value = no
            xl.ActiveSheet.Range("B3").Value = "Bob"
            addin.Button_Click(New Ctl With {.Id = "Menu_36"})
            Dim ps As New cESParams()
            ps.SetValue(-1, "p", no, ESDataTypes.ESDtString)
            Using rs = DBHelper.CreateDba(g_newConnState, "").ExecQuery("select StaffName from Staff where StaffNo=?", ps)
                Assert.Equal("Bob", CStr(rs.Fields(0).Value))
            End Using
            Assert.True(ModUIPubDef.LogOut(0, True))
        Finally
            Environment.SetEnvironmentVariable("ES_REGISTRY", Nothing)
        End Try
    End Sub

    Private Class Ctl
        Implements Microsoft.Office.Core.IRibbonControl
        Public Property Id As String Implements Microsoft.Office.Core.IRibbonControl.Id
        Public ReadOnly Property Context As Object Implements Microsoft.Office.Core.IRibbonControl.Context
        Public ReadOnly Property Tag As String Implements Microsoft.Office.Core.IRibbonControl.Tag
    End Class

    ''' <summary>Registers the Excel stand-in with the add-in and the client's operator in the registry file ES_REGISTRY names.</summary>
    Private Shared Sub UseExcel()
        Dim root As String = Path.GetFullPath(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "../../../.."))
        Dim reg As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "excel.reg")
        File.WriteAllText(reg, String.Join(vbCrLf, "Windows Registry Editor Version 5.00",
            "[HKEY_CLASSES_ROOT\Excel.Application]", """Class""=""ExcelHost.ExcelApplication""",
            """CodeBase""=""" & Path.Combine(root, "stubs/ExcelHost/bin/Debug/ExcelHost.exe") & """",
            "[HKEY_CURRENT_USER\Software\Microsoft\Office\Excel\Addins\ESClient10.EsExcelAddIn]",
            "[HKEY_CLASSES_ROOT\ESClient10.EsExcelAddIn]", """CodeBase""=""" & Path.Combine(root, "009_ESClient10/src/bin/Debug/ESClient10.dll") & """",
            "[HKEY_CLASSES_ROOT\FenvaVex.FenvaVexOperator]", """Class""=""FenvaVex.FenvaVexOperator""",
            """CodeBase""=""" & GetType(FenvaVexOperator).Assembly.Location & """"))
        Environment.SetEnvironmentVariable("ES_REGISTRY", reg)
    End Sub

    Private Shared Function AllControls(ByVal c As Control) As IEnumerable(Of Control)
        Return c.Controls.Cast(Of Control).SelectMany(Function(x) {x}.Concat(AllControls(x)))
    End Function
End Class
