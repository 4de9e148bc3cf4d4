// Stands in for Microsoft.Office.Interop.Excel: links, validation, names, page setup and the other
// parts of sheets, workbooks, windows and the application the add-in calls, on ClosedXML.
using System;
using System.Collections;
using System.Collections.Generic;
using System.Linq;
using ClosedXML.Excel;

namespace Microsoft.Office.Interop.Excel
{
    public class Hyperlinks : IEnumerable
    {
        private readonly Worksheet m_sh;
        private readonly Range m_r;
        internal Hyperlinks(Worksheet sh, Range r) { m_sh = sh; m_r = r; }

        private IEnumerable<XLHyperlink> Items
        {
            get { return m_sh.Xl.Hyperlinks.Where(h => m_r == null || (h.Cell.Address.RowNumber >= m_r.Row && h.Cell.Address.RowNumber <= m_r.LastRow && h.Cell.Address.ColumnNumber >= m_r.Column && h.Cell.Address.ColumnNumber <= m_r.LastColumn)).ToList(); }
        }

        public int Count { get { return Items.Count(); } }

        /// <summary>By 1-based position.</summary>
        public Hyperlink Item(object Index) { return new Hyperlink(m_sh, Items.ElementAt(Convert.ToInt32(Index) - 1)); }

        [System.Runtime.CompilerServices.IndexerName("_Default")]
        public Hyperlink this[object Index] { get { return Item(Index); } }

        /// <summary>Links a cell (or the first cell of a range) to an address, a file or a place in the book.</summary>
        public Hyperlink Add(object Anchor, string Address, object SubAddress = null, object ScreenTip = null, object TextToDisplay = null)
        {
            Range a = (Range)Anchor;
            IXLCell c = m_sh.Xl.Cell(a.Row, a.Column);
            c.SetHyperlink(string.IsNullOrEmpty(Address) ? new XLHyperlink(Convert.ToString(SubAddress ?? c.Address.ToString()), "") : new XLHyperlink(Address));
            if (TextToDisplay != null) c.Value = Convert.ToString(TextToDisplay);
            m_sh.Parent.Saved = false;
            return new Hyperlink(m_sh, c.GetHyperlink());
        }

        public void Delete() { foreach (XLHyperlink h in Items) h.Delete(); m_sh.Parent.Saved = false; }

        public IEnumerator GetEnumerator() { return Items.Select(h => new Hyperlink(m_sh, h)).ToList().GetEnumerator(); }
    }

    public class Hyperlink
    {
        private readonly Worksheet m_sh;
        private readonly XLHyperlink m_h;
        internal Hyperlink(Worksheet sh, XLHyperlink h) { m_sh = sh; m_h = h; }
        public string Address { get { return m_h.IsExternal ? m_h.ExternalAddress.OriginalString : ""; } set { m_h.ExternalAddress = new Uri(value, UriKind.RelativeOrAbsolute); } }
        public string TextToDisplay { get { return m_h.Cell.GetString(); } set { m_h.Cell.Value = value; } }
        public Range Range { get { return m_sh.Range(m_h.Cell.Address.ToString()); } }
        public Microsoft.Office.Core.MsoHyperlinkType Type { get { return Microsoft.Office.Core.MsoHyperlinkType.msoHyperlinkRange; } }
    }

    /// <summary>The data validation of a range (Excel keeps one per cell).</summary>
    public class Validation
    {
        private readonly Range m_r;
        internal Validation(Range r) { m_r = r; }
        private IXLCell First { get { return m_r.Worksheet.Xl.Cell(m_r.Row, m_r.Column); } }
        private IXLDataValidation V { get { return First.HasDataValidation ? First.GetDataValidation() : null; } }
        private IXLDataValidation W { get { return V ?? m_r.Xr.CreateDataValidation(); } }

        public int Type
        {
            get
            {
                IXLDataValidation v = V;
                if (v == null) return 0;
                switch (v.AllowedValues)
                {
                    case XLAllowedValues.List: return (int)XlDVType.xlValidateList;
                    case XLAllowedValues.Time: return (int)XlDVType.xlValidateTime;
                    case XLAllowedValues.TextLength: return (int)XlDVType.xlValidateTextLength;
                    case XLAllowedValues.Custom: return (int)XlDVType.xlValidateCustom;
                    default: return 0;
                }
            }
        }

        /// <summary>Type, alert style, operator, then the list source / formula / bounds.</summary>
        public void Add(object Type, object AlertStyle = null, object Operator = null, object Formula1 = null, object Formula2 = null)
        {
            Delete();
            IXLDataValidation v = W;
            string f1 = Convert.ToString(Formula1 ?? ""), f2 = Convert.ToString(Formula2 ?? "");
            switch ((XlDVType)Convert.ToInt32(Type))
            {
                case XlDVType.xlValidateList: v.List(f1.TrimStart('='), true); break;
                case XlDVType.xlValidateCustom: v.Custom(f1.TrimStart('=')); break;
                case XlDVType.xlValidateTextLength: v.TextLength.Between(Convert.ToInt32(Val(f1)), Convert.ToInt32(Val(f2 == "" ? "32767" : f2))); break;
                case XlDVType.xlValidateTime: v.Time.Between(TimeSpan.FromDays(Val(f1)), TimeSpan.FromDays(f2 == "" ? 0.99999 : Val(f2))); break;
                default: v.AllowedValues = XLAllowedValues.AnyValue; break;
            }
            if (AlertStyle != null) this.AlertStyle = AlertStyle;
            m_r.Worksheet.Parent.Saved = false;
        }

        private static double Val(string s) { double d; return double.TryParse(s.TrimStart('='), out d) ? d : 0; }

        public void Delete() { IXLDataValidation v = V; if (v != null) m_r.Worksheet.Xl.DataValidations.Delete(x => x == v); }

        public object Value { get { return true; } }
        public object AlertStyle
        {
            get { IXLDataValidation v = V; return v == null ? 1 : v.ErrorStyle == XLErrorStyle.Information ? 3 : v.ErrorStyle == XLErrorStyle.Warning ? 2 : 1; }
            set { int n = Convert.ToInt32(value); W.ErrorStyle = n == 3 ? XLErrorStyle.Information : n == 2 ? XLErrorStyle.Warning : XLErrorStyle.Stop; }
        }
        public object IgnoreBlank { get { return V == null || V.IgnoreBlanks; } set { if (V != null) V.IgnoreBlanks = Convert.ToBoolean(value); } }
        public object InCellDropdown { get { return V == null || V.InCellDropdown; } set { if (V != null) V.InCellDropdown = Convert.ToBoolean(value); } }
        public object ShowInput { get { return V != null && V.ShowInputMessage; } set { if (V != null) V.ShowInputMessage = Convert.ToBoolean(value); } }
        public object ShowError { get { return V != null && V.ShowErrorMessage; } set { if (V != null) V.ShowErrorMessage = Convert.ToBoolean(value); } }
        public object InputTitle { get { return V == null ? "" : V.InputTitle; } set { if (V != null) V.InputTitle = Convert.ToString(value); } }
        public object InputMessage { get { return V == null ? "" : V.InputMessage; } set { if (V != null) V.InputMessage = Convert.ToString(value); } }
        public object ErrorTitle { get { return V == null ? "" : V.ErrorTitle; } set { if (V != null) V.ErrorTitle = Convert.ToString(value); } }
        public object ErrorMessage { get { return V == null ? "" : V.ErrorMessage; } set { if (V != null) V.ErrorMessage = Convert.ToString(value); } }
        public object IMEMode { get; set; }
    }

    /// <summary>The defined names of a workbook (or those scoped to one sheet).</summary>
    public class Names : IEnumerable
    {
        private readonly Workbook m_wb;
        private readonly Worksheet m_sh;
        internal Names(Workbook wb, Worksheet sh) { m_wb = wb; m_sh = sh; }
        private IXLDefinedNames X { get { return m_sh == null ? m_wb.Xl.DefinedNames : m_sh.Xl.DefinedNames; } }

        /// <summary>A workbook's names include those of its sheets, as in Excel.</summary>
        private List<Name> All()
        {
            List<Name> l = X.Select(x => new Name(m_wb, this, x)).ToList();
            if (m_sh == null) foreach (Worksheet w in m_wb.Worksheets) l.AddRange(w.Names.All());
            return l;
        }

        public int Count { get { return All().Count; } }

        /// <summary>"Sheet!name" names a name of that sheet, as in Excel.</summary>
        private Names Scope(ref string name)
        {
            int p = name.LastIndexOf('!');
            if (p < 0) return this;
            string sh = name.Substring(0, p).Trim('\'');
            name = name.Substring(p + 1);
            return new Names(m_wb, m_wb.Worksheets[sh]);
        }

        /// <summary>RefersTo is "=Sheet!$A$1:$B$2" (or a range).</summary>
        public Name Add(object Name, object RefersTo = null)
        {
            string n = Convert.ToString(Name);
            Names s = Scope(ref n);
            if (s.X.Contains(n)) s.X.Delete(n);
            Range r = RefersTo as Range;
            string refs = r != null ? "'" + r.Worksheet.Name + "'!" + r.Address() : Convert.ToString(RefersTo).TrimStart('=');
            s.X.Add(n, refs);
            m_wb.Saved = false;
            return new Name(m_wb, s, s.X.DefinedName(n));
        }

        public Name Item(object Index)
        {
            string n = Index as string;
            if (n == null) return All()[Convert.ToInt32(Index) - 1];
            Names s = Scope(ref n);
            if (!s.X.Contains(n)) throw new ArgumentException("No name " + Index);
            return new Name(m_wb, s, s.X.DefinedName(n));
        }

        internal Worksheet Sheet { get { return m_sh; } }

        [System.Runtime.CompilerServices.IndexerName("_Default")]
        public Name this[object Index] { get { return Item(Index); } }

        internal void Remove(string n) { X.Delete(n); m_wb.Saved = false; }

        public IEnumerator GetEnumerator() { return All().GetEnumerator(); }
    }

    public class Name
    {
        private readonly Workbook m_wb;
        private readonly Names m_parent;
        private readonly IXLDefinedName m_x;
        internal Name(Workbook wb, Names parent, IXLDefinedName x) { m_wb = wb; m_parent = parent; m_x = x; }

        /// <summary>A sheet's own name reads "Sheet!name", as in Excel.</summary>
        public string Name_
        {
            get
            {
                if (m_parent.Sheet == null) return m_x.Name;
                string sh = m_parent.Sheet.Name;
                return (sh.All(char.IsLetterOrDigit) ? sh : "'" + sh + "'") + "!" + m_x.Name;
            }
        }
        public string RefersTo { get { return "=" + m_x.RefersTo; } }

        /// <summary>The range the name points at; an error when it points nowhere.</summary>
        public Range RefersToRange
        {
            get
            {
                IXLRange r = m_x.Ranges.FirstOrDefault();
                if (r == null) throw new System.Runtime.InteropServices.COMException("The name refers to no range.");
                Worksheet sh = m_wb.Worksheets[r.Worksheet.Name];
                return sh.Range(sh.Cells[r.FirstRow().RowNumber(), r.FirstColumn().ColumnNumber()], sh.Cells[r.LastRow().RowNumber(), r.LastColumn().ColumnNumber()]);
            }
        }

        public void Delete() { m_parent.Remove(m_x.Name); }
    }

    public class PageSetup
    {
        private readonly IXLPageSetup m_p;
        internal PageSetup(IXLPageSetup p) { m_p = p; }
        public object PaperSize { get { return (int)m_p.PaperSize; } set { m_p.PaperSize = (XLPaperSize)Convert.ToInt32(value); } }
        public object Orientation { get { return m_p.PageOrientation == XLPageOrientation.Landscape ? 2 : 1; } set { m_p.PageOrientation = Convert.ToInt32(value) == 2 ? XLPageOrientation.Landscape : XLPageOrientation.Portrait; } }
        public object Zoom { get { return m_p.Scale; } set { if (value is bool) return; m_p.Scale = Convert.ToInt32(value); } }
        public object FitToPagesWide { get { return m_p.PagesWide; } set { if (!(value is bool)) m_p.PagesWide = Convert.ToInt32(value); } }
        public object FitToPagesTall { get { return m_p.PagesTall; } set { if (!(value is bool)) m_p.PagesTall = Convert.ToInt32(value); } }
        // Margins: Excel in points, ClosedXML in inches.
        public object LeftMargin { get { return m_p.Margins.Left * 72; } set { m_p.Margins.Left = Convert.ToDouble(value) / 72; } }
        public object RightMargin { get { return m_p.Margins.Right * 72; } set { m_p.Margins.Right = Convert.ToDouble(value) / 72; } }
        public object TopMargin { get { return m_p.Margins.Top * 72; } set { m_p.Margins.Top = Convert.ToDouble(value) / 72; } }
        public object BottomMargin { get { return m_p.Margins.Bottom * 72; } set { m_p.Margins.Bottom = Convert.ToDouble(value) / 72; } }
        public object BlackAndWhite { get { return m_p.BlackAndWhite; } set { m_p.BlackAndWhite = Convert.ToBoolean(value); } }
        public object PrintArea
        {
            get { IXLRange r = m_p.PrintAreas.FirstOrDefault(); return r == null ? "" : r.RangeAddress.ToStringFixed(); }
            set { m_p.PrintAreas.Clear(); string s = Convert.ToString(value); if (s != "") m_p.PrintAreas.Add(s.Replace("$", "")); }
        }
    }

    public class HPageBreak
    {
        internal HPageBreak(Range location) { Location = location; }
        public Range Location { get; private set; }
    }

    public partial class Worksheet
    {
        public Range Rows { get { return Cells.Rows; } }
        public Range Columns { get { return Cells.Columns; } }
        public Hyperlinks Hyperlinks { get { return new Hyperlinks(this, null); } }
        public Names Names { get { return new Names(m_wb, this); } }
        public PageSetup PageSetup { get { return new PageSetup(Xl.PageSetup); } }
        public bool EnableOutlining { get; set; }
        public XlEnableSelection EnableSelection { get; set; } = XlEnableSelection.xlNoRestrictions;
        public bool FilterMode { get; internal set; }

        /// <summary>The manual row breaks.</summary>
        public IEnumerable HPageBreaks { get { return Xl.PageSetup.RowBreaks.Select(r => new HPageBreak(Cells[r + 1, 1])).ToList(); } }

        public void ShowAllData() { foreach (IXLRow r in Xl.RowsUsed(XLCellsUsedOptions.All)) r.Unhide(); FilterMode = false; }

        /// <summary>Pastes the application's clipboard range at the selection.</summary>
        public void Paste(object Destination = null, object Link = null)
        {
            Range d = Destination as Range ?? Application.Selection;
            if (Application.CutCopyRange != null && d != null) d.PasteSpecial();
        }

        /// <summary>Paste in a format (picture, text ...): the clipboard's text goes into the selection.</summary>
        public void PasteSpecial(object Format = null, object Link = null, object DisplayAsIcon = null)
        {
            Range d = Application.Selection;
            if (d == null) return;
            if (Application.CutCopyRange != null) d.PasteSpecial(XlPasteType.xlPasteValues);
            else if (System.Windows.Forms.Clipboard.ContainsText()) d.Value = System.Windows.Forms.Clipboard.GetText();
        }

        /// <summary>Printing has no printer here: the sheet is written where the host keeps printouts.</summary>
        public void PrintOut(object From = null, object To = null, object Copies = null, object Preview = null, object ActivePrinter = null)
        {
            m_wb.PrintTo(this, ActivePrinter);
        }

        public string BackgroundPicture { get; private set; }
        public void SetBackgroundPicture(string Filename) { BackgroundPicture = Filename; }

        public void CircleInvalid() { }
        public void ClearCircles() { }

        public void Protect(object Password = null, object DrawingObjects = null, object Contents = null, object Scenarios = null, object UserInterfaceOnly = null, object AllowFormattingCells = null, object AllowFormattingColumns = null, object AllowFormattingRows = null, object AllowInsertingColumns = null, object AllowInsertingRows = null, object AllowInsertingHyperlinks = null, object AllowDeletingColumns = null, object AllowDeletingRows = null, object AllowSorting = null, object AllowFiltering = null, object AllowUsingPivotTables = null)
        {
            if (Xl.IsProtected) return;
            IXLSheetProtection p = Xl.Protect(Password as string);
            if (AllowFormattingCells != null && Convert.ToBoolean(AllowFormattingCells)) p.AllowElement(XLSheetProtectionElements.FormatCells);
            if (AllowInsertingRows != null && Convert.ToBoolean(AllowInsertingRows)) p.AllowElement(XLSheetProtectionElements.InsertRows);
            if (AllowDeletingRows != null && Convert.ToBoolean(AllowDeletingRows)) p.AllowElement(XLSheetProtectionElements.DeleteRows);
        }
    }

    public partial class Workbook
    {
        public Names Names { get { return new Names(this, null); } }
        public bool ProtectStructure { get; private set; }
        public bool ProtectWindows { get; private set; }
        private string m_sPwd;

        public void Protect(object Password = null, object Structure = null, object Windows = null)
        {
            m_sPwd = Password as string ?? "";
            ProtectStructure = Structure == null || Convert.ToBoolean(Structure);
            ProtectWindows = Windows != null && Convert.ToBoolean(Windows);
        }

        /// <summary>A wrong password is refused, as in Excel.</summary>
        public void Unprotect(object Password = null)
        {
            if (!ProtectStructure && !ProtectWindows) return;
            if ((Password as string ?? "") != m_sPwd) throw new System.Runtime.InteropServices.COMException("The password you supplied is not correct.");
            ProtectStructure = ProtectWindows = false;
        }

        /// <summary>Where printouts go: the ExcelHost's print folder (ES_PRINT_DIR, else the temp folder).</summary>
        internal void PrintTo(Worksheet sh, object printer)
        {
            string dir = Environment.GetEnvironmentVariable("ES_PRINT_DIR") ?? System.IO.Path.GetTempPath();
            string f = System.IO.Path.Combine(dir, System.IO.Path.GetFileNameWithoutExtension(Name) + (sh == null ? "" : "-" + sh.Name) + ".print.xlsx");
            using (XLWorkbook x = new XLWorkbook())
            {
                foreach (Worksheet w in Worksheets)
                    if (sh == null || w == sh) w.Xl.CopyTo(x, w.Name);
                x.SaveAs(f);
            }
            Printed.Add(f);
        }

        /// <summary>The printouts made, for the host to show.</summary>
        public List<string> Printed { get; } = new List<string>();

        public void PrintOut(object From = null, object To = null, object Copies = null, object Preview = null, object ActivePrinter = null) { PrintTo(null, ActivePrinter); }

        /// <summary>Opens the link's target with the system's program (off Windows, xdg-open's); the links followed are kept.</summary>
        public void FollowHyperlink(string Address, object SubAddress = null, object NewWindow = null)
        {
            Followed.Add(Address);
            if (Environment.OSVersion.Platform == PlatformID.Win32NT) System.Diagnostics.Process.Start(Address);
            else System.Diagnostics.Process.Start("xdg-open", "\"" + Address.Replace('\\', '/') + "\"");
        }

        public List<string> Followed { get; } = new List<string>();

        public Microsoft.Vbe.Interop.VBProject VBProject { get; } = new Microsoft.Vbe.Interop.VBProject();
    }

    public class AddIn
    {
        public string Name { get; internal set; }
        public string Path { get; internal set; }
        public bool Installed { get; set; }
    }

    /// <summary>Excel's add-ins (.xla/.xlam) the user has registered.</summary>
    public class AddIns : IEnumerable
    {
        private readonly List<AddIn> m_items = new List<AddIn>();
        public int Count { get { return m_items.Count; } }

        public AddIn this[object Index]
        {
            get
            {
                string s = Index as string;
                if (s == null) return m_items[Convert.ToInt32(Index) - 1];
                return m_items.First(a => string.Equals(a.Name, s, StringComparison.OrdinalIgnoreCase) || string.Equals(System.IO.Path.GetFileNameWithoutExtension(a.Name), s, StringComparison.OrdinalIgnoreCase));
            }
        }

        public AddIn Add(string Filename, object CopyFile = null)
        {
            AddIn a = new AddIn { Name = System.IO.Path.GetFileName(Filename), Path = System.IO.Path.GetDirectoryName(Filename) };
            m_items.Add(a);
            return a;
        }

        public IEnumerator GetEnumerator() { return m_items.GetEnumerator(); }
    }

    public partial class Application
    {
        public AddIns AddIns { get; } = new AddIns();
        public bool DisplayFormulaBar { get; set; } = true;
        public object MoveAfterReturnDirection { get; set; } = XlDirection.xlDown;
        public XlReferenceStyle ReferenceStyle { get; set; } = XlReferenceStyle.xlA1;
        public CellFormat FindFormat { get; } = new CellFormat();
        public XlCalculation Calculation { get; set; } = XlCalculation.xlCalculationAutomatic;

        /// <summary>What Copy put on the clipboard; setting CutCopyMode to False clears it.</summary>
        internal Range CutCopyRange { get; set; }
        private object m_oCutCopyMode = false;
        public object CutCopyMode
        {
            get { return CutCopyRange == null ? (object)false : m_oCutCopyMode; }
            set { m_oCutCopyMode = value; if (value is bool && !(bool)value) CutCopyRange = null; }
        }

        public Range Cells { get { return ((Worksheet)ActiveSheet).Cells; } }
        public Range Range(object Cell1, object Cell2 = null) { Range a = Cell1 as Range; return (a != null ? a.Worksheet : (Worksheet)ActiveSheet).Range(Cell1, Cell2); }

        public object International(XlApplicationInternational Index)
        {
            switch (Index)
            {
                case XlApplicationInternational.xlGeneralFormatName: return "General";
                default: return System.Globalization.CultureInfo.CurrentCulture.NumberFormat.NumberDecimalSeparator;
            }
        }

        /// <summary>Asks for a value; Type 8 asks for a cell address and returns its range. False when cancelled.</summary>
        public object InputBox(string Prompt, object Title = null, object Default = null, object Left = null, object Top = null, object HelpFile = null, object HelpContextID = null, object Type = null)
        {
            using (System.Windows.Forms.Form f = new System.Windows.Forms.Form { Text = Convert.ToString(Title ?? "Excel"), Width = 360, Height = 150, StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen })
            {
                System.Windows.Forms.Label l = new System.Windows.Forms.Label { Text = Prompt, Left = 8, Top = 8, Width = 330 };
                System.Windows.Forms.TextBox t = new System.Windows.Forms.TextBox { Text = Convert.ToString(Default ?? ""), Left = 8, Top = 32, Width = 330 };
                System.Windows.Forms.Button ok = new System.Windows.Forms.Button { Text = "OK", Left = 180, Top = 64, DialogResult = System.Windows.Forms.DialogResult.OK };
                System.Windows.Forms.Button no = new System.Windows.Forms.Button { Text = "Cancel", Left = 262, Top = 64, DialogResult = System.Windows.Forms.DialogResult.Cancel };
                f.Controls.AddRange(new System.Windows.Forms.Control[] { l, t, ok, no });
                f.AcceptButton = ok; f.CancelButton = no;
                if (f.ShowDialog() != System.Windows.Forms.DialogResult.OK) return false;
                if (Type == null || Convert.ToInt32(Type) != 8) return t.Text;
                string[] p = t.Text.Split('!');
                Worksheet sh = p.Length > 1 ? ActiveWorkbook.Worksheets[p[0].Trim('\'')] : (Worksheet)ActiveSheet;
                return sh.Range(p[p.Length - 1]);
            }
        }

        public void CalculateFull() { foreach (Workbook w in Workbooks) w.Xl.RecalculateAllFormulas(); }

        /// <summary>Runs a macro of an installed add-in or workbook; this host has no VBA, so a macro it has not got is an error, as in Excel.</summary>
        public object Run(object Macro, params object[] Args)
        {
            string m = Convert.ToString(Macro);
            Func<object[], object> f;
            if (Macros.TryGetValue(m, out f)) return f(Args);
            throw new System.Runtime.InteropServices.COMException("Cannot run the macro '" + m + "'.");
        }

        /// <summary>What a key runs: a macro, "" for nothing; a key not listed does Excel's own work.</summary>
        public Dictionary<string, string> OnKeys { get; } = new Dictionary<string, string>();
        public void OnKey(string Key, object Procedure = null)
        {
            if (Procedure == null) OnKeys.Remove(Key); else OnKeys[Key] = Convert.ToString(Procedure);
        }

        /// <summary>The macros the host offers by name.</summary>
        public Dictionary<string, Func<object[], object>> Macros { get; } = new Dictionary<string, Func<object[], object>>(StringComparer.OrdinalIgnoreCase);
    }

    public class Pane
    {
        private readonly Window m_w;
        internal Pane(Window w) { m_w = w; }
        public int ScrollRow { get { return m_w.ScrollRow; } set { m_w.ScrollRow = value; } }
        public int ScrollColumn { get { return m_w.ScrollColumn; } set { m_w.ScrollColumn = value; } }
        /// <summary>The cells a 40-row, 15-column window shows from its scroll position.</summary>
        public Range VisibleRange { get { Worksheet sh = (Worksheet)m_w.ActiveSheet; return sh.Range(sh.Cells[ScrollRow, ScrollColumn], sh.Cells[ScrollRow + 39, ScrollColumn + 14]); } }
    }

    public class Panes : IEnumerable
    {
        private readonly Window m_w;
        internal Panes(Window w) { m_w = w; }
        public int Count { get { return 1; } }
        public Pane this[object Index] { get { return new Pane(m_w); } }
        public IEnumerator GetEnumerator() { yield return new Pane(m_w); }
    }

    public partial class Window
    {
        public int ScrollRow { get; set; } = 1;
        public int ScrollColumn { get; set; } = 1;
        public int SplitRow { get; set; }
        public bool FreezePanes { get; set; }
        public Panes Panes { get { return new Panes(this); } }
        // Points to pixels at 96 dpi.
        public int PointsToScreenPixelsX(int Points) { return (int)Math.Round(Points * 96.0 / 72 * Zoom / 100); }
        public int PointsToScreenPixelsY(int Points) { return (int)Math.Round(Points * 96.0 / 72 * Zoom / 100); }
    }

    public class TextFrame
    {
        private readonly Shape m_s;
        internal TextFrame(Shape s) { m_s = s; }
        public ShapeCharacters Characters(object Start = null, object Length = null) { return new ShapeCharacters(m_s); }
    }

    public class ShapeCharacters
    {
        private readonly Shape m_s;
        internal ShapeCharacters(Shape s) { m_s = s; }
        public string Text { get { return m_s.Text; } set { m_s.Text = value; } }
    }

    public partial class Shape
    {
        internal string Text { get; set; } = "";
        public TextFrame TextFrame { get { return new TextFrame(this); } }

        /// <summary>A picture shape's image goes to the clipboard.</summary>
        public void CopyPicture(object Appearance = null, object Format = null)
        {
            if (FileName != null && System.IO.File.Exists(FileName))
                using (System.Drawing.Image i = System.Drawing.Image.FromFile(FileName)) System.Windows.Forms.Clipboard.SetImage(i);
        }
    }
}
