using System;
using System.IO;
using System.Linq;
using CadStandIn;
using CesCaxEventSrc;
using ESCaxController;
using Xunit;

// The factory keeps its controllers in static state, so these tests run one after another in one class.
public class CaxControllerFactoryTests : IDisposable
{
    private readonly string m_dir = Path.Combine(Path.GetTempPath(), "cax" + Guid.NewGuid().ToString("N"));

    public CaxControllerFactoryTests()
    {
        Directory.CreateDirectory(m_dir);
        Environment.SetEnvironmentVariable("ES_REGISTRY", Path.Combine(m_dir, "registry.reg"));
    }

    public void Dispose()
    {
        CaxControllerFactory.DisconnectAll();
        Environment.SetEnvironmentVariable("ES_REGISTRY", null);
    }

    // Installed CAD versions under HKLM and the stand-in's classes under HKCR, as the registry stand-in holds them.
    private void Install(params string[] keys)
    {
        string codeBase = new Uri(typeof(AcadApplication).Assembly.CodeBase).LocalPath.Replace("\\", "\\\\");
        string reg = "Windows Registry Editor Version 5.00\r\n";
        foreach (string key in keys)
            reg += "\r\n[HKEY_LOCAL_MACHINE\\" + key + "]\r\n";
        foreach (string progId in new[] { "AutoCAD.Application.18.1", "AutoCAD.Application.20", "AutoCAD.Application.24.1", "SldWorks.Application.23" })
        {
            string cls = progId.StartsWith("AutoCAD") ? "CadStandIn.AcadApplication" : "CadStandIn.SldWorksApplication";
            reg += "\r\n[HKEY_CLASSES_ROOT\\" + progId + "]\r\n\"Class\"=\"" + cls + "\"\r\n\"CodeBase\"=\"" + codeBase + "\"\r\n";
        }
        File.WriteAllText(Environment.GetEnvironmentVariable("ES_REGISTRY"), reg);
    }

    private static CESupport AddIn(string progId, string addInProgId)
    {
        dynamic app = WinCom.ComClasses.GetActiveObject(progId);
        return (CESupport)app.AddIns[addInProgId];
    }

    [Fact]
    public void CreateController_StartsTheInstalledVersionAndLoadsItsAddIn()
    {
        Install(@"SOFTWARE\Autodesk\AutoCAD\R18.1", @"SOFTWARE\Autodesk\AutoCAD\R20.0", @"SOFTWARE\Autodesk\AutoCAD\R24.1");

        Assert.Equal("AutoCAD 2022", CaxControllerFactory.GetCurVer(1));
        ICaxController ctrl = CaxControllerFactory.CreateController(false, 1, "AutoCAD 2015", "", m_dir);

        Assert.IsType<AcadController>(ctrl);
        Assert.Equal("ES_AutoCAD_20", ctrl.EsCaxVersion);
        AcadApplication app = (AcadApplication)WinCom.ComClasses.GetActiveObject("AutoCAD.Application.20");
        Assert.True(app.Visible);
        Assert.Equal(3, app.WindowState);
        Assert.Equal(app.hwnd.ToString(), ctrl.HandleOfCaxApp);
        CESupport addIn = app.AddIns["CEAcadServer20.CESupport20"];
        string dd = File.ReadAllText(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "zh-hans", "dd_1.xml"));
        Assert.Equal(dd, addIn.DD);
        Assert.Equal(ctrl.HandleOfCaxApp, addIn.CaxHandle);
        Assert.IsType<CCaxEventSrcClass>(addIn.EventSrc);

        // lookups: by handle, by type and version, then removed
        Assert.Same(ctrl, CaxControllerFactory.GetVisitor(ctrl.HandleOfCaxApp));
        Assert.Same(ctrl, CaxControllerFactory.CreateController(false, 1, "AutoCAD 2015", "", m_dir));
        CaxControllerFactory.RemoveVisitor(ctrl.HandleOfCaxApp);
        Assert.Null(CaxControllerFactory.GetVisitor(ctrl.HandleOfCaxApp));

        // attach to the running AutoCAD instead of starting another
        ICaxController attached = CaxControllerFactory.CreateController(true, 1, "AutoCAD 2015", "", m_dir);
        Assert.NotSame(ctrl, attached);
        Assert.Equal(ctrl.HandleOfCaxApp, attached.HandleOfCaxApp);

        CaxControllerFactory.DisconnectAll();
        Assert.Contains("Disconnect()", addIn.Calls);
        Assert.Null(CaxControllerFactory.GetVisitor(attached.HandleOfCaxApp));
    }

    [Fact]
    public void CreateController_MapsVersionsToProgIdsAndAddIns()
    {
        Install(@"SOFTWARE\Autodesk\AutoCAD\R24.1", @"SOFTWARE\SolidWorks\SolidWorks 2015");

        ICaxController acad = CaxControllerFactory.CreateController(false, 1, "", "", m_dir);
        Assert.Equal("ES_AutoCAD_24", acad.EsCaxVersion);
        Assert.Equal(acad.HandleOfCaxApp, AddIn("AutoCAD.Application.24.1", "CEAcadServer24.CESupport24").CaxHandle);

        ICaxController sw = CaxControllerFactory.CreateController(false, 3, "", "", m_dir);
        Assert.IsType<SolidWorksController>(sw);
        Assert.Equal("ES_SLDWORKS", sw.EsCaxVersion);
        Assert.Equal(sw.HandleOfCaxApp, AddIn("SldWorks.Application.23", "CESwServer18.CESwServer18").CaxHandle);
    }

    [Fact]
    public void CreateController_ReportsWhatCannotBeStarted()
    {
        Install();
        Assert.Null(CaxControllerFactory.CreateController(false, 1, "AutoCAD 2015", "", m_dir));
        Assert.Equal(-1, CaxControllerFactory.ErrNumber);
        Assert.Contains("AutoCAD", CaxControllerFactory.ErrDesc);

        Install(@"SOFTWARE\Autodesk\AutoCAD\R19.0"); // installed, but no class registered for AutoCAD.Application.19
        Assert.Null(CaxControllerFactory.CreateController(false, 1, "", "", m_dir));
        Assert.Contains("AutoCAD.Application.19", CaxControllerFactory.ErrDesc);
    }

    [Fact]
    public void ControllerCalls_ReachTheAddInWithTheirArguments()
    {
        Install(@"SOFTWARE\Autodesk\AutoCAD\R20.0");
        string dwg = Path.Combine(m_dir, "part.dwg");
        string db = Path.Combine(m_dir, "local.db");
        File.WriteAllText(dwg, "");
        ICaxController ctrl = CaxControllerFactory.CreateController(false, 1, "AutoCAD 2015", "", m_dir);
        CESupport addIn = AddIn("AutoCAD.Application.20", "CEAcadServer20.CESupport20");
        addIn.Calls.Clear();

        Assert.True(ctrl.CreateMenu("<menu/>"));
        Assert.True(ctrl.OpenFile(dwg));
        Assert.True(ctrl.RefreshTable("Structure,MC", db));
        Assert.True(ctrl.UpdateTable("Structure,MC", db));
        Assert.True(ctrl.SaveFile(dwg));
        Assert.True(ctrl.CloseFile(dwg));
        Assert.Equal(new[] { "CreateMenu(<menu/>)", "OpenFile(" + dwg + ")", "RefreshTable(Structure,MC|" + db + ")",
            "UpdateTable(Structure,MC|" + db + ")", "SaveFile(" + dwg + ")", "CloseFile(" + dwg + ")" }, addIn.Calls);

        Assert.False(ctrl.OpenFile(Path.Combine(m_dir, "missing.dwg")));
        Assert.Equal(-1, ctrl.ErrNumber);
        Assert.Equal(6, addIn.Calls.Count);
    }

    [Fact]
    public void ConnIsValid_ReportsADeadConnection()
    {
        Install(@"SOFTWARE\Autodesk\AutoCAD\R20.0");
        ICaxController ctrl = CaxControllerFactory.CreateController(false, 1, "AutoCAD 2015", "", m_dir);
        Assert.True(ctrl.ConnIsValid());

        ((AcadApplication)WinCom.ComClasses.GetActiveObject("AutoCAD.Application.20")).Quit();

        Assert.False(ctrl.ConnIsValid());
        Assert.Null(CaxControllerFactory.GetVisitor(ctrl.HandleOfCaxApp));
    }

    // With no handle given, a dead controller is passed over for a live one of the same type and version.
    [Fact]
    public void CreateController_SkipsADeadControllerForALiveOne()
    {
        Install(@"SOFTWARE\Autodesk\AutoCAD\R20.0");
        CaxControllerFactory.CreateController(false, 1, "AutoCAD 2015", "", m_dir);
        AcadApplication first = (AcadApplication)WinCom.ComClasses.GetActiveObject("AutoCAD.Application.20");
        ICaxController live = CaxControllerFactory.CreateController(false, 1, "AutoCAD 2015", "0", m_dir); // a handle no controller has: a second AutoCAD
        first.Quit();

        Assert.Same(live, CaxControllerFactory.CreateController(true, 1, "AutoCAD 2015", "", m_dir));
    }
}
