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

    Private Shared Function AllControls(ByVal c As Control) As IEnumerable(Of Control)
        Return c.Controls.Cast(Of Control).SelectMany(Function(x) {x}.Concat(AllControls(x)))
    End Function
End Class
