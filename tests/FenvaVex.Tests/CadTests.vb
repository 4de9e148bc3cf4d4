Imports System.IO
Imports FenvaVex

''' <summary>
''' CAD hand-off: the client opens a drawing in the CAD program (the stand-in, registered in the
''' registry file ES_REGISTRY names) and the add-in's case refreshes its tables from it through the
''' client (FenvaVexOperator.GetCAXData).
''' </summary>
Public Class CadTests
    <Fact>
    Public Sub DrawingOpensInTheCadProgramAndTheCaseReadsItsTables()
        Dim dir As String = AppDomain.CurrentDomain.BaseDirectory
        Dim root As String = Path.GetFullPath(Path.Combine(dir, "../../../.."))
        Dim reg As String = Path.Combine(dir, "cad.reg")
        File.WriteAllText(reg, String.Join(vbCrLf, "Windows Registry Editor Version 5.00",
            "[HKEY_LOCAL_MACHINE\SOFTWARE\Autodesk\AutoCAD\R20.0]",
            "[HKEY_CLASSES_ROOT\AutoCAD.Application.20]", """Class""=""CadStandIn.AcadApplication""",
            """CodeBase""=""" & Path.Combine(root, "stubs/CadStandIn/bin/Debug/CadStandIn.dll") & """"))
        Dim dwg As String = Path.Combine(dir, "part.dwg")
        File.WriteAllText(dwg, "")
        Environment.SetEnvironmentVariable("ES_REGISTRY", reg)
        Dim dog As Timer = BridgeTests.AnswerDialogs("")
        Try
            Dim op As New FenvaVexOperator
            ' A case opened without a drawing has nothing to read from.
            Dim ex = Assert.ThrowsAny(Of Exception)(Sub() op.GetCAXData(New CAXCaller, 1, "Structure", "local.db"))
            Assert.Contains("获取 Cax 文档数据失败", ex.Message)

            Dim caller As New CAXCaller
            Dim errMsg As String = ""
            Assert.True(caller.OpenFile(1, dwg, errMsg), errMsg)
            op.GetCAXData(caller, 1, "Structure,MC", "local.db")
            Dim calls As New List(Of String)
            For Each addIn In WinCom.ComClasses.GetActiveObject("AutoCAD.Application.20").AddIns.Values
                calls.AddRange(addIn.Calls)
            Next
            Assert.Contains("OpenFile(" & dwg & ")", calls)
            Assert.Contains("RefreshTable(Structure,MC|local.db)", calls)
        Finally
            dog.Dispose()
            ESCaxController.CaxControllerFactory.DisconnectAll()
            Environment.SetEnvironmentVariable("ES_REGISTRY", Nothing)
        End Try
        Assert.False(BridgeTests.m_bStuck)
    End Sub
End Class
