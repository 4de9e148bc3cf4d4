/*
 * Provides the upgrade's file helpers: a shared log writer, copying of files and folders, and COM
 * and .NET registration run as external commands through modCmd.runCmd1. Callers open the log with
 * OpenLogFile before writing to it and close it with CloseLogFile, and the helpers all write to
 * that one static writer. UpgFile copies a source onto a target and then registers it, while
 * UnRegAsm and UnRegFile undo registration before files are replaced.
 */
using System;
using System.IO;
using System.Runtime.InteropServices;
using System.Windows.Forms;
public class modFileSystem
{

    [DllImport("kernel32", EntryPoint = "LoadLibrary")]
    private static extern int LoadLibrary(string lpLibFileName);

    [DllImport("kernel32", EntryPoint = "GetProcAddress")]
    private static extern int GetProcAddress(int hModule, string lpProcName);

    [DllImport("kernel32", EntryPoint = "FreeLibrary")]
    private static extern int FreeLibrary(int hLibModule);
    private const string cstDllRegisterServer = "DllRegisterServer";
    private const string cstDllUnregisterServer = "DllUnregisterServer";
    // 日志对象
    private static System.IO.StreamWriter m_oLogFile;


    public static void OpenLogFile(string logFile)
    {
        // The StreamWriter replaces any existing log file rather than appending to it, so each run
        // keeps only its own log.
        m_oLogFile = new System.IO.StreamWriter(logFile);
    }


    public static void CloseLogFile()
    {
        if (m_oLogFile != null)
            m_oLogFile.Close();
    }


    public static void WriteLog_(string msg)
    {
        // Messages written before OpenLogFile has been called are dropped.
        if (m_oLogFile != null)
            m_oLogFile.WriteLine(msg);
    }


    // 删除注册过的文件


    public static bool UnRegAsm(string source, string target, bool x64 = false, string msg = "")
    {
        try
        {
            // Only the source's presence is checked; the command then runs against the installed
            // target.
            if ((File.Exists(source) == false))
            {
                msg = "File not found: " + source;
                return false;
            }
            string targetPath = "";
            Pubfunc.GetPureFileName(target, ref targetPath);

            // Nothing is unregistered when the target is absent or its path contains \Interop. in
            // any letter case. In those cases the method still returns true.
            if (File.Exists(target) == true && target.ToLower().IndexOf(@"\Interop.".ToLower()) == -1)
            {
                if (x64)
                {
                    // 64-bit unregistration runs only on a 64-bit OS; elsewhere it is skipped
                    // without a message.
                    if (ModOSInfo.Is64Bit())
                        modCmd.runCmd1(string.Format("RegAsm_x64 -unregister \"{0}\" /codebase", target), true);
                }
                else
                {
                    modCmd.runCmd1(string.Format("RegAsm -unregister \"{0}\" /codebase", target), true);
                }
            }

            return true;
        }
        catch (Exception ex)
        {
            msg = "unRegAsm file failed: " + target + "---" + ex.Message;
            return false;
        }
        finally
        {
            // Whatever msg holds on exit is written to the log once here, on both success and
            // failure.
            if (!string.IsNullOrEmpty(msg))
            {
                WriteLog_(msg);
            }
        }
    }


    /// --- 完全覆盖文件
    public static bool UpgFile(string source, string target, bool needReg, bool needRegAsm = false, bool needRegAsm_x64 = false, string msg = "")
    {
        // 先检查源文件是否存在
        // 复制文件
        // 更新注册
        try
        {
            // A folder is also accepted as the source; CopyFile copies it recursively.
            if (File.Exists(source) == false && Directory.Exists(source) == false)
            {
                msg = "File not found: " + source;
                return false;
            }
            string file;
            string targetPath = "";
            file = Pubfunc.GetPureFileName(target, ref targetPath);
            bool bfileExist = false;
            if (File.Exists(target))
                bfileExist = true;
            // When the copy fails over an existing target that needs regsvr32, the file already in
            // place is registered again. The call still reports failure.
            if (!CopyFile(source, target))
            {
                if (bfileExist)
                {
                    if (needReg)
                        RegFile(target);
                }
                //尝试再重新注册一次 2009-01-18
                return false;
            }

            // msg builds a single log line for this file, and each registration step below appends
            // its own tag to it.
            msg = msg + " copy file: " + target;
            if (needReg)
            {
                if (RegFile(target) == false)
                {
                    msg = "register error: " + target;
                    return false;
                }

                msg = msg + "  --regsvr32 " + file;
            }

            // needRegAsm takes priority over needRegAsm_x64, and the 64-bit step also requires a
            // 64-bit OS. Interop assemblies are copied but never passed to RegAsm.
            if (needRegAsm || needRegAsm_x64)
            {
                if (target.ToLower().IndexOf(@"\Interop.".ToLower()) == -1)
                {
                    if (needRegAsm)
                    {
                        modCmd.runCmd1("RegAsm \"" + target + "\" /codebase", true);
                        msg = msg + "  --regAsm " + file;
                    }
                    else if (ModOSInfo.Is64Bit())
                    {

                        modCmd.runCmd1("RegAsm_x64 \"" + target + "\" /codebase", true);
                        msg = msg + "  --regAsm_x64 " + file;
                    }
                }

            }
            return true;
        }
        catch (Exception ex)
        {
            msg = "update file failed: " + target + "---" + ex.Message;
            return false;
        }
        finally
        {
            if (!string.IsNullOrEmpty(msg))
            {
                WriteLog_(msg);
            }
        }

    }

    // 注册一个文件

    private static bool RegFile(string fileSpec)
    {


        // Runs regsvr32 silently and returns true whatever the outcome.
        modCmd.runCmd1("regsvr32 -s \"" + fileSpec + "\" ", true);



        return true;
    }

    // 复制文件，支持文件重名或者文件夹。高层不再考虑文件复制后的名字问题
    private static bool CopyFile(string source, string target)
    {
        try
        {
            // IsFolder decides the mode. A directory is copied as a tree; otherwise the target's
            // parent folder is created first and the file is overwritten.
            if (File.Exists(source) || Directory.Exists(source))
            {
                if (IsFolder(source))
                {
                    CopyFolder(source, target);
                }
                else
                {
                    if (!Directory.Exists(Path.GetDirectoryName(target)))
                    {
                        Directory.CreateDirectory(Path.GetDirectoryName(target));
                    }
                    File.Copy(source, target, true);
                }

                return true;
            }
            else
            {
                WriteLog_("File does not exist: " + source);
            }

        }
        catch (Exception ex)
        {
            // Copy errors are logged and turned into a false result instead of being thrown to
            // UpgFile.
            WriteLog_("Fail to copy " + source + " to " + target);
        }
        return false;
    }

    //递归拷贝文件夹
    private static void CopyFolder(string source, string target)
    {
        if (!source.StartsWith(@"\"))
        {
            source += @"\";
        }

        if (!target.StartsWith(@"\"))
        {
            target += @"\";
        }

        if (!Directory.Exists(target))
        {
            Directory.CreateDirectory(target);
        }

        // Subfolders are copied recursively before the files at this level, and existing files are
        // overwritten.
        string[] dirs = Directory.GetDirectories(source);
        foreach (string dir in dirs)
        {
            CopyFolder(dir, target + Path.GetFileName(dir));
        }

        string[] files = Directory.GetFiles(source);
        foreach (string file in files)
        {
            File.Copy(file, target + Path.GetFileName(file), true);
        }


    }
    // 判断是否文件夹
    private static bool IsFolder(string name)
    {
        return Directory.Exists(name);

    }

    /// 
    /// 卸载一个文件
    /// 
    public static bool UnRegFile(string fileSpec)
    {
        // regsvr32 -s -u runs without dialogs, and the method returns true whatever the outcome.
        modCmd.runCmd1("regsvr32 -s -u \"" + fileSpec + "\" ", true);

        return true;
    }

    //注册、卸载组件
    private static bool RegUnReg(string inFileSpec, string inHandle = "")
    {
        try
        {
            if (string.IsNullOrEmpty(inHandle))
            {
                DynamicInvoke(inFileSpec, cstDllRegisterServer, typeof(DllRegisterHandler));
            }
            else if (inHandle.ToLower() == "u")
            {
                DynamicInvoke(inFileSpec, cstDllUnregisterServer, typeof(DllUnRegisterHandler));
            }
            else
            {
                WriteLog_("Unknown command handle");
                return false;
            }
            return true;
        }
        catch (Exception ex)
        {
            WriteLog_("RegUnReg error:" + ex.Message);
            return false;
        }

    }

    private static System.Delegate GetFuncAddress(Int32 dllModule, string funcName, System.Type t)
    {
        int funcAddr = GetProcAddress(dllModule, funcName);

        if (funcAddr == 0)
        {
            return null;
        }
        return Marshal.GetDelegateForFunctionPointer(new IntPtr(funcAddr), t);
    }


    private delegate int DllRegisterHandler();
    private delegate int DllUnRegisterHandler();


    // 激活控件的Dll、执行相应方法
    private static System.Object DynamicInvoke(string dllPath, string funcName, System.Type delegateType, params Object[] par)
    {
        int dllModule = 0;
        try
        {
            dllModule = LoadLibrary(dllPath);

            if (dllModule == 0)
            {
                WriteLog_("Failure loading control DLL: " + dllPath);
                return null;

            }
            else
            {
                Delegate d = GetFuncAddress(dllModule, funcName, delegateType);

                if (d == null)
                {
                    WriteLog_("Failure GetFuncAddress: " + funcName);
                    return null;
                }

                return d.DynamicInvoke(par);
            }
        }
        catch (Exception ex)
        {
            WriteLog_("Failure DynamicInvoke: " + ex.Message);
            return null;
        }
        finally
        {
            if (dllModule != 0)
            {
                // 释放Dll模块
                FreeLibrary(dllModule);
            }
        }
    }

    // 取得用户系统目录


    public static string SysDirectory()
    {
        // 这里不要修改
        return Environment.GetFolderPath(Environment.SpecialFolder.System);
    }
}
