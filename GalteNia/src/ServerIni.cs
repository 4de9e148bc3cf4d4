/*
 * Finds the configuration file, then loads server, database, test and scheduling settings through
 * the inherited modIni readers, using each listed default when a key is absent. Read throws when
 * no file is found.
 */
using System;
using System.Data.SqlTypes;
using System.IO;
using CLDBCommon;

public class ServerIni : modIni
{
    public string server;
    public int port;
    public int max_fd_size;
    public string dtcHost;
    public string dbServer;
    public int dbPort;
    public string dbUid;
    public string dbPwd;
    private string dbPwd_0;
    public string db;
    public DBMSTypes dbmsType;
    public int enablePrompt;
    public string imPort;
    public int fwInterval;
    public bool fwDisabled;
    public void Read(string iniFile)
    {
        string m_pcIniFile = this._GetIniFile(iniFile);
        // An empty result from _GetIniFile means every search location failed.
        if (m_pcIniFile == "")
        {
            throw new Exception(string.Format("配置文件[{0}]不存在，请检查!", iniFile));
        }
        // Init must come before the reads because they all use the stored path.
        Init(m_pcIniFile);

        this.server = IniRead("ServerInfo", "server", "");
        this.port = IniRead_int("ServerInfo", "port", 7777);
        this.max_fd_size = IniRead_int("ImServer", "max_fd_size", 400);
        this.dtcHost = IniRead("System", "dtcHost", "");
        this.dbmsType = (DBMSTypes)IniRead_int("Database", "dbmsType", 0);
        this.dbServer = IniRead("Database", "dbServer", "");
        this.db = IniRead("Database", "db", "");
        this.dbPort = IniRead_int("ServerInfo", "dbPort", 0);
        this.dbUid = IniRead("ServerInfo", "dbUid", "");
        this.dbPwd = IniRead("ServerInfo", "dbPwd", "");
        this.dbPwd_0 = dbPwd;
        this.enablePrompt = IniRead_int("Test", "enablePrompt", 1);
        this.imPort = IniRead("Test", "imPort", "6599");
        this.fwInterval = IniRead_int("System", "FWInterval", 60);
        // Only the value 1 disables; any other number, such as 2, leaves it enabled.
        this.fwDisabled = (IniRead_int("System", "FWDisabled", 0) == 1);
    }

    /// <summary>
    /// Search order is the path as given, then the bare file name in the base directory, its
    /// parent, its grandparent, and finally each ES_HOME entry; the first existing file wins, and
    /// an empty string means none was found.
    /// </summary>
    private string _GetIniFile(string iniFile)
    {
        string tmpFilePath;
        DirectoryInfo parentDir;
        string sPathList;
        int p;
        string sFilePath;
        if (File.Exists(iniFile))
        {
            return iniFile;
        }
        //
        tmpFilePath = iniFile;
        // Only the part after the last backslash is kept, so C:\cfg\app.ini becomes app.ini for
        // the remaining searches.
        p = iniFile.LastIndexOf("\\");
        if (p >= 0)
        {
            tmpFilePath = iniFile.Substring(p + 1);
        }

        // BaseDirectory may lack the trailing separator (mono-service), so the path is combined.
        sFilePath = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, tmpFilePath);
        if (File.Exists(sFilePath))
        {
            return sFilePath;
        }

        //
        parentDir = new DirectoryInfo(AppDomain.CurrentDomain.BaseDirectory).Parent;
        sFilePath = parentDir.FullName + "\\" + tmpFilePath;
        if (File.Exists(sFilePath))
        {
            return sFilePath;
        }

        //
        sFilePath = parentDir.Parent == null ? "" : parentDir.Parent.FullName + "\\" + tmpFilePath;
        if (File.Exists(sFilePath))
        {
            return sFilePath;
        }

        //
        sPathList = Environment.GetEnvironmentVariable("ES_HOME");
        if (string.IsNullOrEmpty(sPathList))
        {
            return "";
        }
        // ES_HOME may list several directories separated by semicolons; they are tried from last
        // to first, each under an ES subfolder.
        string[] sPaths = sPathList.Split(';');
        p = sPaths.Length - 1;
        while (p >= 0)
        {
            sFilePath = sPaths[p] + "\\ES\\" + tmpFilePath;
            if (File.Exists(sFilePath))
            {
                return sFilePath;
            }
            --p;
        }

        return "";
    }
}
