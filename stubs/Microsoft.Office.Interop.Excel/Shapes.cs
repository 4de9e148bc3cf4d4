// Stands in for Microsoft.Office.Interop.Excel: the shapes (pictures, form controls) of a worksheet.
using System;
using System.Collections;
using System.Collections.Generic;

namespace Microsoft.Office.Interop.Excel
{
    public enum XlFormControl { xlButtonControl = 0, xlCheckBox = 1, xlDropDown = 2, xlEditBox = 3, xlGroupBox = 4, xlLabel = 5, xlListBox = 6, xlOptionButton = 7, xlScrollBar = 8, xlSpinner = 9 }

    public class Shapes : IEnumerable
    {
        private readonly Worksheet m_sh;
        private readonly List<Shape> m_items = new List<Shape>();
        private int m_iNext;

        internal Shapes(Worksheet sh) { m_sh = sh; }

        public Worksheet Parent { get { return m_sh; } }
        public int Count { get { return m_items.Count; } }

        /// <summary>By 1-based position or by name.</summary>
        public Shape Item(object Index)
        {
            string s = Index as string;
            if (s == null) return m_items[Convert.ToInt32(Index) - 1];
            foreach (Shape x in m_items)
                if (string.Equals(x.Name, s, StringComparison.OrdinalIgnoreCase)) return x;
            throw new ArgumentException("No shape " + s);
        }

        [System.Runtime.CompilerServices.IndexerName("_Default")]
        public Shape this[object Index] { get { return Item(Index); } }

        private Shape Add(Shape x, string prefix)
        {
            m_iNext++;
            x.ID = m_iNext;
            x.Name = prefix + " " + m_iNext;
            m_items.Add(x);
            m_sh.Parent.Saved = false;
            return x;
        }

        public Shape AddPicture(string Filename, Microsoft.Office.Core.MsoTriState LinkToFile, Microsoft.Office.Core.MsoTriState SaveWithDocument, float Left, float Top, float Width, float Height)
        {
            Shape x = new Shape(this) { Left = Left, Top = Top, Width = Width, Height = Height, Type = LinkToFile == Microsoft.Office.Core.MsoTriState.msoTrue ? Microsoft.Office.Core.MsoShapeType.msoLinkedPicture : Microsoft.Office.Core.MsoShapeType.msoPicture, FileName = Filename };
            return Add(x, "Picture");
        }

        public Shape AddFormControl(XlFormControl Type, int Left, int Top, int Width, int Height)
        {
            Shape x = new Shape(this) { Left = Left, Top = Top, Width = Width, Height = Height, Type = Microsoft.Office.Core.MsoShapeType.msoFormControl, FormControlType = Type };
            return Add(x, Type.ToString().Substring(2));
        }

        internal void Remove(Shape x) { m_items.Remove(x); m_sh.Parent.Saved = false; }

        public IEnumerator GetEnumerator() { return m_items.ToArray().GetEnumerator(); }
    }

    public partial class Shape
    {
        private readonly Shapes m_parent;

        internal Shape(Shapes parent) { m_parent = parent; ControlFormat = new ControlFormat(); }

        public object Parent { get { return m_parent.Parent; } }
        public int ID { get; internal set; }
        public string Name { get; set; }
        public float Left { get; set; }
        public float Top { get; set; }
        public float Width { get; set; }
        public float Height { get; set; }
        public Microsoft.Office.Core.MsoShapeType Type { get; internal set; }
        public XlFormControl FormControlType { get; internal set; }
        public Microsoft.Office.Core.MsoTriState Visible { get; set; } = Microsoft.Office.Core.MsoTriState.msoTrue;
        public bool Locked { get; set; } = true;
        public string OnAction { get; set; } = "";
        public ControlFormat ControlFormat { get; private set; }
        internal string FileName { get; set; }

        /// <summary>The cell under the shape's top left corner.</summary>
        public Range TopLeftCell { get { return m_parent.Parent.CellAt(Left, Top); } }

        public void IncrementLeft(float Increment) { Left += Increment; }
        public void IncrementTop(float Increment) { Top += Increment; }
        public void Delete() { m_parent.Remove(this); }
    }

    public class ControlFormat
    {
        public bool Enabled { get; set; } = true;
        public object Value { get; set; } = 0;
    }
}
