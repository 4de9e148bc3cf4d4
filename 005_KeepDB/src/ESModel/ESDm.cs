using System;
using System.IO;

namespace ESDm
{
    /// <summary>
    /// The document management settings of this client: the local folder documents are checked
    /// out to.
    /// </summary>
    public class DmSetting
    {
        /// <summary>The work folder: ESDmWork in the temp folder.</summary>
        public string GetWorkDir()
        {
            return Path.Combine(Path.GetTempPath(), "ESDmWork");
        }
    }

    /// <summary>
    /// The document management of the session, on its settings; made while the client signs in.
    /// </summary>
    public class DmController
    {
        private readonly DmSetting m_oSetting;

        public DmController(DmSetting setting)
        {
            m_oSetting = setting;
            Directory.CreateDirectory(setting.GetWorkDir());
        }
    }
}
