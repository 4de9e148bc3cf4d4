using System;
using System.Diagnostics;

namespace ESCore3.Public
{
    /// <summary>
    /// High-resolution clock for CesDebug's time spans: the start time plus a Stopwatch's elapsed time.
    /// </summary>
    public static class TimeCounter
    {
        private static readonly DateTime m_dStart = DateTime.Now;
        private static readonly Stopwatch m_oWatch = Stopwatch.StartNew();

        public static DateTime GetExactNow()
        {
            return m_dStart + m_oWatch.Elapsed;
        }
    }
}
