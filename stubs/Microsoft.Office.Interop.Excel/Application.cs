// Stands in for Microsoft.Office.Interop.Excel: the Excel application, its state and its events.
using System;
using Microsoft.Office.Core;

namespace Microsoft.Office.Interop.Excel
{
    public delegate void AppEvents_NewWorkbookEventHandler(Workbook Wb);
    public delegate void AppEvents_WorkbookOpenEventHandler(Workbook Wb);
    public delegate void AppEvents_WorkbookActivateEventHandler(Workbook Wb);
    public delegate void AppEvents_WorkbookBeforeCloseEventHandler(Workbook Wb, ref bool Cancel);
    public delegate void AppEvents_WorkbookBeforeSaveEventHandler(Workbook Wb, bool SaveAsUI, ref bool Cancel);
    public delegate void AppEvents_SheetActivateEventHandler(object Sh);
    public delegate void AppEvents_SheetChangeEventHandler(object Sh, Range Target);
    public delegate void AppEvents_SheetSelectionChangeEventHandler(object Sh, Range Target);

    /// <summary>The application events an add-in handles.</summary>
    public interface AppEvents_Event
    {
        event AppEvents_NewWorkbookEventHandler NewWorkbook;
        event AppEvents_WorkbookOpenEventHandler WorkbookOpen;
        event AppEvents_WorkbookActivateEventHandler WorkbookActivate;
        event AppEvents_WorkbookBeforeCloseEventHandler WorkbookBeforeClose;
        event AppEvents_WorkbookBeforeSaveEventHandler WorkbookBeforeSave;
        event AppEvents_SheetActivateEventHandler SheetActivate;
        event AppEvents_SheetChangeEventHandler SheetChange;
        event AppEvents_SheetSelectionChangeEventHandler SheetSelectionChange;
    }

    public partial class Application : AppEvents_Event
    {
        public Application()
        {
            Workbooks = new Workbooks(this);
            Windows = new Windows(this);
            COMAddIns = new COMAddIns() { Application = this };
            CommandBars = new CommandBars();
        }

        public Application Parent { get { return this; } }
        public Workbooks Workbooks { get; private set; }
        public Windows Windows { get; private set; }
        public COMAddIns COMAddIns { get; private set; }
        public CommandBars CommandBars { get; private set; }
        public bool Visible { get; set; }
        public string Caption { get; set; } = "Excel";
        public string Version { get; set; } = "16.0";
        public int Hwnd { get; set; }
        public bool DisplayAlerts { get; set; } = true;
        public bool EnableEvents { get; set; } = true;
        public bool ScreenUpdating { get; set; } = true;
        public bool Interactive { get; set; } = true;
        public object StatusBar { get; set; } = false;

        public Workbook ActiveWorkbook { get; internal set; }
        public Window ActiveWindow { get { return ActiveWorkbook == null ? null : ActiveWorkbook.Window; } }
        public object ActiveSheet { get { return ActiveWorkbook == null ? null : ActiveWorkbook.ActiveSheet; } }
        public Sheets Worksheets { get { return ActiveWorkbook == null ? null : ActiveWorkbook.Worksheets; } }
        public Sheets Sheets { get { return Worksheets; } }
        public Range Selection { get; internal set; }
        public Range ActiveCell { get { return Selection == null ? null : Selection.Cells[1, 1]; } }

        /// <summary>Set when Quit was called; the host then ends.</summary>
        public bool HasQuit { get; private set; }

        public void Quit()
        {
            HasQuit = true;
        }

        public event AppEvents_NewWorkbookEventHandler NewWorkbook;
        public event AppEvents_WorkbookOpenEventHandler WorkbookOpen;
        public event AppEvents_WorkbookActivateEventHandler WorkbookActivate;
        public event AppEvents_WorkbookBeforeCloseEventHandler WorkbookBeforeClose;
        public event AppEvents_WorkbookBeforeSaveEventHandler WorkbookBeforeSave;
        public event AppEvents_SheetActivateEventHandler SheetActivate;
        public event AppEvents_SheetChangeEventHandler SheetChange;
        public event AppEvents_SheetSelectionChangeEventHandler SheetSelectionChange;

        internal void RaiseNewWorkbook(Workbook wb) { if (EnableEvents && NewWorkbook != null) NewWorkbook(wb); }
        internal void RaiseWorkbookOpen(Workbook wb) { if (EnableEvents && WorkbookOpen != null) WorkbookOpen(wb); }

        internal void Activate(Workbook wb)
        {
            if (ActiveWorkbook == wb) return;
            ActiveWorkbook = wb;
            Selection = wb == null ? null : ((Worksheet)wb.ActiveSheet).Range("A1");
            if (wb != null && EnableEvents && WorkbookActivate != null) WorkbookActivate(wb);
        }

        internal bool RaiseBeforeClose(Workbook wb)
        {
            bool cancel = false;
            if (EnableEvents && WorkbookBeforeClose != null) WorkbookBeforeClose(wb, ref cancel);
            return cancel;
        }

        internal bool RaiseBeforeSave(Workbook wb, bool saveAsUI)
        {
            bool cancel = false;
            if (EnableEvents && WorkbookBeforeSave != null) WorkbookBeforeSave(wb, saveAsUI, ref cancel);
            return cancel;
        }

        internal void RaiseSheetActivate(Worksheet sh) { if (EnableEvents && SheetActivate != null) SheetActivate(sh); }

        internal void RaiseSheetChange(Worksheet sh, Range target) { if (EnableEvents && SheetChange != null) SheetChange(sh, target); }

        /// <summary>Selects target, as a click in the grid does, and tells the add-in.</summary>
        public void Select(Range target)
        {
            Selection = target;
            if (EnableEvents && SheetSelectionChange != null) SheetSelectionChange(target.Worksheet, target);
        }
    }
}
