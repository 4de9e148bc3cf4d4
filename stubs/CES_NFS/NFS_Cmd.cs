// Stand-in for CES_NFS.NFS_Cmd, the network file store's command object: the store's folders are
// folders of this machine, so a folder's path is read as a local path and signing in always succeeds.
using System;
using System.IO;
using System.Security;
using System.Text;

namespace CES_NFS
{
    public interface NFS_Cmd
    {
        string dir(string host, int port, string path, string name, string folderId);
        bool LogIn(string server, int port, string domain, string user, string pwd);
        bool mk(string host, int port, string user, string pwd, string path, bool isFile);
        int ErrNumber { get; }
        string ErrDesc { get; }
    }

    public class NFS_CmdClass : NFS_Cmd
    {
        public int ErrNumber { get; private set; }
        public string ErrDesc { get; private set; } = "";

        private static string Local(string path) { return (path ?? "").Replace('\\', Path.DirectorySeparatorChar); }

        /// <summary>
        /// The sub-folders as &lt;dir&gt;&lt;folder name=".." path=".."/&gt;...&lt;/dir&gt; of path, or of the last
        /// argument when path is no folder here (the folder dialogs pass the account there and the path last);
        /// "" when neither is a folder here.
        /// </summary>
        public string dir(string host, int port, string path, string name, string folderId)
        {
            ErrNumber = 0; ErrDesc = "";
            string local = Directory.Exists(Local(path)) ? Local(path) : Local(folderId);
            if (!Directory.Exists(local)) return "";
            StringBuilder sb = new StringBuilder("<dir>");
            foreach (string d in Directory.GetDirectories(local))
                sb.Append("<folder name=\"").Append(SecurityElement.Escape(Path.GetFileName(d))).Append("\" path=\"").Append(SecurityElement.Escape(d)).Append("\"/>");
            return sb.Append("</dir>").ToString();
        }

        public bool LogIn(string server, int port, string domain, string user, string pwd)
        {
            ErrNumber = 0; ErrDesc = "";
            return true;
        }

        /// <summary>Makes the folder path; false with the error when it cannot.</summary>
        public bool mk(string host, int port, string user, string pwd, string path, bool isFile)
        {
            try
            {
                Directory.CreateDirectory(Local(path));
                ErrNumber = 0; ErrDesc = "";
                return true;
            }
            catch (Exception ex)
            {
                ErrNumber = -1; ErrDesc = ex.Message;
                return false;
            }
        }
    }
}
