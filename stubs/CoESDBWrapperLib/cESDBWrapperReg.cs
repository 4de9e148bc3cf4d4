// Stand-in for CoESDBWrapperLib.cESDBWrapperReg, the COM object through which the client registers
// its server connection for the other programs of the session (the Excel add-in, offline work). No
// other program of the session runs here: it checks the connection it is given and keeps nothing.
namespace CoESDBWrapperLib
{
    public class cESDBWrapperReg
    {
        public int errNumber;
        public string errDescription = "";

        public bool NewConn(string server, int port, string db, string token, bool isLocal, bool isWeb, string language)
        {
            return Register(server, port, db, token, isLocal, isWeb, language, "", "");
        }

        public bool SetConnInfoForOff(string server, int port, string db, string token, bool isLocal, bool isWeb, string language, string sesId, string clnVersion)
        {
            return Register(server, port, db, token, isLocal, isWeb, language, sesId, clnVersion);
        }

        /// <summary>
        /// Registers the session's connection and draws the licence's logo and text into the two
        /// windows; no licence is installed here, so nothing is drawn.
        /// </summary>
        public bool D7BD26C4C(string server, int port, object proxy, string db, string token, object dbmsType, bool isLocal, int flags,
                              string language, string sesId, string clnVersion, int hLogo, int hDesc)
        {
            return Register(server, port, db, token, isLocal, false, language, sesId, clnVersion);
        }

        private bool Register(string server, int port, string db, string token, bool isLocal, bool isWeb, string language, string sesId, string clnVersion)
        {
            errNumber = 0;
            errDescription = "";
            if (string.IsNullOrEmpty(server) || string.IsNullOrEmpty(db))
            {
                errNumber = -1;
                errDescription = "No server or database to register";
                return false;
            }
            return true;
        }
    }
}
