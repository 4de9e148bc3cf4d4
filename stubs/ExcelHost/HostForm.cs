// Stands in for the Excel program's window: the add-in's ribbon, the active sheet's cells, and a log of
// what the host called.
using System;
using System.Collections.Generic;
using System.Drawing;
using System.Windows.Forms;
using Excel = Microsoft.Office.Interop.Excel;

namespace ExcelHost
{
    public class HostForm : Form
    {
        private readonly AddinHost m_oHost;
        private readonly TabControl m_oTabs = new TabControl() { Dock = DockStyle.Top, Height = 170 };
        private readonly DataGridView m_oGrid = new DataGridView() { Dock = DockStyle.Fill, AllowUserToAddRows = false, RowHeadersWidth = 50 };
        private readonly Label m_oBook = new Label() { Dock = DockStyle.Top, Height = 22, TextAlign = ContentAlignment.MiddleLeft };
        private readonly ListBox m_oLog = new ListBox() { Dock = DockStyle.Bottom, Height = 110, IntegralHeight = false };
        private readonly Dictionary<string, Control> m_oShown = new Dictionary<string, Control>();
        private readonly List<TabPage> m_oPages = new List<TabPage>();
        private readonly HashSet<TabPage> m_oHiddenTabs = new HashSet<TabPage>();
        private readonly Queue<string> m_oScript;
        private readonly bool m_bQuit;
        private bool m_bFilling;

        public HostForm(AddinHost host, IEnumerable<string> clicks, bool quit)
        {
            m_oHost = host;
            m_oScript = new Queue<string>(clicks);
            m_bQuit = quit;
            Text = "Excel (stand-in)";
            ClientSize = new Size(1000, 620);
            MenuStrip menu = new MenuStrip();
            ToolStripMenuItem file = new ToolStripMenuItem("File");
            file.DropDownItems.Add("New workbook", null, delegate { Run(() => m_oHost.App.Workbooks.Add()); });
            file.DropDownItems.Add("Save workbook", null, delegate { Run(() => { if (m_oHost.App.ActiveWorkbook != null) m_oHost.App.ActiveWorkbook.Save(); }); });
            file.DropDownItems.Add("Close workbook", null, delegate { Run(() => { if (m_oHost.App.ActiveWorkbook != null) m_oHost.App.ActiveWorkbook.Close(false); }); });
            file.DropDownItems.Add("Exit", null, delegate { Close(); });
            menu.Items.Add(file);
            for (int c = 1; c <= 8; c++) m_oGrid.Columns.Add("C" + c, ((char)('A' + c - 1)).ToString());
            m_oGrid.Rows.Add(20);
            for (int r = 0; r < 20; r++) m_oGrid.Rows[r].HeaderCell.Value = (r + 1).ToString();
            m_oGrid.CellEndEdit += Grid_CellEndEdit;
            m_oGrid.CellEnter += delegate (object s, DataGridViewCellEventArgs e) { if (!m_bFilling && Sheet() != null) Run(() => Sheet().Cells[e.RowIndex + 1, e.ColumnIndex + 1].Select()); };
            m_oGrid.MouseUp += delegate { if (!m_bFilling && Sheet() != null && m_oGrid.SelectedCells.Count > 1) Run(SelectBlock); };
            Controls.Add(m_oGrid);
            Controls.Add(m_oBook);
            Controls.Add(m_oTabs);
            Controls.Add(m_oLog);
            Controls.Add(menu);
            MainMenuStrip = menu;
            m_oHost.Invalidated += delegate (string id) { if (id == null) RefreshRibbon(); else RefreshControl(id); };
            m_oHost.App.Hwnd = Handle.ToInt32();
            m_oHost.App.Visible = true;
        }

        /// <summary>A block of cells selected with the mouse (shift-click or drag) is the sheet's selection.</summary>
        private void SelectBlock()
        {
            int r1 = int.MaxValue, c1 = int.MaxValue, r2 = 0, c2 = 0;
            foreach (DataGridViewCell c in m_oGrid.SelectedCells) { r1 = Math.Min(r1, c.RowIndex); c1 = Math.Min(c1, c.ColumnIndex); r2 = Math.Max(r2, c.RowIndex); c2 = Math.Max(c2, c.ColumnIndex); }
            Sheet().Range(Sheet().Cells[r1 + 1, c1 + 1], Sheet().Cells[r2 + 1, c2 + 1]).Select();
        }

        private Excel.Worksheet Sheet() { return m_oHost.App.ActiveWorkbook == null ? null : (Excel.Worksheet)m_oHost.App.ActiveSheet; }

        protected override void OnShown(EventArgs e)
        {
            base.OnShown(e);
            Run(() =>
            {
                m_oHost.Start();
                if (m_oHost.App.Workbooks.Count == 0) m_oHost.App.Workbooks.Add();
                BuildRibbon();
            });
            ShowLog();
            ShowBook();
            if (m_oScript.Count > 0 || m_bQuit)
            {
                Timer t = new Timer() { Interval = 1500 };
                t.Tick += delegate
                {
                    t.Stop();
                    if (m_oScript.Count > 0)
                    {
                        string id = m_oScript.Dequeue();
                        RibbonItem it = m_oHost.Item(id);
                        if (it == null) Note("no control " + id); else Run(() => m_oHost.Click(it));
                        t.Start();
                    }
                    else if (m_bQuit) Close();
                };
                t.Start();
            }
        }

        protected override void OnFormClosing(FormClosingEventArgs e)
        {
            bool stopped = true;
            Run(() => stopped = m_oHost.Stop());
            e.Cancel = !stopped;
            base.OnFormClosing(e);
        }

        private void Note(string s) { m_oHost.Log.Add(s); Console.WriteLine("[host] " + s); }

        /// <summary>A command or event of the add-in is running (Excel ends only after it, when it quits Excel).</summary>
        internal bool Running { get { return m_iRunning > 0; } }
        private int m_iRunning;

        private void Run(Action a)
        {
            m_iRunning++;
            try { a(); }
            catch (Exception ex)
            {
                Exception inner = ex is System.Reflection.TargetInvocationException && ex.InnerException != null ? ex.InnerException : ex;
                Note("error: " + inner.GetType().Name + ": " + inner.Message);
            }
            finally { m_iRunning--; }
            ShowLog();
            ShowBook();
        }

        private void ShowLog()
        {
            m_oLog.BeginUpdate();
            m_oLog.Items.Clear();
            foreach (string s in m_oHost.Log) m_oLog.Items.Add(s);
            m_oLog.EndUpdate();
            if (m_oLog.Items.Count > 0) m_oLog.TopIndex = m_oLog.Items.Count - 1;
        }

        private void ShowBook()
        {
            Excel.Worksheet sh = Sheet();
            m_oBook.Text = sh == null ? "(no workbook)" : m_oHost.App.ActiveWorkbook.Name + " - " + sh.Name + "   (" + m_oHost.App.Workbooks.Count + " open)";
            m_bFilling = true;
            for (int r = 0; r < 20; r++)
                for (int c = 0; c < 8; c++)
                    m_oGrid.Rows[r].Cells[c].Value = sh == null ? null : sh.Cells[r + 1, c + 1].Text;
            m_bFilling = false;
        }

        private void Grid_CellEndEdit(object sender, DataGridViewCellEventArgs e)
        {
            object v = m_oGrid.Rows[e.RowIndex].Cells[e.ColumnIndex].Value;
            double d;
            object val = v == null ? null : double.TryParse(v.ToString(), out d) ? (object)d : v.ToString();
            Run(() => Sheet().Cells[e.RowIndex + 1, e.ColumnIndex + 1].Value = val);
        }

        private void BuildRibbon()
        {
            m_oTabs.TabPages.Clear();
            m_oShown.Clear();
            m_oPages.Clear();
            if (m_oHost.Root == null) return;
            foreach (RibbonItem tabs in m_oHost.Root.Children)
                foreach (RibbonItem tabsOrCmds in tabs.Children)
                    foreach (RibbonItem tab in tabsOrCmds.Children)
                    {
                        if (tab.Kind != "tab") continue;
                        TabPage page = new TabPage() { Tag = tab };
                        FlowLayoutPanel groups = new FlowLayoutPanel() { Dock = DockStyle.Fill, AutoScroll = true };
                        page.Controls.Add(groups);
                        foreach (RibbonItem grp in tab.Children)
                        {
                            GroupBox box = new GroupBox() { AutoSize = true, AutoSizeMode = AutoSizeMode.GrowAndShrink, Tag = grp, Padding = new Padding(3, 3, 3, 3) };
                            FlowLayoutPanel btns = new ButtonColumns() { AutoSize = true, AutoSizeMode = AutoSizeMode.GrowAndShrink, Location = box.DisplayRectangle.Location, FlowDirection = FlowDirection.TopDown, WrapContents = true, MaximumSize = new Size(0, 110) };
                            box.Controls.Add(btns);
                            foreach (RibbonItem b in grp.Children) btns.Controls.Add(MakeButton(b));
                            groups.Controls.Add(box);
                            m_oShown[grp.Key] = box;
                        }
                        m_oShown[tab.Key] = page;
                        m_oPages.Add(page);
                    }
            RefreshRibbon();
        }

        /// <summary>A group's buttons in columns as wide as the columns they fill: Mono sizes a wrapping top-down flow as one
        /// column, and its group clipped the columns past the second (the design bar's TmpAuth ... AllActions).</summary>
        private class ButtonColumns : FlowLayoutPanel
        {
            protected override void OnLayout(LayoutEventArgs e)
            {
                base.OnLayout(e);
                int w = 0;
                foreach (Control c in Controls) if (c.Visible) w = Math.Max(w, c.Right + c.Margin.Right);
                if (MinimumSize.Width != w) MinimumSize = new Size(w, 0);
            }
        }

        private Button MakeButton(RibbonItem b)
        {
            Button btn = new Button() { AutoSize = true, Tag = b, Name = b.Key };
            if (b.Attr("size") == "large") btn.Font = new Font(btn.Font, FontStyle.Bold);
            Run(() => { btn.Image = m_oHost.Image(b); if (btn.Image != null) btn.TextImageRelation = TextImageRelation.ImageBeforeText; });
            btn.Click += delegate
            {
                if (b.Kind == "dynamicMenu")
                {
                    ContextMenuStrip cm = new ContextMenuStrip();
                    Run(() =>
                    {
                        foreach (RibbonItem it in m_oHost.Content(b).Children)
                        {
                            RibbonItem entry = it;
                            cm.Items.Add(m_oHost.Label(entry), null, delegate { Run(() => m_oHost.Click(entry)); });
                        }
                    });
                    if (cm.Items.Count == 0) cm.Items.Add("(empty)").Enabled = false;
                    cm.Show(btn, new Point(0, btn.Height));
                }
                else Run(() => m_oHost.Click(b));
            };
            m_oShown[b.Key] = btn;
            return btn;
        }

        /// <summary>Asks every label and visibility again; tabs whose getVisible says no leave the strip.</summary>
        private void RefreshRibbon()
        {
            List<string> keys = new List<string>(m_oShown.Keys);
            foreach (string k in keys) RefreshControl(k);
            m_oTabs.TabPages.Clear();
            foreach (TabPage p in m_oPages)
                if (!m_oHiddenTabs.Contains(p)) m_oTabs.TabPages.Add(p);
            foreach (TabPage p in m_oTabs.TabPages)
                if (((RibbonItem)p.Tag).Id != null) { m_oTabs.SelectedTab = p; break; }
        }

        private void RefreshControl(string id)
        {
            Control c;
            if (!m_oShown.TryGetValue(id, out c)) return;
            RibbonItem it = (RibbonItem)c.Tag;
            Run(() =>
            {
                string label = m_oHost.Label(it);
                bool visible = m_oHost.Visible(it);
                c.Text = label;
                TabPage p = c as TabPage;
                if (p == null) c.Visible = visible;
                else if (visible) m_oHiddenTabs.Remove(p);
                else m_oHiddenTabs.Add(p);
            });
        }
    }
}
