using System;
using System.Collections.Generic;

namespace CLDBCommon
{
    /// <summary>
    /// Texts by resource id. No resource table ships with this tree, so a text is its default, or
    /// else the id itself.
    /// </summary>
    public static class ResourceExternal
    {
        public static string LoadResString(int id, string dft = "")
        {
            return string.IsNullOrEmpty(dft) ? id.ToString() : dft;
        }

        public static string Name(int id)
        {
            return LoadResString(id, "");
        }

        /// <summary>
        /// The text of id with each @ replaced by the next argument; arguments left over follow it.
        /// </summary>
        internal static string ErrMsg(int id, string[] args)
        {
            string s = LoadResString(id, "");
            List<string> rest = new List<string>();
            foreach (string a in args ?? new string[0])
            {
                int p = s.IndexOf('@');
                if (p >= 0) s = s.Substring(0, p) + a + s.Substring(p + 1);
                else rest.Add(a);
            }
            return rest.Count == 0 ? s : s + ": " + string.Join(", ", rest);
        }
    }
}
