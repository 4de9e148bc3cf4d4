// Stands in for Microsoft.Office.Interop.Excel: what a range holds besides its values (format,
// lock, geometry, validation, links, clipboard), kept in the ClosedXML sheet.
using System;
using System.Collections;
using System.Collections.Generic;
using System.Drawing;
using ClosedXML.Excel;

namespace Microsoft.Office.Interop.Excel
{
    public partial class Range
    {
        internal IXLRange Xr { get { return m_sh.Xl.Range(Row, Column, LastRow, LastColumn); } }
        private IXLCell First { get { return m_sh.Xl.Cell(Row, Column); } }
        private void Changed() { m_sh.Parent.Saved = false; }
        /// <summary>The style to set: a whole sheet's, columns' or rows' own style, so no cell is visited.</summary>
        private IXLStyle St { get { return IsWholeColumns && IsWholeRows ? m_sh.Xl.Style : IsWholeColumns ? m_sh.Xl.Columns(Column, LastColumn).Style : IsWholeRows ? m_sh.Xl.Rows(Row, LastRow).Style : Xr.Style; } }

        /// <summary>The range's own value when all its cells agree, else DBNull (Excel's Null).</summary>
        private object Same<T>(Func<IXLCell, T> get)
        {
            T v = get(First);
            foreach (IXLCell c in IsWholeColumns || IsWholeRows ? Xr.CellsUsed(XLCellsUsedOptions.All) : Xr.Cells()) if (!Equals(get(c), v)) return DBNull.Value;
            return v;
        }

        public object Locked { get { return Same(c => c.Style.Protection.Locked); } set { St.Protection.Locked = Convert.ToBoolean(value); Changed(); } }
        public object FormulaHidden { get { return Same(c => c.Style.Protection.Hidden); } set { St.Protection.Hidden = Convert.ToBoolean(value); Changed(); } }
        public object WrapText { get { return Same(c => c.Style.Alignment.WrapText); } set { St.Alignment.WrapText = Convert.ToBoolean(value); Changed(); } }
        public object ShrinkToFit { get { return Same(c => c.Style.Alignment.ShrinkToFit); } set { St.Alignment.ShrinkToFit = Convert.ToBoolean(value); Changed(); } }
        public object IndentLevel { get { return Same(c => c.Style.Alignment.Indent); } set { St.Alignment.Indent = Convert.ToInt32(value); Changed(); } }
        public object AddIndent { get; set; } = false;
        public object ReadingOrder { get { return Same(c => (int)c.Style.Alignment.ReadingOrder); } set { St.Alignment.ReadingOrder = (XLAlignmentReadingOrderValues)Convert.ToInt32(value); Changed(); } }
        public object Orientation { get { return Same(c => c.Style.Alignment.TextRotation); } set { St.Alignment.TextRotation = Convert.ToInt32(value); Changed(); } }

        private static readonly Dictionary<int, XLAlignmentHorizontalValues> s_oHoriz = new Dictionary<int, XLAlignmentHorizontalValues> { { 1, XLAlignmentHorizontalValues.General }, { -4131, XLAlignmentHorizontalValues.Left }, { -4108, XLAlignmentHorizontalValues.Center }, { -4152, XLAlignmentHorizontalValues.Right }, { -4130, XLAlignmentHorizontalValues.Justify }, { 5, XLAlignmentHorizontalValues.Fill } };
        private static readonly Dictionary<int, XLAlignmentVerticalValues> s_oVert = new Dictionary<int, XLAlignmentVerticalValues> { { -4160, XLAlignmentVerticalValues.Top }, { -4108, XLAlignmentVerticalValues.Center }, { -4107, XLAlignmentVerticalValues.Bottom }, { -4130, XLAlignmentVerticalValues.Justify } };
        private static int Key<T>(Dictionary<int, T> d, T v) { foreach (var kv in d) if (Equals(kv.Value, v)) return kv.Key; return 1; }

        public object HorizontalAlignment { get { return Same(c => Key(s_oHoriz, c.Style.Alignment.Horizontal)); } set { St.Alignment.Horizontal = s_oHoriz[Convert.ToInt32(value)]; Changed(); } }
        public object VerticalAlignment { get { return Same(c => Key(s_oVert, c.Style.Alignment.Vertical)); } set { St.Alignment.Vertical = s_oVert[Convert.ToInt32(value)]; Changed(); } }

        public object NumberFormat { get { return Same(c => c.Style.NumberFormat.Format == "" ? "General" : c.Style.NumberFormat.Format); } set { St.NumberFormat.Format = Convert.ToString(value); Changed(); } }
        public object NumberFormatLocal { get { return NumberFormat; } set { NumberFormat = value; } }
        public object PrefixCharacter { get { return First.Style.IncludeQuotePrefix ? "'" : ""; } }

        private static string R1C1(IXLCell c) { return c.HasFormula ? "=" + c.FormulaR1C1 : c.GetString(); }

        /// <summary>One cell gives its formula, several an array [1..rows, 1..cols], as Value does.</summary>
        public object FormulaR1C1
        {
            get
            {
                if (Count == 1) return R1C1(First);
                object[,] a = (object[,])Array.CreateInstance(typeof(object), new[] { LastRow - Row + 1, LastColumn - Column + 1 }, new[] { 1, 1 });
                for (int r = Row; r <= LastRow; r++)
                    for (int c = Column; c <= LastColumn; c++) a[r - Row + 1, c - Column + 1] = R1C1(m_sh.Xl.Cell(r, c));
                return a;
            }
            set
            {
                object[,] a = value as object[,];
                for (int r = Row; r <= LastRow; r++)
                    for (int c = Column; c <= LastColumn; c++)
                    {
                        object v = a == null ? value : a[r - Row + a.GetLowerBound(0), c - Column + a.GetLowerBound(1)];
                        string f = v as string;
                        if (f != null && f.StartsWith("=")) m_sh.Xl.Cell(r, c).FormulaR1C1 = f.Substring(1);
                        else m_sh.Xl.Cell(r, c).Value = XLCellValue.FromObject(v);
                    }
                Changed();
                m_sh.Application.RaiseSheetChange(m_sh, this);
            }
        }

        public object AutoFit() { if (IsWholeColumns) Xr.Worksheet.Columns(Column, LastColumn).AdjustToContents(); else Xr.Worksheet.Rows(Row, LastRow).AdjustToContents(); return true; }

        public bool HasArray { get { return First.HasArrayFormula; } }
        public string FormulaArray
        {
            get { return First.HasArrayFormula ? "=" + First.FormulaA1 : Formula; }
            set { Xr.FormulaArrayA1 = value.TrimStart('='); Changed(); }
        }

        public Font Font { get { return new Font(Xr); } }
        public Interior Interior { get { return new Interior(Xr); } }
        public Borders Borders { get { return new Borders(Xr); } }
        public Characters Characters(object Start = null, object Length = null) { return new Characters(Xr); }

        // Geometry in points: ClosedXML keeps row heights in points and column widths in characters.
        internal static double ColPoints(IXLWorksheet x, int c) { return x.Column(c).Width * 5.25 + 3.75; }
        public double Left { get { double v = 0; for (int c = 1; c < Column; c++) v += ColPoints(m_sh.Xl, c); return v; } }
        public double Top { get { double v = 0; for (int r = 1; r < Row; r++) v += m_sh.Xl.Row(r).Height; return v; } }
        public double Width { get { double v = 0; for (int c = Column; c <= LastColumn; c++) v += ColPoints(m_sh.Xl, c); return v; } }
        public double Height { get { double v = 0; for (int r = Row; r <= LastRow; r++) v += m_sh.Xl.Row(r).Height; return v; } }
        public object RowHeight
        {
            get { return Same(c => c.WorksheetRow().Height); }
            set { for (int r = Row; r <= LastRow; r++) m_sh.Xl.Row(r).Height = Convert.ToDouble(value); Changed(); }
        }
        public object Hidden
        {
            get { return IsWholeColumns ? (object)m_sh.Xl.Column(Column).IsHidden : m_sh.Xl.Row(Row).IsHidden; }
            set
            {
                bool h = Convert.ToBoolean(value);
                if (IsWholeColumns) for (int c = Column; c <= LastColumn; c++) { if (h) m_sh.Xl.Column(c).Hide(); else m_sh.Xl.Column(c).Unhide(); }
                else for (int r = Row; r <= LastRow; r++) { if (h) m_sh.Xl.Row(r).Hide(); else m_sh.Xl.Row(r).Unhide(); }
                Changed();
            }
        }

        private bool IsWholeColumns { get { return Row == 1 && LastRow == XLHelper.MaxRowNumber; } }
        private bool IsWholeRows { get { return Column == 1 && LastColumn == XLHelper.MaxColumnNumber; } }
        public Range EntireRow { get { return new Range(m_sh, Row, 1, LastRow, XLHelper.MaxColumnNumber); } }
        public Range EntireColumn { get { return new Range(m_sh, 1, Column, XLHelper.MaxRowNumber, LastColumn); } }

        /// <summary>A range relative to this one's top left cell (Range.Range; C# can't name a member after its type).</summary>
        internal Range SubRange(object Cell1, object Cell2)
        {
            Range a = m_sh.Range(Cell1, Cell2);
            return new Range(m_sh, a.Row + Row - 1, a.Column + Column - 1, a.LastRow + Row - 1, a.LastColumn + Column - 1);
        }

        /// <summary>This sheet's ranges are always one area.</summary>
        public Areas Areas { get { return new Areas(this); } }

        public Hyperlinks Hyperlinks { get { return new Hyperlinks(m_sh, this); } }
        public Validation Validation { get { return new Validation(this); } }
        public bool AllowEdit { get { return !m_sh.ProtectContents || !Convert.ToBoolean(Locked is DBNull ? true : Locked); } }

        /// <summary>Copies to Destination, or to the application's clipboard.</summary>
        public object Copy(object Destination = null)
        {
            Range d = Destination as Range;
            if (d == null) { Application.CutCopyRange = this; Application.CutCopyMode = XlCutCopyMode.xlCopy; return true; }
            Xr.CopyTo(d.m_sh.Xl.Cell(d.Row, d.Column));
            d.Changed();
            return true;
        }

        /// <summary>Pastes the clipboard's values or formats (or both) onto this range.</summary>
        public object PasteSpecial(object Paste = null, object Operation = null, object SkipBlanks = null, object Transpose = null)
        {
            Range src = Application.CutCopyRange;
            if (src == null) return false;
            int what = Paste == null ? (int)XlPasteType.xlPasteAll : Convert.ToInt32(Paste);
            for (int r = 0; r <= src.LastRow - src.Row; r++)
                for (int c = 0; c <= src.LastColumn - src.Column; c++)
                {
                    IXLCell s = src.m_sh.Xl.Cell(src.Row + r, src.Column + c), t = m_sh.Xl.Cell(Row + r, Column + c);
                    if (what != (int)XlPasteType.xlPasteValues) t.Style = s.Style;
                    if (what != (int)XlPasteType.xlPasteFormats) t.Value = s.Value;
                }
            Changed();
            return true;
        }

        public object Insert(object Shift = null, object CopyOrigin = null)
        {
            bool down = IsWholeRows || Shift == null || Convert.ToInt32(Shift) == (int)XlDirection.xlDown;
            if (IsWholeRows) m_sh.Xl.Row(Row).InsertRowsAbove(LastRow - Row + 1);
            else if (IsWholeColumns) m_sh.Xl.Column(Column).InsertColumnsBefore(LastColumn - Column + 1);
            else if (down) Xr.InsertRowsAbove(LastRow - Row + 1);
            else Xr.InsertColumnsBefore(LastColumn - Column + 1);
            Changed();
            return true;
        }

        public object Delete(object Shift = null)
        {
            if (IsWholeRows) m_sh.Xl.Rows(Row, LastRow).Delete();
            else if (IsWholeColumns) m_sh.Xl.Columns(Column, LastColumn).Delete();
            else if (Shift != null && Shift != System.Type.Missing && Convert.ToInt32(Shift) == (int)XlDirection.xlToLeft) Xr.Delete(XLShiftDeletedCells.ShiftCellsLeft);
            else Xr.Delete(XLShiftDeletedCells.ShiftCellsUp);
            Changed();
            return true;
        }

        /// <summary>The first cell after After (or the first) whose text is What; Nothing when none.</summary>
        public Range Find(object What, object After = null, object LookIn = null, object LookAt = null, object SearchOrder = null, object SearchDirection = null, object MatchCase = null, object MatchByte = null, object SearchFormat = null)
        {
            string w = Convert.ToString(What);
            bool byCols = SearchOrder != null && Convert.ToInt32(SearchOrder) == (int)XlSearchOrder.xlByColumns;
            bool fmt = SearchFormat != null && Convert.ToBoolean(SearchFormat);
            CellFormat ff = Application.FindFormat;
            List<Range> cells = new List<Range>();
            if (byCols) { for (int c = Column; c <= LastColumn; c++) for (int r = Row; r <= LastRow; r++) cells.Add(new Range(m_sh, r, c, r, c)); }
            else foreach (Range x in this) cells.Add(x);
            Range after = After as Range;
            int start = 0;
            if (after != null) start = cells.FindIndex(x => x.Row == after.Row && x.Column == after.Column) + 1;
            for (int i = 0; i < cells.Count; i++)
            {
                Range x = cells[(start + i) % cells.Count];
                if (fmt && ff.MergeCells != null && Convert.ToBoolean(x.MergeCells) != Convert.ToBoolean(ff.MergeCells)) continue;
                if (fmt && ff.MergeCells != null && Convert.ToBoolean(ff.MergeCells) && (x.MergeArea.Row != x.Row || x.MergeArea.Column != x.Column)) continue;
                string t = x.First.GetFormattedString();
                if (w == "" ? true : t.IndexOf(w, StringComparison.OrdinalIgnoreCase) >= 0) return x;
            }
            return null;
        }

        /// <summary>The cells holding formulas, validation or (visible) anything; an error when none, as in Excel.</summary>
        public Range SpecialCells(XlCellType Type, object Value = null)
        {
            List<Range> hit = new List<Range>();
            foreach (Range x in IsWholeColumns || Count > 100000 ? m_sh.UsedRange : this)
            {
                bool ok;
                switch (Type)
                {
                    case XlCellType.xlCellTypeFormulas: ok = x.First.HasFormula; break;
                    case XlCellType.xlCellTypeAllValidation: ok = x.First.HasDataValidation; break;
                    case XlCellType.xlCellTypeVisible: ok = !m_sh.Xl.Row(x.Row).IsHidden && !m_sh.Xl.Column(x.Column).IsHidden; break;
                    default: ok = !x.First.IsEmpty(); break;
                }
                if (ok) hit.Add(x);
            }
            if (hit.Count == 0) throw new System.Runtime.InteropServices.COMException("No cells were found.");
            int r1 = int.MaxValue, c1 = int.MaxValue, r2 = 0, c2 = 0;
            foreach (Range x in hit) { r1 = Math.Min(r1, x.Row); c1 = Math.Min(c1, x.Column); r2 = Math.Max(r2, x.Row); c2 = Math.Max(c2, x.Column); }
            return new Range(m_sh, r1, c1, r2, c2);
        }

        /// <summary>Shows only the rows whose cell in Field equals Criteria1; no criteria shows all.</summary>
        public object AutoFilter(object Field = null, object Criteria1 = null)
        {
            int col = Column + (Field == null ? 1 : Convert.ToInt32(Field)) - 1;
            for (int r = Row + 1; r <= LastRow; r++)
            {
                bool show = Criteria1 == null || string.Equals(m_sh.Xl.Cell(r, col).GetFormattedString(), Convert.ToString(Criteria1), StringComparison.OrdinalIgnoreCase);
                if (show) m_sh.Xl.Row(r).Unhide(); else m_sh.Xl.Row(r).Hide();
            }
            m_sh.FilterMode = Criteria1 != null;
            return true;
        }

        /// <summary>In place: shows only the rows whose values match a row of the criteria range (headers by name).</summary>
        public object AdvancedFilter(XlFilterAction Action, object CriteriaRange = null, object CopyToRange = null, object Unique = null)
        {
            Range cr = CriteriaRange as Range;
            for (int r = Row + 1; r <= LastRow; r++)
            {
                bool show = cr == null;
                for (int k = cr == null ? 0 : cr.Row + 1; cr != null && k <= cr.LastRow && !show; k++)
                {
                    bool all = true;
                    for (int c = cr.Column; c <= cr.LastColumn && all; c++)
                    {
                        string head = cr.m_sh.Xl.Cell(cr.Row, c).GetFormattedString(), want = cr.m_sh.Xl.Cell(k, c).GetFormattedString();
                        if (want == "") continue;
                        for (int j = Column; j <= LastColumn; j++)
                            if (m_sh.Xl.Cell(Row, j).GetFormattedString() == head) all = m_sh.Xl.Cell(r, j).GetFormattedString() == want;
                    }
                    show = all;
                }
                if (show) m_sh.Xl.Row(r).Unhide(); else m_sh.Xl.Row(r).Hide();
            }
            m_sh.FilterMode = true;
            return true;
        }
    }

    public class Areas : IEnumerable
    {
        private readonly Range m_r;
        internal Areas(Range r) { m_r = r; }
        public int Count { get { return 1; } }
        public Range this[object Index] { get { return m_r; } }
        public IEnumerator GetEnumerator() { yield return m_r; }
    }

    public class Font
    {
        private readonly IXLRange m_r;
        internal Font(IXLRange r) { m_r = r; }
        private IXLFont F { get { return m_r.FirstCell().Style.Font; } }
        public object Bold { get { return F.Bold; } set { m_r.Style.Font.Bold = Convert.ToBoolean(value); } }
        public object Italic { get { return F.Italic; } set { m_r.Style.Font.Italic = Convert.ToBoolean(value); } }
        public object Strikethrough { get { return F.Strikethrough; } set { m_r.Style.Font.Strikethrough = Convert.ToBoolean(value); } }
        public object Subscript { get { return F.VerticalAlignment == XLFontVerticalTextAlignmentValues.Subscript; } set { if (Convert.ToBoolean(value)) m_r.Style.Font.VerticalAlignment = XLFontVerticalTextAlignmentValues.Subscript; } }
        public object Superscript { get { return F.VerticalAlignment == XLFontVerticalTextAlignmentValues.Superscript; } set { if (Convert.ToBoolean(value)) m_r.Style.Font.VerticalAlignment = XLFontVerticalTextAlignmentValues.Superscript; } }
        public object Name { get { return F.FontName; } set { m_r.Style.Font.FontName = Convert.ToString(value); } }
        public object Size { get { return F.FontSize; } set { m_r.Style.Font.FontSize = Convert.ToDouble(value); } }
        public object FontStyle { get { return (F.Bold ? "Bold " : "") + (F.Italic ? "Italic" : ""); } set { string s = Convert.ToString(value); m_r.Style.Font.Bold = s.Contains("Bold"); m_r.Style.Font.Italic = s.Contains("Italic"); } }
        public object Background { get; set; }
        /// <summary>Excel's colour number: red + green * 256 + blue * 65536.</summary>
        public object Color { get { return Interior.ToOle(F.FontColor); } set { m_r.Style.Font.FontColor = Interior.FromOle(value); } }
    }

    public class Characters
    {
        private readonly IXLRange m_r;
        internal Characters(IXLRange r) { m_r = r; }
        public Font Font { get { return new Font(m_r); } }
        public string Text { get { return m_r.FirstCell().GetString(); } set { m_r.FirstCell().Value = value; } }
    }

    public class Interior
    {
        private readonly IXLRange m_r;
        internal Interior(IXLRange r) { m_r = r; }
        internal static int ToOle(XLColor c) { try { Color x = c.Color; return x.R + x.G * 256 + x.B * 65536; } catch { return 0; } }
        internal static XLColor FromOle(object v) { int n = Convert.ToInt32(v); return XLColor.FromArgb(n & 255, (n >> 8) & 255, (n >> 16) & 255); }
        public object Color { get { return ToOle(m_r.FirstCell().Style.Fill.BackgroundColor); } set { m_r.Style.Fill.BackgroundColor = FromOle(value); } }
    }

    public class Borders
    {
        private readonly IXLRange m_r;
        internal Borders(IXLRange r) { m_r = r; }
        public Border this[XlBordersIndex Index] { get { return new Border(m_r, Index); } }
        public object LineStyle { set { foreach (XlBordersIndex i in Enum.GetValues(typeof(XlBordersIndex))) this[i].LineStyle = value; } get { return this[XlBordersIndex.xlEdgeTop].LineStyle; } }
        public object Weight { set { foreach (XlBordersIndex i in Enum.GetValues(typeof(XlBordersIndex))) this[i].Weight = value; } get { return this[XlBordersIndex.xlEdgeTop].Weight; } }
        public object Color { set { foreach (XlBordersIndex i in Enum.GetValues(typeof(XlBordersIndex))) this[i].Color = value; } get { return this[XlBordersIndex.xlEdgeTop].Color; } }
        public object ColorIndex { get; set; }
    }

    public class Border
    {
        private readonly IXLRange m_r;
        private readonly XlBordersIndex m_i;
        internal Border(IXLRange r, XlBordersIndex i) { m_r = r; m_i = i; }

        private XLBorderStyleValues Get()
        {
            IXLBorder b = m_r.FirstCell().Style.Border;
            switch (m_i)
            {
                case XlBordersIndex.xlEdgeLeft: return b.LeftBorder;
                case XlBordersIndex.xlEdgeRight: return m_r.LastCell().Style.Border.RightBorder;
                case XlBordersIndex.xlEdgeTop: return b.TopBorder;
                case XlBordersIndex.xlEdgeBottom: return m_r.LastCell().Style.Border.BottomBorder;
                case XlBordersIndex.xlInsideVertical: return b.RightBorder;
                default: return b.BottomBorder;
            }
        }

        private void Set(XLBorderStyleValues v)
        {
            IXLBorder b = m_r.Style.Border;
            switch (m_i)
            {
                case XlBordersIndex.xlEdgeLeft: b.LeftBorder = v; break;
                case XlBordersIndex.xlEdgeRight: b.RightBorder = v; break;
                case XlBordersIndex.xlEdgeTop: b.TopBorder = v; break;
                case XlBordersIndex.xlEdgeBottom: b.BottomBorder = v; break;
                case XlBordersIndex.xlInsideVertical: b.InsideBorder = v; break;
                default: b.InsideBorder = v; break;
            }
        }

        public object LineStyle
        {
            get { XLBorderStyleValues v = Get(); return v == XLBorderStyleValues.None ? (int)XlLineStyle.xlLineStyleNone : v == XLBorderStyleValues.Dashed ? (int)XlLineStyle.xlDash : v == XLBorderStyleValues.Dotted ? (int)XlLineStyle.xlDot : v == XLBorderStyleValues.Double ? (int)XlLineStyle.xlDouble : (int)XlLineStyle.xlContinuous; }
            set { int n = Convert.ToInt32(value); Set(n == (int)XlLineStyle.xlLineStyleNone ? XLBorderStyleValues.None : n == (int)XlLineStyle.xlDash ? XLBorderStyleValues.Dashed : n == (int)XlLineStyle.xlDot ? XLBorderStyleValues.Dotted : n == (int)XlLineStyle.xlDouble ? XLBorderStyleValues.Double : XLBorderStyleValues.Thin); }
        }

        /// <summary>Thin (2), medium (-4138) or thick (4).</summary>
        public object Weight
        {
            get { XLBorderStyleValues v = Get(); return v == XLBorderStyleValues.Medium ? -4138 : v == XLBorderStyleValues.Thick ? 4 : 2; }
            set { if (Get() == XLBorderStyleValues.None) return; int n = Convert.ToInt32(value); Set(n == -4138 ? XLBorderStyleValues.Medium : n == 4 ? XLBorderStyleValues.Thick : XLBorderStyleValues.Thin); }
        }

        public object Color { get; set; } = 0;
        public object ColorIndex { get; set; } = -4105;
    }

    /// <summary>The format Find looks for when its SearchFormat is True.</summary>
    public class CellFormat
    {
        public object MergeCells { get; set; }
        public void Clear() { MergeCells = null; }
    }
}

/// <summary>
/// Excel's Range.Range, Application.Application and Name.Name, which a C# class can't declare as its
/// own members; in the global namespace, so every file that names the types finds them.
/// </summary>
public static class ExcelSelfNamedMembers
{
    public static Microsoft.Office.Interop.Excel.Range Range(this Microsoft.Office.Interop.Excel.Range r, object Cell1, object Cell2 = null) { return r.SubRange(Cell1, Cell2); }
    public static Microsoft.Office.Interop.Excel.Application Application(this Microsoft.Office.Interop.Excel.Application a) { return a; }
    public static string Name(this Microsoft.Office.Interop.Excel.Name n) { return n.Name_; }
}
