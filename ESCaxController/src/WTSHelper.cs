using System;
using System.Runtime.InteropServices;

namespace ESCaxController
{
    /// <summary>
    /// Terminal-services session lookups (Wtsapi32).
    /// </summary>
    internal static class WTSHelper
    {
        private const int WTS_CURRENT_SERVER_HANDLE = 0;
        private const int WTSUserName = 5;

        [DllImport("Wtsapi32.dll")]
        private static extern bool WTSQuerySessionInformation(IntPtr hServer, int sessionId, int wtsInfoClass, out IntPtr ppBuffer, out int pBytesReturned);

        [DllImport("Wtsapi32.dll")]
        private static extern void WTSFreeMemory(IntPtr pointer);

        /// <summary>The user name signed in to the session, or "" when the lookup fails.</summary>
        public static string GetUsernameBySessionId(int sessionId)
        {
            IntPtr buffer;
            int bytes;
            string userName = "";
            if (WTSQuerySessionInformation(new IntPtr(WTS_CURRENT_SERVER_HANDLE), sessionId, WTSUserName, out buffer, out bytes))
            {
                if (bytes > 1) userName = Marshal.PtrToStringAnsi(buffer);
                WTSFreeMemory(buffer);
            }
            return userName;
        }
    }
}
