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
        private string m_sWorkDir = "";

        /// <summary>The work folder; by default ESDmWork in the temp folder.</summary>
        public string GetWorkDir()
        {
            return m_sWorkDir != "" ? m_sWorkDir : Path.Combine(Path.GetTempPath(), "ESDmWork");
        }

        public void SetWorkDir(string dir)
        {
            m_sWorkDir = dir ?? "";
        }
    }

    /// <summary>
    /// The document management of the session, on its settings; made while the client signs in.
    /// </summary>
    public class DmController
    {
        public DmSetting Setting { get; private set; }

        public DmController(DmSetting setting)
        {
            Setting = setting;
            Directory.CreateDirectory(setting.GetWorkDir());
        }
    }
}
