/*
 * Drives an AutoCAD instance over COM late binding. ConnectApplication attaches to a running
 * AutoCAD or starts one, shows and maximizes it and records its window handle. It then creates a
 * companion add-in object inside AutoCAD and gives it a data-definition XML, that handle and the
 * shared event source. Every later document operation (menu creation, open, save, close, table
 * refresh and update) is forwarded by name through InvokeMember to that add-in object, so
 * ConnectApplication must have succeeded before any of them is called. Release frees both COM
 * references, and the constructor registers the object as the thread's COM message filter.
 */
using System;
using System.ComponentModel;
using System.Reflection;
using CesCaxEventSrc;
using Microsoft.Win32;
using System.Runtime.InteropServices;
using ESCore3.File;
using ESCore3.Public;

namespace ESCaxController
{
    public class AcadController : ICaxController, IMessageFilter
    {
        /// <summary>
        /// Add-in object created inside AutoCAD by GetInterfaceObject; it stays null until
        /// ConnectApplication reaches step 4, so every forwarding method needs a successful
        /// connection first.
        /// </summary>
        private object m_oAddInObject = null;
        /// <summary>
        /// AutoCAD application object, from GetActiveObject or CreateInstance; ConnIsValid reads a
        /// property from it to detect a closed application.
        /// </summary>
        private object m_acApp = null;

        /// <summary>
        /// Installs a COM message filter for the calling thread and returns the previous one; the
        /// filter only affects COM calls made from the thread that registered it.
        /// </summary>
        [DllImport("Ole32.dll")]
        private static extern int CoRegisterMessageFilter(IMessageFilter lpMessageFilter, out IMessageFilter lplpMessageFilter);

        #region property

        /// <summary>
        /// Every failure path in this class sets it to -1; ResetError sets it back to 0.
        /// </summary>
        public int ErrNumber { get; set; }
        public string ErrDesc { get; set; }
        /// <summary>
        /// Main window handle of AutoCAD in decimal string form, read from its hwnd property; the
        /// factory caches this controller under it, and it is also handed to the add-in.
        /// </summary>
        public string HandleOfCaxApp { get; set; }
        /// <summary>
        /// Set by the factory before ConnectApplication, which uses it to pick the ProgIds and the
        /// dd_{DocType}.xml file.
        /// </summary>
        public int DocType { get; set; }
        public string EsCaxVersion { get; set; }

        #endregion




        public AcadController()
        {
            // Registering here makes COM calls from the constructing thread pass through the three
            // IMessageFilter methods below; the previous filter returned in oldFilter is not kept.
            IMessageFilter oldFilter;
            if (Environment.OSVersion.Platform == PlatformID.Win32NT) // message filters are COM's, which only Windows has
                CoRegisterMessageFilter(this, out oldFilter);
        }

        /// <summary>
        /// If the owner never calls Release, the finalizer does; Release nulls each field after
        /// freeing it, so a second run does nothing more.
        /// </summary>
        ~AcadController()
        {
            Release();
        }

        #region IMessageFilter 成员

        /// <summary>
        /// Returning 0 (SERVERCALL_ISHANDLED) accepts every incoming COM call.
        /// </summary>
        int IMessageFilter.HandleInComingCall(int dwCallType, IntPtr hTaskCaller, int dwTickCount, IntPtr lpInterfaceInfo)
        {
            return 0;
        }

        /// <summary>
        /// When AutoCAD rejects a call because it is busy, returning 1000 tells COM to retry it
        /// after 1000 milliseconds instead of cancelling it; COM asks again on each new rejection,
        /// so the retries go on while AutoCAD stays busy.
        /// </summary>
        int IMessageFilter.RetryRejectedCall(IntPtr hTaskCallee, int dwTickCount, int dwRejectType)
        {
            return 1000;
        }

        int IMessageFilter.MessagePending(IntPtr hTaskCallee, int dwTickCount, int dwPendingType)
        {
            //return value:
            //PENDINGMSG_WAITNOPROCESS   - Continue to wait and do not process sent messages. 
            //PENDINGMSG_WAITDEFPROCESS  - Continue to wait and process sent messages. 
            //PENDINGMSG_CANCELCALL      - Cancel the outgoing call. 
            return 1; //PENDINGMSG_WAITNOPROCESS;
        }

        #endregion

        /// <summary>
        /// The two references are freed in separate try blocks, so a logged failure on the add-in
        /// object still lets the application object be released; FinalReleaseComObject drops the
        /// runtime wrapper's count to zero at once rather than by one.
        /// </summary>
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
                ESCore3.Public.CesDebug.UnitTest_DEBUG(@"AcadController::Release1() error:" + e.ToString(), "ces_cax_log.txt");
            }

            try
            {
                if (m_acApp != null)
                {
                    Marshal.FinalReleaseComObject(m_acApp);
                    m_acApp = null;
                }
            }
            catch (Exception e)
            {
                ESCore3.Public.CesDebug.UnitTest_DEBUG(@"AcadController::Release2() error:" + e.ToString(), "ces_cax_log.txt");
            }
        }


        /// <summary>
        /// Passes the menu definition string unchanged to the add-in's CreateMenu method and
        /// returns true unless that call throws.
        /// </summary>
        public bool CreateMenu(string menuDef)
        {
            m_oAddInObject.GetType().InvokeMember("CreateMenu", BindingFlags.InvokeMethod, null, m_oAddInObject, new object[] { menuDef });

            return true;
        }

        /// <summary>
        /// Most failures set ErrNumber to -1 and ErrDesc and return false instead of throwing. The
        /// ProgId lookups before the try block are the exception: they can throw, and those
        /// exceptions reach the caller.
        /// </summary>
        public bool ConnectApplication(bool getExistsCaxApp, string caxVersion,
                            string appName, CCaxEventSrcClass caxEventSrc, string workDir)
        {
            // Records the last stage reached so the error text names it; for example, a failure
            // while creating the add-in object yields "step = 4".
            int step = 0;
            string progId = CaxVersion.GetProgId(DocType, caxVersion);
            string addInProgId = CaxVersion.GetAddInProgId(DocType, caxVersion);
            ESCore3.Public.CesDebug.UnitTest_DEBUG(string.Format(@"caxVersion={0}, progId={1}, addInProgId={2}", caxVersion, progId, addInProgId), "ces_cax_log.txt");

            Type objType = WinCom.ComClasses.GetTypeFromProgID(progId);

            if (getExistsCaxApp) //获取已经启动的 cad 进程
            {
                // Exceptions here, such as when no instance is running, are swallowed so the code
                // falls through to starting a new instance.
                try
                {
                    m_acApp = WinCom.ComClasses.GetActiveObject(progId); //获取已经打开的 cad
                    ESCore3.Public.CesDebug.UnitTest_DEBUG(@"after GetActiveObject", "ces_cax_log.txt");
                }
                catch
                {
                }
            }

            // Reached when attaching was not requested or found nothing, so a new instance is
            // created in both cases.
            if (m_acApp == null)
            {
                try
                {
                    m_acApp = WinCom.ComClasses.CreateInstance(objType); //创建新的 cad 进程
                    ESCore3.Public.CesDebug.UnitTest_DEBUG(@"after CreateInstance", "ces_cax_log.txt");
                }
                catch
                {
                    ErrNumber = -1;
                    ErrDesc = "Cannot create object of type \"" + progId + "\"";
                    return false;
                }
            }

            if (m_acApp == null)
            {
                ErrNumber = -1;
                ErrDesc = "启动 Autocad 失败，请重试。";
                return false;
            }

            PropertyDescriptorCollection properties;
            PropertyDescriptor property;
            try
            {
                // TypeDescriptor reads the COM object's properties by name; a count of 0 means
                // none could be read.
                properties = TypeDescriptor.GetProperties(m_acApp);
                if (properties.Count == 0)
                {
                    ErrNumber = -1;
                    ErrDesc = "获取 Autocad 属性失败，请重试。";
                    return false;
                }

                step = 1;
                // Find returns null when the property is missing; SetValue then throws, and the
                // catch reports the failure with the current step.
                property = properties.Find("Visible", true);
                property.SetValue(m_acApp, true);
                ESCore3.Public.CesDebug.UnitTest_DEBUG(@"after Set Visible", "ces_cax_log.txt");

                step = 2;
                property = properties.Find("WindowState", true);
                property.SetValue(m_acApp, 3); //asMaximized=3
                ESCore3.Public.CesDebug.UnitTest_DEBUG(@"after Set WindowState", "ces_cax_log.txt");

                step = 3;
                property = properties.Find("hwnd", true);
                // The handle is kept as its string form, e.g. a handle of 263742 becomes "263742",
                // and this string is the factory's cache key.
                this.HandleOfCaxApp = property.GetValue(m_acApp).ToString();
                ESCore3.Public.CesDebug.UnitTest_DEBUG(@"after Get hwnd", "ces_cax_log.txt");

                step = 4;
                // AutoCAD creates the add-in COM object named by addInProgId inside its own
                // process; every later forwarding call in this class goes to that object.
                m_oAddInObject = m_acApp.GetType().InvokeMember("GetInterfaceObject", BindingFlags.InvokeMethod,
                                                    null, m_acApp, new object[] { addInProgId });
                if (m_oAddInObject == null)
                {
                    ErrNumber = -1;
                    ErrDesc = "从 Autocad 中获取插件对象失败，请重试。";
                    return false;
                }
                ESCore3.Public.CesDebug.UnitTest_DEBUG(@"after GetInterfaceObjec", "ces_cax_log.txt");

                string dd;
                step = 5;
                // GetDD throws when the XML file for the current UI culture and DocType is
                // missing, which lands in the catch with step 5.
                dd = CaxVersion.GetDD(DocType);
                ESCore3.Public.CesDebug.UnitTest_DEBUG(@"after GetDD", "ces_cax_log.txt");

                step = 6;
                // The add-in is set up in a fixed order: data definition, then the window handle,
                // then the shared event source through which it reports menu clicks, quits and
                // file events back to the factory.
                m_oAddInObject.GetType().InvokeMember("SetDD", BindingFlags.InvokeMethod,
                                                    null, m_oAddInObject, new object[] { dd });
                ESCore3.Public.CesDebug.UnitTest_DEBUG(@"after SetDD", "ces_cax_log.txt");

                step = 7;
                m_oAddInObject.GetType().InvokeMember("SetCaxHandle", BindingFlags.InvokeMethod,
                                                    null, m_oAddInObject, new object[] { HandleOfCaxApp });
                ESCore3.Public.CesDebug.UnitTest_DEBUG(@"after SetCaxHandle", "ces_cax_log.txt");

                step = 8;
                m_oAddInObject.GetType().InvokeMember("SetEventSrc", BindingFlags.InvokeMethod,
                                                    null, m_oAddInObject, new object[] { caxEventSrc });
                ESCore3.Public.CesDebug.UnitTest_DEBUG(@"after SetEventSrc", "ces_cax_log.txt");

                step = 9;
            }
            catch (Exception e)
            {
                ErrNumber = -1;
                ErrDesc = "Problem executing component: " + e.Message + ", step = " + step;
                // A failure at step 4 gets an extra hint appended to ErrDesc.
                if (step == 4)
                {
                    ErrDesc += ", 请用管理员身份运行一次 autocad。";
                }
                return false;
            }
            return true;
        }


        /// <summary>
        /// A missing local file sets ErrNumber to -1 and returns false without calling the add-in;
        /// otherwise the path is forwarded and exceptions from the add-in reach the caller.
        /// </summary>
        public bool OpenFile(string filePath)
        {
            if (!System.IO.File.Exists(filePath))
            {
                RaiseError(-1, string.Format("{0} 不存在", filePath));
                return false;
            }

            bool ret = true;
            m_oAddInObject.GetType().InvokeMember("OpenFile", BindingFlags.InvokeMethod,
                                                  null, m_oAddInObject, new object[] { filePath });
            return ret;
        }

        /// <summary>
        /// Forwards both arguments to the add-in's RefreshTable; returns true unless the call
        /// throws.
        /// </summary>
        public bool RefreshTable(string tableNames, string dbFileName)
        {
            bool ret = true;
            m_oAddInObject.GetType().InvokeMember("RefreshTable", BindingFlags.InvokeMethod,
                                                  null, m_oAddInObject, new object[] { tableNames, dbFileName });
            return ret;
        }

        /// <summary>
        /// Forwards both arguments to the add-in's UpdateTable; returns true unless the call
        /// throws.
        /// </summary>
        public bool UpdateTable(string tableNames, string dbFileName)
        {
            bool ret = true;
            m_oAddInObject.GetType().InvokeMember("UpdateTable", BindingFlags.InvokeMethod,
                                                  null, m_oAddInObject, new object[] { tableNames, dbFileName });
            return ret;
        }

        /// <summary>
        /// Forwards the path to the add-in's SaveFile and returns true when that call does not
        /// throw.
        /// </summary>
        public bool SaveFile(string filePath)
        {
            bool ret = true;
            m_oAddInObject.GetType().InvokeMember("SaveFile", BindingFlags.InvokeMethod,
                                                  null, m_oAddInObject, new object[] { filePath });
            if (!ret)
            {
                string errDesc = (string)m_oAddInObject.GetType().InvokeMember("errDescription", BindingFlags.GetProperty, null, m_oAddInObject, new object[] { });
                RaiseError(-1, errDesc);
            }
            return ret;
        }

        /// <summary>
        /// Forwards the path to the add-in's CloseFile and returns true when that call does not
        /// throw.
        /// </summary>
        public bool CloseFile(string filePath)
        {
            bool ret = true;
            m_oAddInObject.GetType().InvokeMember("CloseFile", BindingFlags.InvokeMethod,
                                                  null, m_oAddInObject, new object[] { filePath });
            if (!ret)
            {
                string errDesc = (string)m_oAddInObject.GetType().InvokeMember("errDescription", BindingFlags.GetProperty, null, m_oAddInObject, new object[] { });
                RaiseError(-1, errDesc);
            }
            return ret;
        }

        /// <summary>
        /// Any failure is ignored, including on a controller that never connected or whose AutoCAD
        /// has gone, so it is safe to call before Release; it does not free the COM references,
        /// which only Release does.
        /// </summary>
        public void Disconnect()
        {
            try
            {
                m_oAddInObject.GetType().InvokeMember("Disconnect", BindingFlags.InvokeMethod, null, m_oAddInObject, new object[] { });
            }
            catch
            {
            }
        }

        /// <summary>
        /// Valid only when reading AutoCAD's FullName succeeds and the add-in's ConnIsValid
        /// property returns true; any exception, such as from a closed AutoCAD or a null field
        /// before connecting, gives false. The factory relies on this to discard stale cached
        /// controllers.
        /// </summary>
        public bool ConnIsValid()
        {
            try
            {
                PropertyDescriptorCollection properties;
                properties = TypeDescriptor.GetProperties(m_acApp);
                if (properties.Count == 0)
                {
                    return false;
                }

                PropertyDescriptor property = properties.Find("FullName", true);
                string s = property.GetValue(m_acApp).ToString();


                return (bool)m_oAddInObject.GetType().InvokeMember("ConnIsValid", BindingFlags.GetProperty, null, m_oAddInObject, null);
            }
            catch (System.Exception)
            {
                return false;
            }
        }

        /// <summary>
        /// Always returns an empty string for AutoCAD files.
        /// </summary>
        public string GetDependencies(string filePath)
        {
            return "";
        }


        private void ResetError()
        {
            ErrNumber = 0;
            ErrDesc = "";
        }

        /// <summary>
        /// Only stores the error for the caller to read; it does not throw.
        /// </summary>
        private void RaiseError(int errNumber, string errDesc)
        {
            this.ErrNumber = errNumber;
            this.ErrDesc = errDesc;
        }

        /// <summary>
        /// Targets acad processes whose main window handle is 0 or equal to hwnd; a process with
        /// any other nonzero handle is skipped by the continue. A targeted process is killed when
        /// the user name of its session equals Environment.UserName.
        /// </summary>
        private static void KillAutoCad(int hwnd)
        {
            string processName = "acad";
            System.Diagnostics.Process[] processes = System.Diagnostics.Process.GetProcessesByName(processName);
            string u = Environment.UserName;
            foreach (System.Diagnostics.Process p in processes)
            {
                if (p.MainWindowHandle.ToInt32() != 0
                    && p.MainWindowHandle.ToInt32() != hwnd)
                {
                    continue;
                }
                try
                {
                    if (u == WTSHelper.GetUsernameBySessionId(p.SessionId))
                    {
                        ESCore3.Public.CesDebug.UnitTest_DEBUG("kill acad.exe,handleOfCaxApp=" + p.MainWindowHandle.ToInt32(), "ces_cax_log.txt");
                        p.Kill();
                    }
                }
                catch (Exception)
                {
                    p.Kill();
                }
            }
        }


    }
}
