/*
 * Static diagnostic helpers that write timestamped trace and timing lines through
 * System.Diagnostics.Trace, and separately append lines to a unit-test log file. SetLogFile or
 * BeginLog attaches a file listener; until one runs, Trace output reaches only the listeners
 * already registered. All state is static and shared by every caller: an init time point, a
 * previous time point, a breadcrumb of nested function names, and a counter. Elapsed times are
 * TimeCounter.GetExactNow tick differences divided by 10000 to give milliseconds, and every
 * measurement moves the previous time point to the moment it was taken.
 */
using System;
using System.Diagnostics;
using System.IO;

namespace ESCore3.Public
{
    public class CesDebug
    {
        private enum CES_DEBUG_INFO
        {
            kInfoTrace,
            kInfoDebug,
            kInfoError,
        }

        /// <summary>
        /// Path of the most recent SetLogFile call; UnitTest_DEBUG does not use it.
        /// </summary>
        public static string m_sLogFilePath = "c:\\1\\ces_cax_log.txt";
        private static StreamWriter m_oTraceLog;      //either from file system or c: .
        private static TextWriterTraceListener m_oListener;
        /// <summary>
        /// Breadcrumb of entered function names joined by " &gt;&gt; ", for example "Load &gt;&gt;
        /// Parse".
        /// </summary>
        private static string m_sFnNameLst = "";
        /// <summary>
        /// Both time points start at type initialization, so spans taken before any SetTimePoint
        /// count from then.
        /// </summary>
        private static long m_lInitTimePoint = TimeCounter.GetExactNow().Ticks;
        private static long m_lPrevTimePoint = TimeCounter.GetExactNow().Ticks;
        private static int m_iCounter = 0;

        private CesDebug()
        {
        }

        /// <summary>
        /// Appends fnName to the breadcrumb; with getPrevSpan it logs the time since the previous
        /// point, otherwise the time since the init point.
        /// </summary>
        public static void FnTraceIn(string fnName, bool getPrevSpan = false)
        {
            if (!string.IsNullOrEmpty(m_sFnNameLst))
                m_sFnNameLst = m_sFnNameLst + " >> ";
            m_sFnNameLst = m_sFnNameLst + fnName;
            Indent();
            if (getPrevSpan)
                GetTimeSpanFromPrev(m_sFnNameLst + " .. BEGIN");
            else
                GetTimeSpanFromInit(m_sFnNameLst + " --> START EXECUTE TIME");
        }

        public static void FnTraceOut(string fnName, bool getPrevSpan = false)
        {
            if (getPrevSpan)
            {
                GetTimeSpanFromPrev(m_sFnNameLst + " <<<< END");
            }
            else
            {
                GetTimeSpanFromInit(m_sFnNameLst + " <<<< EXECUTE TIME TOTAL");
            }
            Unindent();
            // Only the last " >> fnName" is removed. For example, "A >> B >> C" with fnName "B"
            // becomes "A >> C", and with fnName "C" becomes "A >> B".
            int length = m_sFnNameLst.LastIndexOf(" >> " + fnName);
            // A name with no leading separator, such as the first entry, or a name that is not in
            // the list, empties the whole breadcrumb.
            if (length < 0)
            {
                m_sFnNameLst = "";
                return;
            }
            m_sFnNameLst = m_sFnNameLst.Substring(0, length) + m_sFnNameLst.Substring(length + (" >> " + fnName).Length);
        }

        public static void SetTimePoint()
        {
            SetTimePoint("");
            // Clears the breadcrumb after logging, so the next FnTraceIn starts a fresh chain.
            m_sFnNameLst = "";
        }

        public static void SetTimePoint(string note)
        {
            // Sets the init and previous points from two separate readings, so both spans start at
            // almost the same moment.
            DateTime counter = TimeCounter.GetExactNow();
            m_lInitTimePoint = counter.Ticks;
            DateTime prevCounter = TimeCounter.GetExactNow();
            m_lPrevTimePoint = prevCounter.Ticks;
            Trace("-------------------- PERFORMANCE: INIT POINT --- " + note + " ---", true);
        }

        public static decimal GetTimeSpanFromInit()
        {
            return GetTimeSpanFromInit("");
        }

        public static decimal GetTimeSpanFromInit(string note)
        {
            DateTime counter = TimeCounter.GetExactNow();
            // Setting the previous point here means a later GetTimeSpanFromPrev measures from this
            // call.
            m_lPrevTimePoint = counter.Ticks;
            // DateTime ticks are 100 ns, so 10000 ticks make 1 ms. For example, a 25,000,000-tick
            // difference gives 2500 ms.
            decimal num = (decimal)(m_lPrevTimePoint - m_lInitTimePoint) / 10000;
            string[] vals = new string[] { "--- TIME SPAN FROM INIT POINT: ", note, " --- ", num.ToString(), " ms" };
            Trace(string.Concat(vals), true);
            return num;
        }
        public static decimal GetTimeSpanFromPrev()
        {
            return GetTimeSpanFromPrev("");
        }
        public static decimal GetTimeSpanFromPrev(string note)
        {
            DateTime counter = TimeCounter.GetExactNow();
            long ticks = counter.Ticks;
            // The span is taken before the previous point is overwritten. Readings at ticks
            // 1,000,000 and 1,150,000 give 15 ms.
            decimal num = (decimal)(ticks - m_lPrevTimePoint) / 10000;
            m_lPrevTimePoint = ticks;
            string[] vals = new string[] { "--- TIME SPAN FROM INIT POINT: ", note, " --- ", num.ToString(), " ms" };
            Trace(string.Concat(vals), true);
            return num;
        }

        public static int SetCounter()
        {
            return SetCounter(0);
        }

        /// <summary>
        /// Replaces the counter value and returns it.
        /// </summary>
        public static int SetCounter(int num)
        {
            m_iCounter = num;
            Debug0("----- COUNTER = " + m_iCounter + " -----", false);
            return m_iCounter;
        }

        public static int AddCounter()
        {
            return AddCounter(1);
        }

        /// <summary>
        /// Adds num, which may be negative, and returns the running total.
        /// </summary>
        public static int AddCounter(int num)
        {
            m_iCounter += num;
            Debug0("----- COUNTER = " + m_iCounter + " -----", false);
            return m_iCounter;
        }

        public static void BeginLog(string filePath = "c:\\1\\ces_cax_log.txt")
        {
            bool bClear = false;
            SetLogFile(filePath, bClear);
        }

        public static void SetLogFile(string filePath, bool clearOldLog = false)
        {
            m_sLogFilePath = filePath;
            // StreamWriter's second argument is append, so clearOldLog false keeps the existing
            // file content.
            m_oTraceLog = new StreamWriter(filePath, !clearOldLog);
            m_oListener = new TextWriterTraceListener(m_oTraceLog);
            // Earlier listeners stay registered, so after repeated calls each Trace line goes to
            // every attached writer.
            System.Diagnostics.Trace.Listeners.Add(m_oListener);
        }

        /// <summary>
        /// The listener is closed, but it stays in Trace.Listeners.
        /// </summary>
        public static void StopTrace()
        {
            if (m_oListener != null)
            {
                m_oListener.Close();
            }
            if (m_oTraceLog != null)
            {
                m_oTraceLog.Close();
            }
        }

        public static void ShowLogFile()
        {
        }

        public static void Trace(string msg, bool hasTime = true)
        {
            Log(CES_DEBUG_INFO.kInfoTrace, msg, hasTime);
        }

        public static void Debug0(string msg, bool hasTime = true)
        {
        }

        public static void ErrorLog(string msg, bool hasTime = true)
        {
        }

        public static void Indent()
        {
        }

        public static void Unindent()
        {
        }

        private static void Log(CES_DEBUG_INFO infoType, string msg, bool hasTime = true)
        {
            LogToFile(infoType, msg, hasTime);
        }

        private static void LogToFile(CES_DEBUG_INFO infoType, string msg, bool hasTime = true)
        {
            string str = "";
            // With hasTime, a line reads "<now> CES_TRACE <msg>". Without it, only msg is written.
            if (hasTime)
            {
                str = str + DateTime.Now.ToString();
                if (infoType != CES_DEBUG_INFO.kInfoTrace)
                {
                    return;
                }
                str = str + " CES_TRACE ";
            }
            str = str + msg;
            // kInfoDebug lines are never written. Trace is the only caller and always passes
            // kInfoTrace.
            if (infoType == CES_DEBUG_INFO.kInfoDebug)
            {
                return;
            }
            System.Diagnostics.Trace.WriteLine(str);
            // Flushing after each line keeps the file current even if the process ends without
            // StopTrace.
            System.Diagnostics.Trace.Flush();
        }

        private static string Read(string filePath)
        {
            return "";
        }
        public static void UnitTest_DEBUG(string s = "", string fileName = Common.C_DC_LOG_FILE, bool hasNow = true, string pre = "")
        {
            StreamWriter writer = null;
            string path = Common.C_DC_LOG_PATH + fileName;
            try
            {
                // If the target directory does not exist, the method writes nothing and does not
                // create it.
                if (!Directory.Exists(Path.GetDirectoryName(path)))
                    return;
                writer = new StreamWriter(path, true);
                string stamp = !hasNow ? "" : DateTime.Now.ToString("yyyy-MM-dd HH:mm:ss");
                // With hasNow false, the line starts directly with pre, followed by " : " and the
                // message.
                writer.WriteLine(stamp + pre + " : " + s);
            }
            catch (System.Exception)
            {
            }
            finally
            {
                try
                {
                    if (writer != null)
                    {
                        writer.Close();
                    }
                }
                catch (System.Exception)
                {
                }
            }
        }

        private static void GCClear()
        {
            // The second collection reclaims objects whose finalizers ran after the first pass.
            GC.Collect();
            GC.WaitForPendingFinalizers();
            GC.Collect();
            GC.WaitForPendingFinalizers();
        }
        public static void UnitTest_TimeStart()
        {
            DateTime counter = TimeCounter.GetExactNow();
            // Marks the start point for UnitTest_TimeEnd. It shares the previous time point with
            // GetTimeSpanFromPrev, so the two calls move the same value.
            m_lPrevTimePoint = counter.Ticks;
        }

        public static void UnitTest_TimeEnd(string name = "")
        {
            DateTime counter = TimeCounter.GetExactNow();
            long ticks = counter.Ticks;
            decimal num = (decimal)(ticks - m_lPrevTimePoint) / 10000;
            m_lPrevTimePoint = ticks;
            // Dividing milliseconds by 1000 writes seconds. For example, 15,000,000 ticks give
            // 1500 ms, which is written as 1.5.
            UnitTest_DEBUG(string.Format("-------------{0}------{1}", name, num / 1000), Common.C_DC_LOG_FILE, true, "");
        }
    }
}
