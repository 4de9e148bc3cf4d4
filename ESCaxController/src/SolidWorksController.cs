using System;
using System.Reflection;
using System.Runtime.InteropServices;
using CesCaxEventSrc;
using ESCore3.Public;

namespace ESCaxController
{
    /// <summary>
    /// Connection to one SolidWorks instance through its COM automation object and the add-in
    /// object it has loaded; the file and table calls go to the add-in, as for AutoCAD.
    /// </summary>
    public class SolidWorksController : ICaxController
    {
        private object m_oAddInObject = null;
        private object m_swApp = null;

        public int ErrNumber { get; set; }
        public string ErrDesc { get; set; }
        public string HandleOfCaxApp { get; set; }
        public int DocType { get; set; }
        public string EsCaxVersion { get; set; }

        ~SolidWorksController()
        {
            Release();
        }

        /// <summary>
        /// Gets a running SolidWorks or starts one, shows it, records its frame's window handle, then
        /// gets the add-in and passes it the data dictionary, the handle and the event source. The
        /// add-in is looked up by EsCaxVersion, as every SolidWorks release uses the same one.
        /// </summary>
        public bool ConnectApplication(bool getExistsCaxApp, string caxVersion,
                            string appName, CCaxEventSrcClass caxEventSrc, string workDir)
        {
            int step = 0;
            string progId = CaxVersion.GetProgId(DocType, caxVersion);
            string addInProgId = CaxVersion.GetAddInProgId(DocType, EsCaxVersion);
            CesDebug.UnitTest_DEBUG(string.Format(@"caxVersion={0}, progId={1}, addInProgId={2}", caxVersion, progId, addInProgId), "ces_cax_log.txt");

            if (getExistsCaxApp)
            {
                try
                {
                    m_swApp = WinCom.ComClasses.GetActiveObject(progId);
                }
                catch
                {
                }
            }

            if (m_swApp == null)
            {
                try
                {
                    m_swApp = WinCom.ComClasses.CreateInstance(WinCom.ComClasses.GetTypeFromProgID(progId));
                }
                catch
                {
                    ErrNumber = -1;
                    ErrDesc = "Cannot create object of type \"" + progId + "\"";
                    return false;
                }
            }

            try
            {
                step = 1;
                Invoke(m_swApp, "Visible", BindingFlags.SetProperty, true);

                step = 2;
                object frame = Invoke(m_swApp, "Frame", BindingFlags.InvokeMethod);
                HandleOfCaxApp = Invoke(frame, "GetHWnd", BindingFlags.InvokeMethod).ToString();

                step = 3;
                m_oAddInObject = Invoke(m_swApp, "GetAddInObject", BindingFlags.InvokeMethod, addInProgId);
                if (m_oAddInObject == null)
                {
                    ErrNumber = -1;
                    ErrDesc = "从 SolidWorks 中获取插件对象失败，请重试。";
                    return false;
                }

                step = 4;
                Invoke(m_oAddInObject, "SetDD", BindingFlags.InvokeMethod, CaxVersion.GetDD(DocType));

                step = 5;
                Invoke(m_oAddInObject, "SetCaxHandle", BindingFlags.InvokeMethod, HandleOfCaxApp);

                step = 6;
                Invoke(m_oAddInObject, "SetEventSrc", BindingFlags.InvokeMethod, caxEventSrc);
            }
            catch (Exception e)
            {
                ErrNumber = -1;
                ErrDesc = "Problem executing component: " + e.Message + ", step = " + step;
                return false;
            }
            return true;
        }

        public bool ConnIsValid()
        {
            try
            {
                Invoke(m_swApp, "RevisionNumber", BindingFlags.InvokeMethod);
                return (bool)Invoke(m_oAddInObject, "ConnIsValid", BindingFlags.GetProperty);
            }
            catch (Exception)
            {
                return false;
            }
        }

        public void Release()
        {
            try
            {
                if (m_oAddInObject != null)
                {
                    Marshal.FinalReleaseComObject(m_oAddInObject);
                    m_oAddInObject = null;
                }
            }
            catch (Exception e)
            {
                CesDebug.UnitTest_DEBUG(@"SolidWorksController::Release1() error:" + e.ToString(), "ces_cax_log.txt");
            }

            try
            {
                if (m_swApp != null)
                {
                    Marshal.FinalReleaseComObject(m_swApp);
                    m_swApp = null;
                }
            }
            catch (Exception e)
            {
                CesDebug.UnitTest_DEBUG(@"SolidWorksController::Release2() error:" + e.ToString(), "ces_cax_log.txt");
            }
        }

        public void Disconnect()
        {
            try
            {
                Invoke(m_oAddInObject, "Disconnect", BindingFlags.InvokeMethod);
            }
            catch
            {
            }
        }

        public bool CreateMenu(string menuDef)
        {
            Invoke(m_oAddInObject, "CreateMenu", BindingFlags.InvokeMethod, menuDef);
            return true;
        }

        public bool OpenFile(string filePath)
        {
            if (!System.IO.File.Exists(filePath))
            {
                ErrNumber = -1;
                ErrDesc = string.Format("{0} 不存在", filePath);
                return false;
            }
            Invoke(m_oAddInObject, "OpenFile", BindingFlags.InvokeMethod, filePath);
            return true;
        }

        public bool RefreshTable(string tableNames, string dbFileName)
        {
            Invoke(m_oAddInObject, "RefreshTable", BindingFlags.InvokeMethod, tableNames, dbFileName);
            return true;
        }

        public bool UpdateTable(string tableNames, string dbFileName)
        {
            Invoke(m_oAddInObject, "UpdateTable", BindingFlags.InvokeMethod, tableNames, dbFileName);
            return true;
        }

        public bool SaveFile(string filePath)
        {
            Invoke(m_oAddInObject, "SaveFile", BindingFlags.InvokeMethod, filePath);
            return true;
        }

        public bool CloseFile(string filePath)
        {
            Invoke(m_oAddInObject, "CloseFile", BindingFlags.InvokeMethod, filePath);
            return true;
        }

        public string GetDependencies(string filePath)
        {
            return "";
        }

        private static object Invoke(object target, string name, BindingFlags flags, params object[] args)
        {
            return target.GetType().InvokeMember(name, flags, null, target, args);
        }
    }
}
