/*
 * Sends six named DLLs from the system directory to the Recycle Bin, but only when all six are
 * present. ClearFile counts the files, and Recycle passes each path to the shell's
 * SHFileOperation.
 */
using System;
using System.IO;
using System.Runtime.InteropServices;
public class modClearFile
{

    /// <summary>  
    /// Struct for SHFileOperation  
    /// </summary>  
    [StructLayout(LayoutKind.Sequential, CharSet = CharSet.Unicode)]
    public class _SHFILEOPSTRUCT
    {
        /// <summary>
        /// The field order and types follow the native SHFILEOPSTRUCT layout. Because this is a
        /// class, it reaches the native call by reference.
        /// </summary>
        public IntPtr hwnd;
        public uint wFunc;
        public string pFrom;
        public string pTo;
        public ushort fFlags;
        public int fAnyOperationsAborted;
        public IntPtr hNameMappings;
        public string lpszProgressTitle;
    }
    [DllImport("shell32.dll", CharSet = CharSet.Unicode, SetLastError = true)]
    private static extern int SHFileOperation([In, Out] _SHFILEOPSTRUCT str);
    const int FO_DELETE = 3;
    const ushort FOF_NOCONFIRMATION = 0x0010;
    const ushort FOF_ALLOWUNDO = 0x0040;
    /// <summary>
    /// pFrom takes a list that must end with two nulls; the appended '\0' plus the marshalled
    /// string's own terminator provide that ending. FOF_ALLOWUNDO sends the file to the Recycle Bin
    /// and FOF_NOCONFIRMATION suppresses the prompt.
    /// </summary>
    private static int Recycle(string path)
    {
        _SHFILEOPSTRUCT fileop = new _SHFILEOPSTRUCT();
        fileop.wFunc = FO_DELETE;
        fileop.pFrom = path + '\0';
        fileop.pTo = null;
        fileop.fFlags = (ushort)(FOF_ALLOWUNDO | FOF_NOCONFIRMATION);
        return SHFileOperation(fileop);
    }
    public static void ClearFile()
    {
        var sysDir = modFileSystem.SysDirectory();
        int a = 0;
        if (File.Exists(sysDir + "\\ESDB.dll"))
        {

            a++;
        }
        if (File.Exists(sysDir + "\\ES_Client.dll"))
        {

            a++;
        }
        if (File.Exists(sysDir + "\\ESDBAdapter.dll"))
        {

            a++;
        }
        if (File.Exists(sysDir + "\\CoESDBAdapter.dll"))
        {

            a++;
        }
        if (File.Exists(sysDir + "\\ESWint10.dll"))
        {

            a++;
        }
        if (File.Exists(sysDir + "\\ESCommon.dll"))
        {

            a++;
        }
        // If even one of the six files is absent, for example a count of 5, nothing is removed.
        // The results of the Recycle calls are ignored.
        if (a < 6) return;
        Recycle(sysDir + "\\ESDB.dll");
        Recycle(sysDir + "\\ES_Client.dll");
        Recycle(sysDir + "\\ESDBAdapter.dll");
        Recycle(sysDir + "\\CoESDBAdapter.dll");
        Recycle(sysDir + "\\ESWint10.dll");
        Recycle(sysDir + "\\ESCommon.dll");
    }
}
