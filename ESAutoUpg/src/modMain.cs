/*
 * Entry point that runs the upgrade on an STA thread. It reads the version and state from the
 * command line, refuses one version range, shows frmAu_Pack and acts on its results. After a clean
 * run it records the new version, runs the cleanup steps and starts a follow-up program chosen by
 * the state argument. Exceptions inside Start end in an error dialog.
 */
using System;
using System.Diagnostics;
using System.IO;
using System.Threading;
using System.Windows.Forms;
static class modMain
{

    private static string[] m_oParam;

    private static frmAu_Pack m_fAuPack;

    static void Main(params string[] param)
    {
        m_oParam = param;
        // Start runs on its own STA thread, as WinForms requires, and Main waits for it with Join.
        Thread  t = new Thread(Start);
        t.SetApartmentState(ApartmentState.STA);
        t.Start();
        t.Join();
    }

    private static void Start(object sender)
    {
        Application.EnableVisualStyles();
        Application.SetCompatibleTextRenderingDefault(false);
        try
        {
            if (!(m_oParam == null))
            {
                if (!(m_oParam.Length == 0))
                {
                    // Only the last two arguments are read, so (..., "9.3.0", "2") gives version
                    // 9.3.0 and state 2. A single argument makes an index of -1 and throws, which
                    // the catch then shows. With no arguments the version stays empty and
                    // frmAu_Pack takes it from upg.ini.
                    m_sVersion = m_oParam[m_oParam.Length - 2];
                    //Next to last command line argument (FenvaVex passes server, port, version, state).
                    m_iState = int.Parse(m_oParam[m_oParam.Length - 1]);
                    //Last command line argument.
                }
            }

            // This check runs before upg.ini is read, so it sees only the command-line version,
            // which may be empty.
            if (CanNotUpg_())
            {
                ErrorControl.EchoError(null, -1, ErrorControl.GetErrMsg(ResourceControl.LoadResString(28505, "从当前版本到版本 @ 不能自动升级，请运行补丁程序。"), m_sVersion));
                return;
            }


            bool stop = false;
            int iFailedNum = 0;
            string sFailList = "";
            m_fAuPack = new frmAu_Pack();
            m_fAuPack.ShowAndReturn(ref m_sVersion, ref stop, ref iFailedNum, ref sFailList);

            // The form has already logged the stop, and shown it in the missing-files case, so
            // nothing more is reported here.
            if (stop == true)
            {
                return;
            }
            if (iFailedNum != 0)
            {
                ErrorControl.EchoError(null, -1, ErrorControl.GetErrMsg(ResourceControl.LoadResString(28510, "有 @ 个文件未能更新，本次升级未成功。更新失败的文件是 @。"), iFailedNum.ToString(), sFailList) + "\r\n" + ResourceControl.LoadResString(28512, "请重启机器，然后双击运行安装目录下的 ESAutoUpg_1.exe"));
                return;
            }
            // 更新本地版本号

            modCustomSetting.SetLocalVersion(m_sVersion);

            // These follow-up steps run only when no file failed.
            modPackFunc.DeleteLocalDb("");
            modClearFile.ClearFile();
            if (File.Exists(Application.StartupPath + @"\qzaic_32.exe"))
            {
                modCmd.runCmd1("\"" + Application.StartupPath + "\\qzaic_32.exe\"", true);
            }

            ErrorControl.EchoMsg(ErrorControl.GetErrMsg(ResourceControl.LoadResString(28511, "已成功升级到版本 @。"), m_sVersion));

            // m_iState selects the follow-up: 1 runs ESAdmin.exe, 2 starts ES2012.exe without
            // waiting, and 3 hands a name to rundll32's url.dll handler. Any other value,
            // including the default 0, does nothing.
            switch (m_iState)
            {
                // 客户端环境检测
                case 1:
                    if (File.Exists(Application.StartupPath + @"\ESAdmin.exe"))
                    {
                        modCmd.runCmd1(Application.StartupPath + @"\ESAdmin.exe", true);


                    }
                    break;
                // 启动客户端事务
                case 2:
                    if (File.Exists(Application.StartupPath + @"\ES2012.exe"))
                    {
                        string AppFullName = Application.StartupPath + @"\ES2012.exe";
                        ProcessStartInfo app = new System.Diagnostics.ProcessStartInfo(AppFullName, "");
                        Process.Start(app);
                    }
                    break;
                // 客户端EXCEL检测
                case 3:
                    modCmd.runCmd1("rundll32.exe url.dll,FileProtocolHandler excel", true);


                    break;
            }
        }
        catch (Exception ex)
        {
            ErrorControl.EchoError(null, -1, ex.Message);
        }
        finally
        {
            m_fAuPack = null;
        }
    }

    private static bool CanNotUpg_()
    {
        string ver = "9.2.5";
        string curVer = modCustomSetting.GetLocalVersion();

        // The upgrade is blocked when Pubfunc.verle holds for the local version against 9.2.5 and
        // Pubfunc.verge holds for the requested version against 9.2.6.
        if (Pubfunc.verle(curVer, ver) && Pubfunc.verge(m_sVersion, "9.2.6"))
        {
            return true;
        }

        return false;
    }

    //版本信息（由调用者传入，或为空） 为空时使用 upg.ini 中第一行的版本
    private static string m_sVersion = "";

    private static int m_iState = 0;
}
