// Stands in for Microsoft.Office.Interop.Excel: a worksheet, its cells and ranges, on a ClosedXML sheet.
using System;
using System.Collections;
using ClosedXML.Excel;

namespace Microsoft.Office.Interop.Excel
{
    public enum XlSheetVisibility
    {
        xlSheetVisible = -1,
        xlSheetHidden = 0,
        xlSheetVeryHidden = 2
    }

    public partial class Worksheet
    {
        internal readonly IXLWorksheet Xl;
        private readonly Workbook m_wb;

        internal Worksheet(Workbook wb, IXLWorksheet x) { m_wb = wb; Xl = x; Shapes = new Shapes(this); }

        public Shapes Shapes { get; private set; }

        /// <summary>The cell at a point given in points from the sheet's top left corner.</summary>
        internal Range CellAt(double left, double top)
        {
            int r = 1, c = 1;
            for (double y = Xl.Row(1).Height; y <= top; y += Xl.Row(r).Height) r++;
            for (double x = Microsoft.Office.Interop.Excel.Range.ColPoints(Xl, 1); x <= left + 0.001; x += Microsoft.Office.Interop.Excel.Range.ColPoints(Xl, c)) c++;
            return new Range(this, r, c, r, c);
        }

        public Workbook Parent { get { return m_wb; } }
        public Application Application { get { return m_wb.Application; } }
        public string Name { get { return Xl.Name; } set { Xl.Name = value; } }
        public int Index { get { return m_wb.Worksheets.IndexOf(this); } }
        public string CodeName { get { return "Sheet" + Index; } }

        public XlSheetVisibility Visible
        {
            get { return Xl.Visibility == XLWorksheetVisibility.Visible ? XlSheetVisibility.xlSheetVisible : Xl.Visibility == XLWorksheetVisibility.Hidden ? XlSheetVisibility.xlSheetHidden : XlSheetVisibility.xlSheetVeryHidden; }
            set { Xl.Visibility = value == XlSheetVisibility.xlSheetVisible ? XLWorksheetVisibility.Visible : value == XlSheetVisibility.xlSheetHidden ? XLWorksheetVisibility.Hidden : XLWorksheetVisibility.VeryHidden; }
        }

        public bool ProtectContents { get { return Xl.IsProtected; } }

        public void Protect(object Password = null) { if (!Xl.IsProtected) Xl.Protect(Password as string); }

        public void Unprotect(object Password = null) { if (Xl.IsProtected) Xl.Unprotect(Password as string); }

        /// <summary>All cells of the sheet; Cells[r, c] is one cell.</summary>
        public Range Cells { get { return new Range(this, 1, 1, XLHelper.MaxRowNumber, XLHelper.MaxColumnNumber); } }

        public Range UsedRange
        {
            get
            {
                IXLRange u = Xl.RangeUsed();
                if (u == null) return new Range(this, 1, 1, 1, 1);
                return new Range(this, u.FirstRow().RowNumber(), u.FirstColumn().ColumnNumber(), u.LastRow().RowNumber(), u.LastColumn().ColumnNumber());
            }
        }

        /// <summary>A range by address ("A1", "B2:C5") or by its two corner cells.</summary>
        public Range Range(object Cell1, object Cell2 = null)
        {
            Range a = Cell1 as Range ?? FromAddress(Cell1.ToString());
            if (Cell2 == null) return a;
            Range b = Cell2 as Range ?? FromAddress(Cell2.ToString());
            return new Range(this, Math.Min(a.Row, b.Row), Math.Min(a.Column, b.Column), Math.Max(a.LastRow, b.LastRow), Math.Max(a.LastColumn, b.LastColumn));
        }

        private Range FromAddress(string address)
        {
            IXLRange r = Xl.Range(address.Replace("$", ""));
            return new Range(this, r.FirstRow().RowNumber(), r.FirstColumn().ColumnNumber(), r.LastRow().RowNumber(), r.LastColumn().ColumnNumber());
        }

        public void Activate()
        {
            m_wb.Activate();
            m_wb.SetActive(this);
        }

        public void Select(object Replace = null) { Activate(); }
    }

    public partial class Range : IEnumerable
    {
        private readonly Worksheet m_sh;

        internal Range(Worksheet sh, int r1, int c1, int r2, int c2)
        {
            m_sh = sh;
            Row = r1; Column = c1; LastRow = r2; LastColumn = c2;
        }

        public Worksheet Worksheet { get { return m_sh; } }

        /// <summary>The defined name (the sheet's, else the workbook's) that refers to exactly this range; an error when none does.</summary>
        public object Name
        {
            get
            {
                foreach (Names ns in new[] { m_sh.Names, m_sh.Parent.Names })
                    foreach (Name n in ns)
                    {
                        Range r;
                        try { r = n.RefersToRange; } catch (System.Runtime.InteropServices.COMException) { continue; }
                        if (r.Worksheet.Name == m_sh.Name && r.Row == Row && r.Column == Column && r.LastRow == LastRow && r.LastColumn == LastColumn) return n;
                    }
                throw new System.Runtime.InteropServices.COMException("The range has no name.");
            }
        }
        public Worksheet Parent { get { return m_sh; } }
        public Application Application { get { return m_sh.Application; } }
        public int Row { get; private set; }
        public int Column { get; private set; }
        internal int LastRow { get; private set; }
        internal int LastColumn { get; private set; }
        /// <summary>The cells, or the rows of Rows and the columns of Columns, as Excel counts them.</summary>
        public int Count { get { return m_iBy == 1 ? LastRow - Row + 1 : m_iBy == 2 ? LastColumn - Column + 1 : (LastRow - Row + 1) * (LastColumn - Column + 1); } }
        private int m_iBy;
        public Range Rows { get { return new Range(m_sh, Row, Column, LastRow, LastColumn) { m_iBy = 1 }; } }
        public Range Columns { get { return new Range(m_sh, Row, Column, LastRow, LastColumn) { m_iBy = 2 }; } }
        public Range Cells { get { return this; } }

        /// <summary>The cell at the 1-based row and column inside this range.</summary>
        public Range this[object RowIndex, object ColumnIndex = null]
        {
            get
            {
                if (ColumnIndex == null)
                {
                    // One index counts the cells row by row; of Rows or Columns it is the row or column.
                    int i = Convert.ToInt32(RowIndex) - 1, w = LastColumn - Column + 1;
                    if (m_iBy == 1) return new Range(m_sh, Row + i, Column, Row + i, LastColumn);
                    if (m_iBy == 2) return new Range(m_sh, Row, Column + i, LastRow, Column + i);
                    return this[i / w + 1, i % w + 1];
                }
                int r = Row + Convert.ToInt32(RowIndex) - 1, c = Column + Convert.ToInt32(ColumnIndex) - 1;
                return new Range(m_sh, r, c, r, c);
            }
        }

        /// <summary>A1 style, absolute unless told otherwise.</summary>
        public string Address(object RowAbsolute = null, object ColumnAbsolute = null, object ReferenceStyle = null, object External = null, object RelativeTo = null)
        {
            bool ra = RowAbsolute == null || Convert.ToBoolean(RowAbsolute), ca = ColumnAbsolute == null || Convert.ToBoolean(ColumnAbsolute);
            Func<int, int, string> one = (r, c) => (ca ? "$" : "") + XLHelper.GetColumnLetterFromNumber(c) + (ra ? "$" : "") + r;
            string a = one(Row, Column);
            if (Count > 1) a += ":" + one(LastRow, LastColumn);
            if (External != null && Convert.ToBoolean(External)) a = "[" + m_sh.Parent.Name + "]" + m_sh.Name + "!" + a;
            return a;
        }

        private IXLCell Cell(int r, int c) { return m_sh.Xl.Cell(r, c); }

        private static object Get(IXLCell x)
        {
            if (x.IsEmpty()) return null;
            XLCellValue v = x.Value;
            switch (v.Type)
            {
                case XLDataType.Number: return v.GetNumber();
                case XLDataType.Boolean: return v.GetBoolean();
                case XLDataType.DateTime: return v.GetDateTime();
                case XLDataType.TimeSpan: return v.GetTimeSpan();
                default: return v.ToString();
            }
        }

        private static void Put(IXLCell x, object v)
        {
            if (v == null) x.Clear(XLClearOptions.Contents);
            else if (v is string && ((string)v).StartsWith("=")) x.FormulaA1 = ((string)v).Substring(1);
            else x.Value = XLCellValue.FromObject(v);
        }

        /// <summary>One cell gives its value, several an array [1..rows, 1..cols]; setting writes every cell and tells the add-in.</summary>
        public object Value
        {
            get
            {
                if (Count == 1) return Get(Cell(Row, Column));
                object[,] a = (object[,])Array.CreateInstance(typeof(object), new[] { LastRow - Row + 1, LastColumn - Column + 1 }, new[] { 1, 1 });
                for (int r = Row; r <= LastRow; r++)
                    for (int c = Column; c <= LastColumn; c++) a[r - Row + 1, c - Column + 1] = Get(Cell(r, c));
                return a;
            }
            set
            {
                object[,] a = value as object[,];
                for (int r = Row; r <= LastRow; r++)
                    for (int c = Column; c <= LastColumn; c++)
                        Put(Cell(r, c), a == null ? value : a[r - Row + a.GetLowerBound(0), c - Column + a.GetLowerBound(1)]);
                m_sh.Parent.Saved = false;
                m_sh.Application.RaiseSheetChange(m_sh, this);
            }
        }

        public object Value2 { get { return Value; } set { Value = value; } }

        public string Text { get { return Cell(Row, Column).GetFormattedString(); } }

        public string Formula
        {
            get { IXLCell x = Cell(Row, Column); return x.HasFormula ? "=" + x.FormulaA1 : x.GetString(); }
            set { Value = value; }
        }

        public bool HasFormula { get { return Cell(Row, Column).HasFormula; } }

        public void ClearContents() { Value = null; }

        /// <summary>The merged area holding the first cell, or that cell when it is not merged.</summary>
        public Range MergeArea
        {
            get
            {
                foreach (IXLRange m in m_sh.Xl.MergedRanges)
                {
                    int r1 = m.FirstRow().RowNumber(), c1 = m.FirstColumn().ColumnNumber(), r2 = m.LastRow().RowNumber(), c2 = m.LastColumn().ColumnNumber();
                    if (Row >= r1 && Row <= r2 && Column >= c1 && Column <= c2) return new Range(m_sh, r1, c1, r2, c2);
                }
                return new Range(m_sh, Row, Column, Row, Column);
            }
        }

        public object MergeCells
        {
            get { return MergeArea.Count > 1; }
            set { if (Convert.ToBoolean(value)) Merge(); else { m_sh.Xl.Range(Row, Column, LastRow, LastColumn).Unmerge(); m_sh.Parent.Saved = false; } }
        }

        public void Merge(object Across = null) { m_sh.Xl.Range(Row, Column, LastRow, LastColumn).Merge(); m_sh.Parent.Saved = false; }

        public void Select() { m_sh.Activate(); m_sh.Application.Select(this); }

        public IEnumerator GetEnumerator()
        {
            for (int r = Row; r <= LastRow; r++)
                for (int c = Column; c <= LastColumn; c++) yield return new Range(m_sh, r, c, r, c);
        }
    }
}
