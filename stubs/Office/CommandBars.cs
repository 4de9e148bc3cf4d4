// Stands in for Microsoft.Office.Core (office.dll): command bars (menus and toolbars) and their controls.
using System;
using System.Collections;
using System.Collections.Generic;

namespace Microsoft.Office.Core
{
    public enum MsoControlType
    {
        msoControlButton = 1,
        msoControlPopup = 10
    }

    public enum MsoButtonStyle
    {
        msoButtonAutomatic = 0,
        msoButtonIcon = 1,
        msoButtonCaption = 2,
        msoButtonIconAndCaption = 3
    }

    public class CommandBarControl
    {
        public int Id { get; set; }
        public string Tag { get; set; } = "";
        public string Caption { get; set; } = "";
        public string Parameter { get; set; } = "";
        public bool Enabled { get; set; } = true;
        public bool Visible { get; set; } = true;
        public bool BeginGroup { get; set; }
        internal CommandBarControls Owner;

        public void Delete(object Temporary = null)
        {
            if (Owner != null) Owner.Remove(this);
        }
    }

    public delegate void _CommandBarButtonEvents_ClickEventHandler(CommandBarButton Ctrl, ref bool CancelDefault);

    public class CommandBarButton : CommandBarControl
    {
        public MsoButtonStyle Style { get; set; }

        public event _CommandBarButtonEvents_ClickEventHandler Click;

        /// <summary>Clicks the button, as a user does.</summary>
        public void Execute()
        {
            bool cancel = false;
            if (Click != null) Click(this, ref cancel);
        }
    }

    public class CommandBarPopup : CommandBarControl
    {
        public CommandBarPopup() { Controls = new CommandBarControls(); }
        public CommandBarControls Controls { get; private set; }
    }

    public class CommandBarControls : IEnumerable
    {
        private readonly List<CommandBarControl> m_items = new List<CommandBarControl>();

        public int Count { get { return m_items.Count; } }

        public CommandBarControl this[object Index] { get { return m_items[Convert.ToInt32(Index) - 1]; } }

        public CommandBarControl Add(object Type = null, object Id = null, object Parameter = null, object Before = null, object Temporary = null)
        {
            CommandBarControl c;
            if (Type != null && Convert.ToInt32(Type) == (int)MsoControlType.msoControlPopup) c = new CommandBarPopup();
            else c = new CommandBarButton();
            if (Id != null) c.Id = Convert.ToInt32(Id);
            if (Parameter != null) c.Parameter = Parameter.ToString();
            c.Owner = this;
            int p = Before == null ? m_items.Count : Math.Min(Convert.ToInt32(Before) - 1, m_items.Count);
            m_items.Insert(p, c);
            return c;
        }

        internal void Remove(CommandBarControl c) { m_items.Remove(c); }

        internal void AddExisting(CommandBarControl c) { m_items.Add(c); }

        internal IEnumerable<CommandBarControl> All()
        {
            foreach (CommandBarControl c in m_items)
            {
                yield return c;
                CommandBarPopup p = c as CommandBarPopup;
                if (p != null)
                    foreach (CommandBarControl cc in p.Controls.All()) yield return cc;
            }
        }

        public IEnumerator GetEnumerator() { return m_items.GetEnumerator(); }
    }

    public class CommandBar
    {
        public CommandBar() { Controls = new CommandBarControls(); }
        public string Name { get; set; } = "";
        public bool Enabled { get; set; } = true;
        public bool Visible { get; set; } = true;
        public CommandBarControls Controls { get; private set; }
        internal CommandBars Owner;

        public CommandBarControl FindControl(object Type = null, object Id = null, object Tag = null, object Visible = null, object Recursive = null)
        {
            foreach (CommandBarControl c in Controls.All())
                if (CommandBars.Matches(c, Type, Id, Tag, Visible)) return c;
            return null;
        }

        public void Delete() { if (Owner != null) Owner.Remove(this); }
    }

    public class CommandBars : IEnumerable
    {
        private readonly List<CommandBar> m_bars = new List<CommandBar>();

        /// <summary>The host's menu bar, the first bar it has, and the cell's right-click menu.</summary>
        public CommandBars()
        {
            Add("Worksheet Menu Bar");
            // The cells' right-click menu with Excel's Copy (19) and Paste (22).
            CommandBar cell = Add("Cell");
            cell.Controls.Add(MsoControlType.msoControlButton, 19).Caption = "Copy";
            cell.Controls.Add(MsoControlType.msoControlButton, 22).Caption = "Paste";
        }

        public CommandBar ActiveMenuBar { get { return m_bars[0]; } }

        public int Count { get { return m_bars.Count; } }

        /// <summary>By 1-based position or by name.</summary>
        public CommandBar this[object Index]
        {
            get
            {
                string s = Index as string;
                if (s == null) return m_bars[Convert.ToInt32(Index) - 1];
                foreach (CommandBar b in m_bars)
                    if (string.Equals(b.Name, s, StringComparison.OrdinalIgnoreCase)) return b;
                throw new ArgumentException("No command bar " + s);
            }
        }

        public CommandBar Add(object Name = null, object Position = null, object MenuBar = null, object Temporary = null)
        {
            CommandBar b = new CommandBar() { Name = Name == null ? "Custom " + (m_bars.Count + 1) : Name.ToString(), Owner = this };
            m_bars.Add(b);
            return b;
        }

        internal void Remove(CommandBar b) { m_bars.Remove(b); }

        public CommandBarControl FindControl(object Type = null, object Id = null, object Tag = null, object Visible = null)
        {
            foreach (CommandBar b in m_bars)
            {
                CommandBarControl c = b.FindControl(Type, Id, Tag, Visible);
                if (c != null) return c;
            }
            return null;
        }

        /// <summary>Every control that matches, or null when none does.</summary>
        public CommandBarControls FindControls(object Type = null, object Id = null, object Tag = null, object Visible = null)
        {
            CommandBarControls r = null;
            foreach (CommandBar b in m_bars)
                foreach (CommandBarControl c in b.Controls.All())
                    if (Matches(c, Type, Id, Tag, Visible))
                    {
                        if (r == null) r = new CommandBarControls();
                        r.AddExisting(c);
                    }
            return r;
        }

        internal static bool Matches(CommandBarControl c, object Type, object Id, object Tag, object Visible)
        {
            if (Type != null && (Convert.ToInt32(Type) == (int)MsoControlType.msoControlPopup) != (c is CommandBarPopup)) return false;
            if (Id != null && c.Id != Convert.ToInt32(Id)) return false;
            if (Tag != null && c.Tag != Tag.ToString()) return false;
            if (Visible != null && Convert.ToBoolean(Visible) && !c.Visible) return false;
            return true;
        }

        public IEnumerator GetEnumerator() { return m_bars.GetEnumerator(); }
    }
}
