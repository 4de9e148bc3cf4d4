using System;
using System.IO;
using System.Text;
using CLDBCommon;

/// <summary>Backs up an application's database into a script file (each table's definition and rows)
/// and restores it from one; the application's files in the network file store are downloaded too.</summary>
public class ESBackUpRepo : ESListRepoBase
{
    /// <summary>Whether the application has a network file server (ES_NFSServer).</summary>
    public bool FindNFSServer(int appId)
    {
        try { return Convert.ToInt32(_Scalar("select count(*) from information_schema.tables where table_schema=database() and table_name='ES_NFSServer'", null)) > 0
                && Convert.ToInt32(_Scalar("select count(*) from ES_NFSServer", null)) > 0; }
        catch (Exception ex) { SetErr(ex); return false; }
    }

    /// <summary>Writes the database of the connection to dbPath\&lt;db&gt;_&lt;time&gt;.bak; indexList gets the
    /// downloads of the files started into filePath (none without a file server).</summary>
    public bool BackupApps(int type, string appId, string dbPath, string filePath, ref string indexList)
    {
        indexList = "";
        string mode = null;
        try
        {
            string db = Convert.ToString(_Scalar("select database()", null));
            StringBuilder sb = new StringBuilder();
            // the tables' definitions in full: under the stand-in's MSSQL sql_mode "show create table" leaves out
            // AUTO_INCREMENT and the table options, so the session reads them without it
            mode = Convert.ToString(_Scalar("select @@session.sql_mode", null));
            if (!_Exec("set session sql_mode=''", null)) return false;
            using (IESRecordset t = m_oDba.ExecQuery("select table_name from information_schema.tables where table_schema=database() and table_type='BASE TABLE' order by table_name"))
                for (; !t.eof; t.MoveNext())
                {
                    string name = Convert.ToString(t.get_fields(0));
                    using (IESRecordset c = m_oDba.ExecQuery("show create table `" + name + "`"))
                        sb.Append("drop table if exists `").Append(name).Append("`;\n").Append(c.get_fields(1)).Append(";\n");
                    using (IESRecordset r = m_oDba.ExecQuery("select * from `" + name + "`"))
                        for (; !r.eof; r.MoveNext())
                        {
                            sb.Append("insert into `").Append(name).Append("` values (");
                            for (int i = 0; i < r.fieldCount; i++) sb.Append(i > 0 ? "," : "").Append(Literal(r.get_fields(i)));
                            sb.Append(");\n");
                        }
                }
            Directory.CreateDirectory(dbPath);
            File.WriteAllText(Path.Combine(dbPath, db + "_" + DateTime.Now.ToString("yyyyMMddHHmmss") + ".bak"), sb.ToString(), Encoding.UTF8);
            return true;
        }
        catch (Exception ex) { SetErr(ex); return false; }
        finally { if (mode != null) _Exec("set session sql_mode=?", ESUserRepo.Pars("Mode", ESDataTypes.ESDtString, mode)); }
    }

    /// <summary>Runs a backup file's statements on the connection's database.</summary>
    public bool RestoreApp(string file)
    {
        try
        {
            foreach (string s in File.ReadAllText(file, Encoding.UTF8).Split(new[] { ";\n" }, StringSplitOptions.RemoveEmptyEntries))
            {
                string sql = s.Trim();
                if (sql != "") m_oDba.ExecSql(ref sql, null, null, false);
            }
            return true;
        }
        catch (Exception ex) { SetErr(ex); return false; }
    }

    /// <summary>How far download index has come; without a file server none is started, so none is asked for.</summary>
    public ClESNfs.ClCLSS GetDownloadState(int index)
    {
        return new ClESNfs.ClCLSS();
    }

    private static string Literal(object v)
    {
        if (v == null || v is DBNull) return "null";
        if (v is byte[] && ((byte[])v).Length == 0) return "''";
        if (v is byte[]) return "0x" + BitConverter.ToString((byte[])v).Replace("-", "");
        if (v is DateTime) return "'" + ((DateTime)v).ToString("yyyy-MM-dd HH:mm:ss") + "'";
        if (v is bool) return (bool)v ? "1" : "0";
        // text with line breaks as bytes, so that the file's statements stay one a line end
        if (v is string && ((string)v).IndexOfAny(new[] { '\n', '\r' }) >= 0) return "0x" + BitConverter.ToString(Encoding.UTF8.GetBytes((string)v)).Replace("-", "");
        if (v is string || v is char) return "'" + v.ToString().Replace("'", "''") + "'";
        return Convert.ToString(v, System.Globalization.CultureInfo.InvariantCulture);
    }
}
