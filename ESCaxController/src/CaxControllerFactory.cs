/*
 * Keeps one controller per running CAD window and hands it out to callers. CreateController picks
 * the installed version from the registry and reuses a cached controller whose connection is still
 * valid. Otherwise it builds an AutoCAD or SolidWorks controller, connects it and caches it under
 * its window handle. A single event source object is shared by the add-ins, and its events are
 * re-raised through the static ClickMenu, AppQuit, FileNew and FileOpen events. Errors are
 * reported through the static ErrNumber and ErrDesc, which each CreateController call resets
 * first.
 */
using System.Collections.Generic;
using ESCore3.File;
using ESCore3.Public;
using CesCaxEventSrc;


namespace ESCaxController
{
    public static class CaxControllerFactory
    {
        public static int ErrNumber { get; set; }
        public static string ErrDesc { get; set; }

        /// <summary>
        /// Display names by docType, used only in the not-installed error message.
        /// </summary>
        private static Dictionary<int, string> m_hCaxApplicationName = new Dictionary<int, string>()
        {
            {1, "AutoCAD"}, {2, "Pro/ENGINEER"}, {3, "SolidWorks"},
        }; //arxApp.caxTypeName
        /// <summary>
        /// Handed to every add-in; its events reach the handlers below.
        /// </summary>
        private static CCaxEventSrcClass m_oCaxComEvent = NewCaxEventSrc();

        /// <summary>
        /// Subscribes the four forwarding handlers once, when the static field is initialized, so
        /// events from any add-in holding this source reach the public events below.
        /// </summary>
        private static CCaxEventSrcClass NewCaxEventSrc()
        {
            CCaxEventSrcClass src = new CCaxEventSrcClass();
            src.ClickMenu += OnCaxEventSrcClickMenu;
            src.AppQuit += OnCaxEventSrcAppQuit;
            src.FileNew += OnCaxEventSrcFileNew;
            src.FileOpen += OnCaxEventSrcFileOpen;
            return src;
        }

        #region cax event
        public delegate void ClickMenuManipulationHandler(string handleOfCaxApp, string filePathName, string menuClicked);
        public delegate void AppQuitManipulationHandler(string handleOfCaxApp);
        public delegate void FileNewManipulationHandler(string handleOfCaxApp);
        public delegate void FileOpenManipulationHandler(string handleOfCaxApp, string filePathName);

        public static event ClickMenuManipulationHandler ClickMenu;
        public static event AppQuitManipulationHandler AppQuit;
        public static event FileNewManipulationHandler FileNew;
        public static event FileOpenManipulationHandler FileOpen;

        #endregion


        /// <summary>
        /// Cached controllers keyed by HandleOfCaxApp, the CAD main window handle string. An entry
        /// leaves the cache when a lookup finds it invalid, through RemoveVisitor, or when
        /// DisconnectAll clears the cache.
        /// </summary>
        private static Dictionary<string, ICaxController> m_hControllers = new Dictionary<string, ICaxController>();

        #region public interface

        /// <summary>
        /// Picks the installed version (the requested one if installed), maps it to the add-in
        /// family, tries the cache, then creates and connects a new controller. With AutoCAD 2013
        /// and 2014 both mapping to ES_AutoCAD_19, a cached 2013 controller is returned for a 2014
        /// request when no handle is given.
        /// </summary>
        public static ICaxController CreateController(bool getExistsCaxApp, int docType,
                                  string caxVersion, string handleOfCaxApp, string workDir)
        {
            ResetError();
            ICaxController ret = null;

            string ver = CaxVersion.GetCurVer(docType, caxVersion);
            if (string.IsNullOrEmpty(ver))
            {
                RaiseError(-1, @"未从注册表中找到已安装的 " + m_hCaxApplicationName[docType]);
                return null;
            }

            string esCaxVersion = CaxVersion.CaxVersion2EsCaxVersion(docType, ver);
            if (string.IsNullOrEmpty(esCaxVersion))
            {
                RaiseError(-1, @"还不支持此版本 " + ver);
                return null;
            }

            // A handle that is not cached, or whose controller is no longer valid, does not fall
            // back to the version search; a new controller is created instead.
            if (!string.IsNullOrEmpty(handleOfCaxApp))
            {
                ret = GetVisitor(handleOfCaxApp);
                if (ret != null)
                {
                    return ret;
                }
            }
            else
            {
                ret = GetVisitor(docType, esCaxVersion);
                if (ret != null)
                {
                    return ret;
                }
            }

            // Only AutoCAD (1) and SolidWorks (3) get controllers; Pro/ENGINEER (2) ends here with
            // an error.
            if (docType == 1)
            {
                ret = new AcadController();
            }
            else if (docType == 3)
            {
                ret = new SolidWorksController();
            }
            else
            {
                RaiseError(-1, @"还不支持此cad类型 " + docType);
                return null;
            }

            // Both must be set before ConnectApplication, which reads DocType to pick ProgIds;
            // later cache searches compare both.
            ret.DocType = docType;
            ret.EsCaxVersion = esCaxVersion;
            // The resolved installed version ver is passed, not the requested caxVersion; on
            // failure the controller's error is copied into the factory's and nothing is cached.
            if (!ret.ConnectApplication(getExistsCaxApp, ver, handleOfCaxApp, m_oCaxComEvent, workDir))
            {
                RaiseError(ret.ErrNumber, ret.ErrDesc);
                return null;
            }

            // Add throws if the handle is already a key.
            m_hControllers.Add(ret.HandleOfCaxApp, ret);
            return ret;
        }

        //获取最新的版本
        public static string GetCurVer(int docType)
        {
            return CaxVersion.GetCurVer(docType, "");
        }

        /// <summary>
        /// Returns a cached controller only after ConnIsValid confirms it; a stale one is released
        /// and dropped, so the next CreateController builds a fresh one.
        /// </summary>
        public static ICaxController GetVisitor(string handleOfCaxApp)
        {
            if (!m_hControllers.ContainsKey(handleOfCaxApp))
            {
                return null;
            }

            ICaxController visitor = m_hControllers[handleOfCaxApp];
            if (!visitor.ConnIsValid())
            {
                visitor.Release();
                m_hControllers.Remove(handleOfCaxApp);
                return null;
            }

            return visitor;
        }

        //仅从controller中删除，对cax软件本身不作任何处理
        public static void RemoveVisitor(string handleOfCaxApp)
        {
            CesDebug.UnitTest_DEBUG(@"RemoveVisitor() in,handleOfCaxApp=" + handleOfCaxApp, "ces_cax_log.txt");
            // An unknown handle is ignored.
            if (!m_hControllers.ContainsKey(handleOfCaxApp))
            {
                return;
            }
            CesDebug.UnitTest_DEBUG(@"m_hControllers.ContainsKey(handleOfCaxApp)=" + m_hControllers.ContainsKey(handleOfCaxApp), "ces_cax_log.txt");
            

            ICaxController visitor = m_hControllers[handleOfCaxApp];
            visitor.Release();
            CesDebug.UnitTest_DEBUG(@"oCtrl.Release", "ces_cax_log.txt");

            m_hControllers.Remove(handleOfCaxApp);
            CesDebug.UnitTest_DEBUG(@"m_hControllers.Remove(handleOfCaxApp)", "ces_cax_log.txt");
        }

        //对与 cax 相连的所有 controller, disconnect
        public static void DisconnectAll()
        {
            if (m_hControllers.Count == 0)
            {
                return;
            }

            // Each controller is disconnected before its references are released. The cache is
            // cleared only after the loop, because removing entries while enumerating Values would
            // throw.
            foreach (ICaxController oCtrl in m_hControllers.Values)
            {
                oCtrl.Disconnect();
                oCtrl.Release();
            }
            m_hControllers.Clear();
        }

        #endregion

        #region private implements

        //取第一个满足条件的
        private static ICaxController GetVisitor(int docType, string esCaxVersion)
        {
            if (m_hControllers.Count == 0)
            {
                return null;
            }

            // The values are copied to a list first because stale controllers are removed from
            // m_hControllers inside the loop, which would otherwise break the enumeration.
            foreach (ICaxController visitor in new List<ICaxController>(m_hControllers.Values))
            {
                if (visitor.DocType == docType && visitor.EsCaxVersion == esCaxVersion)
                {
                    if (!visitor.ConnIsValid())
                    {
                        visitor.Release();
                        m_hControllers.Remove(visitor.HandleOfCaxApp);
                        continue;
                    }
                    return visitor;
                }
            }
            return null;
        }

        #region cax event handler

        /// <summary>
        /// This and the three handlers below pass their arguments unchanged to the matching public
        /// static event.
        /// </summary>
        private static void OnCaxEventSrcClickMenu(string handleOfCaxApp, string filePathName, string menuClicked)
        {
            ClickMenu(handleOfCaxApp, filePathName, menuClicked);
        }

        private static void OnCaxEventSrcAppQuit(string handleOfCaxApp)
        {
            CesDebug.UnitTest_DEBUG(@"OnCaxEventSrcAppQuit", "ces_cax_log.txt");
            AppQuit(handleOfCaxApp);
        }

        private static void OnCaxEventSrcFileNew(string handleOfCaxApp)
        {
            FileNew(handleOfCaxApp);
        }


        private static void OnCaxEventSrcFileOpen(string handleOfCaxApp, string filePathName)
        {
            CesDebug.UnitTest_DEBUG(@"OnCaxEventSrcFileOpen", "ces_cax_log.txt");
            FileOpen(handleOfCaxApp, filePathName);
        }


        #endregion


        #region error

        private static void ResetError()
        {
            ErrNumber = 0;
            ErrDesc = "";
        }

        /// <summary>
        /// Overwrites both static error fields; callers read them after CreateController returns
        /// null.
        /// </summary>
        private static void RaiseError(int errNumber, string errDesc)
        {
            ErrNumber = errNumber;
            ErrDesc = errDesc;
        }

        #endregion

        #endregion
    }
}
