// Stands in for the Excel program's add-in loading: finds a COM add-in by its ProgId (no COM registry
// under Mono), calls its IDTExtensibility2 and ribbon callbacks, and ends it.
using System;
using System.Collections.Generic;
using System.IO;
using System.Reflection;
using System.Runtime.InteropServices;
using System.Xml;
using Extensibility;
using Microsoft.Office.Core;
using Excel = Microsoft.Office.Interop.Excel;

namespace ExcelHost
{
    /// <summary>A ribbon control as the host hands it to the callbacks.</summary>
    public class RibbonControl : IRibbonControl
    {
        public RibbonControl(string id, string tag) { Id = id; Tag = tag; }
        public string Id { get; private set; }
        public object Context { get { return null; } }
        public string Tag { get; private set; }
    }

    /// <summary>One element of the ribbon XML: tab, group, button, dynamicMenu or command.</summary>
    public class RibbonItem
    {
        public string Kind;
        public string Id;
        public string IdMso;
        public XmlElement Xml;
        public RibbonItem Parent;
        public List<RibbonItem> Children = new List<RibbonItem>();
        public string Key { get { return Id ?? IdMso; } }
        public string Attr(string name) { return Xml.HasAttribute(name) ? Xml.GetAttribute(name) : null; }
    }

    public class AddinHost : IRibbonUI
    {
        private readonly string m_sProgId;
        private readonly Type m_tAddin;
        private object m_oAddin;
        private RibbonItem m_oRoot;
        private readonly Dictionary<string, RibbonItem> m_oItems = new Dictionary<string, RibbonItem>();

        public Excel.Application App { get; private set; }
        public COMAddIn ComAddIn { get; private set; }
        public string CustomUIXml { get; private set; }
        public List<string> Log = new List<string>();

        /// <summary>Raised when the add-in invalidates the ribbon (id null) or one control.</summary>
        public event Action<string> Invalidated;

        public AddinHost(Excel.Application app, string progId, string dir)
        {
            App = app;
            m_sProgId = progId;
            m_tAddin = FindByProgId(progId, dir);
            if (m_tAddin == null) throw new InvalidOperationException("No class with ProgId " + progId + " in " + dir);
        }

        /// <summary>The class that carries the ProgId, among the assemblies of dir.</summary>
        public static Type FindByProgId(string progId, string dir)
        {
            foreach (string f in Directory.GetFiles(dir, "*.dll"))
            {
                Type[] types;
                try { types = Assembly.LoadFrom(f).GetTypes(); }
                catch (ReflectionTypeLoadException ex) { types = ex.Types; }
                catch (Exception) { continue; }
                foreach (Type t in types)
                {
                    if (t == null) continue;
                    ProgIdAttribute a = (ProgIdAttribute)Attribute.GetCustomAttribute(t, typeof(ProgIdAttribute));
                    if (a != null && a.Value == progId) return t;
                }
            }
            return null;
        }

        public object Addin { get { return m_oAddin; } }
        public RibbonItem Root { get { return m_oRoot; } }

        public RibbonItem Item(string key)
        {
            RibbonItem r;
            return m_oItems.TryGetValue(key, out r) ? r : null;
        }

        private void Note(string s) { Log.Add(s); Console.WriteLine("[host] " + s); }

        /// <summary>Excel's start: the add-in connects, gives its ribbon, gets it back in onLoad and hears the start is complete.</summary>
        public void Start()
        {
            m_oAddin = Activator.CreateInstance(m_tAddin);
            ComAddIn = new COMAddIn() { ProgId = m_sProgId, Description = m_sProgId, Guid = m_tAddin.GUID.ToString("B"), Application = App };
            App.COMAddIns.Add(ComAddIn);
            IDTExtensibility2 ext = (IDTExtensibility2)m_oAddin;
            Array custom = new object[0];
            ext.OnConnection(App, ext_ConnectMode.ext_cm_Startup, ComAddIn, ref custom);
            ComAddIn.Connect = true;
            Note("OnConnection");
            IRibbonExtensibility rx = m_oAddin as IRibbonExtensibility;
            if (rx != null)
            {
                CustomUIXml = rx.GetCustomUI("Microsoft.Excel.Workbook");
                Note("GetCustomUI: " + CustomUIXml.Length + " characters");
                XmlDocument x = new XmlDocument();
                x.LoadXml(CustomUIXml);
                m_oRoot = Parse(x.DocumentElement, null);
                string onLoad = x.DocumentElement.GetAttribute("onLoad");
                if (onLoad != "") { Call(onLoad, this); Note("onLoad " + onLoad); }
            }
            ext.OnStartupComplete(ref custom);
            Note("OnStartupComplete");
        }

        /// <summary>
        /// Excel's end: the workbooks close (false when the add-in cancels one, and Excel stays), then
        /// shutdown begins and the add-in disconnects.
        /// </summary>
        public bool Stop()
        {
            if (m_oAddin == null) return true;
            App.Workbooks.Close();
            if (App.Workbooks.Count > 0) { Note("closing cancelled"); return false; }
            IDTExtensibility2 ext = (IDTExtensibility2)m_oAddin;
            Array custom = new object[0];
            ext.OnBeginShutdown(ref custom);
            Note("OnBeginShutdown");
            ext.OnDisconnection(ext_DisconnectMode.ext_dm_HostShutdown, ref custom);
            ComAddIn.Connect = false;
            ComAddIn.Object = null;
            Note("OnDisconnection; Connected() = " + Call("Connected"));
            m_oAddin = null;
            return true;
        }

        private RibbonItem Parse(XmlElement e, RibbonItem parent)
        {
            RibbonItem it = new RibbonItem() { Kind = e.LocalName, Xml = e, Parent = parent };
            if (e.HasAttribute("id")) it.Id = e.GetAttribute("id");
            if (e.HasAttribute("idMso")) it.IdMso = e.GetAttribute("idMso");
            if (it.Key != null) m_oItems[it.Key] = it;
            if (parent != null) parent.Children.Add(it);
            foreach (XmlNode n in e.ChildNodes)
                if (n is XmlElement) Parse((XmlElement)n, it);
            return it;
        }

        /// <summary>Calls a public method of the add-in by its name.</summary>
        public object Call(string method, params object[] args)
        {
            MethodInfo m = m_oAddin.GetType().GetMethod(method);
            if (m == null) throw new MissingMethodException(m_tAddin.Name, method);
            return m.Invoke(m_oAddin, args);
        }

        private IRibbonControl Control(RibbonItem it) { return new RibbonControl(it.Key, it.Attr("tag") ?? ""); }

        /// <summary>The label from getLabel, else the label attribute, else the id.</summary>
        public string Label(RibbonItem it)
        {
            string cb = it.Attr("getLabel");
            if (cb != null) return (string)Call(cb, Control(it));
            return it.Attr("label") ?? it.Key;
        }

        /// <summary>Visibility from getVisible, else the visible attribute, else shown.</summary>
        public bool Visible(RibbonItem it)
        {
            string cb = it.Attr("getVisible");
            if (cb != null) return (bool)Call(cb, Control(it));
            string v = it.Attr("visible");
            return v == null || v == "true" || v == "1";
        }

        /// <summary>The image from getImage, or null when the control has none.</summary>
        public System.Drawing.Image Image(RibbonItem it)
        {
            string cb = it.Attr("getImage");
            return cb == null ? null : (System.Drawing.Image)Call(cb, Control(it));
        }

        /// <summary>Runs the control's onAction; a command's callback may cancel Excel's own action.</summary>
        public bool Click(RibbonItem it)
        {
            string cb = it.Attr("onAction");
            if (cb == null) return false;
            Note("onAction " + cb + " (" + it.Key + ")");
            if (it.Kind == "command")
            {
                object[] a = { Control(it), false };
                Call(cb, a);
                return (bool)a[1];
            }
            Call(cb, Control(it));
            return true;
        }

        /// <summary>The items of a dynamic menu from getContent.</summary>
        public RibbonItem Content(RibbonItem it)
        {
            string xml = (string)Call(it.Attr("getContent"), Control(it));
            XmlDocument x = new XmlDocument();
            x.LoadXml(xml);
            return Parse(x.DocumentElement, null);
        }

        public void Invalidate()
        {
            Note("Invalidate");
            if (Invalidated != null) Invalidated(null);
        }

        public void InvalidateControl(string ControlID)
        {
            if (Invalidated != null) Invalidated(ControlID);
        }

        public void InvalidateControlMso(string ControlID) { InvalidateControl(ControlID); }

        public void ActivateTab(string ControlID) { }
    }
}
