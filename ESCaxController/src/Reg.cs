using System.Collections.Generic;
using Microsoft.Win32;

namespace ESCore3.File
{
    /// <summary>
    /// Registry reads. On 64-bit Windows a 32-bit program's keys sit in their own view, so a key
    /// is read in both views.
    /// </summary>
    public static class Reg
    {
        /// <summary>The subkey names of the key in the 64-bit and the 32-bit view, each name once.</summary>
        public static string[] GetSubKeysX64andX86(RegistryHive hive, string key)
        {
            List<string> names = new List<string>();
            foreach (RegistryView view in new[] { RegistryView.Registry64, RegistryView.Registry32 })
            {
                foreach (string name in WinCom.Registry.GetSubKeyNames(hive, view, key))
                {
                    if (!names.Contains(name))
                        names.Add(name);
                }
            }
            return names.ToArray();
        }
    }
}
