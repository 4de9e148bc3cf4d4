// Stand-in for ClESNfs.NFS_Cmd, the client of the network file store (NFS) server. No such server
// runs here: the store is a folder of this machine, ES_NFS_ROOT (else <temp>/es-nfs), and a remote
// path ("host\dir\file" or "/dir/file") names the place under it.
using System;
using System.IO;
using System.Text;

namespace ClESNfs
{
    public class NFS_Cmd
    {
        public string ErrDesc = "";

        private static string Root
        {
            get { string r = Environment.GetEnvironmentVariable("ES_NFS_ROOT") ?? Path.Combine(Path.GetTempPath(), "es-nfs"); Directory.CreateDirectory(r); return r; }
        }

        private static string Local(string remote)
        {
            string p = (remote ?? "").Replace('\\', '/').TrimStart('/');
            return Path.Combine(Root, p.Replace('/', Path.DirectorySeparatorChar));
        }

        private bool Try(Action a)
        {
            try { a(); ErrDesc = ""; return true; }
            catch (Exception ex) { ErrDesc = ex.Message; return false; }
        }

        /// <summary>Signs in to the store; the folder needs no sign-in.</summary>
        public bool LogIn(string server, object port, object proxy, string domain, string user, string pwd) { return true; }

        /// <summary>The folders in remote path: &lt;directory_list&gt;&lt;folder name/&gt;.</summary>
        public string Dir(string host, object port, string user, string pwd, string path) { return List(path, true); }

        /// <summary>The files in remote path: &lt;directory_list&gt;&lt;file name/&gt;.</summary>
        public string ListFile(string host, object port, string user, string pwd, string path) { return List(path, false); }

        private string List(string path, bool folders)
        {
            string d = Local(path);
            if (!Directory.Exists(d)) return "";
            StringBuilder sb = new StringBuilder("<directory_list>");
            foreach (string e in folders ? Directory.GetDirectories(d) : Directory.GetFiles(d))
                sb.Append(folders ? "<folder name=\"" : "<file name=\"").Append(System.Security.SecurityElement.Escape(Path.GetFileName(e))).Append("\"/>");
            return sb.Append("</directory_list>").ToString();
        }

        public bool Upload(string host, object port, string user, string pwd, string localFile, string remotePath, bool b, object progress)
        {
            return Try(() => { string t = Local(remotePath); Directory.CreateDirectory(t); File.Copy(localFile, Path.Combine(t, Path.GetFileName(localFile)), true); });
        }

        public bool UploadFolder(string host, object port, string user, string pwd, string localFolder, string remotePath, bool b, int n)
        {
            return Try(() => Copy(localFolder, Path.Combine(Local(remotePath), Path.GetFileName(localFolder.TrimEnd('\\', '/')))));
        }

        public bool Download(string host, object port, string user, string pwd, string remotePath, string localFolder, string newFileName, bool b, int n)
        {
            return Try(() => { Directory.CreateDirectory(localFolder); File.Copy(Local(remotePath), Path.Combine(localFolder, string.IsNullOrEmpty(newFileName) ? Path.GetFileName(remotePath.Replace('\\', '/')) : newFileName), true); });
        }

        public bool DownloadFolder(string host, object port, string user, string pwd, string remotePath, string localFolder, object filter, int a, int b)
        {
            return Try(() => Copy(Local(remotePath), Path.Combine(localFolder, Path.GetFileName(Local(remotePath).TrimEnd(Path.DirectorySeparatorChar)))));
        }

        public bool Mk(string host, object port, string user, string pwd, string remotePath, bool b)
        {
            return Try(() => Directory.CreateDirectory(Local(remotePath)));
        }

        private static void Copy(string from, string to)
        {
            Directory.CreateDirectory(to);
            foreach (string f in Directory.GetFiles(from)) File.Copy(f, Path.Combine(to, Path.GetFileName(f)), true);
            foreach (string d in Directory.GetDirectories(from)) Copy(d, Path.Combine(to, Path.GetFileName(d)));
        }
    }
}
