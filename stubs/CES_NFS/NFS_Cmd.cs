// Stand-in for CES_NFS.NFS_Cmd, the network file store's command object: the store's folders are
// folders of this machine, so a folder's path is read as a local path.
using System.IO;
using System.Security;
using System.Text;

namespace CES_NFS
{
    public interface NFS_Cmd
    {
        string dir(string host, int port, string path, string name, string folderId);
    }

    public class NFS_CmdClass : NFS_Cmd
    {
        /// <summary>
        /// The sub-folders of path as &lt;dir&gt;&lt;folder name=".." path=".."/&gt;...&lt;/dir&gt;; "" when path is
        /// not a folder here.
        /// </summary>
        public string dir(string host, int port, string path, string name, string folderId)
        {
            string local = (path ?? "").Replace('\\', Path.DirectorySeparatorChar);
            if (!Directory.Exists(local)) return "";
            StringBuilder sb = new StringBuilder("<dir>");
            foreach (string d in Directory.GetDirectories(local))
                sb.Append("<folder name=\"").Append(SecurityElement.Escape(Path.GetFileName(d))).Append("\" path=\"").Append(SecurityElement.Escape(d)).Append("\"/>");
            return sb.Append("</dir>").ToString();
        }
    }
}
