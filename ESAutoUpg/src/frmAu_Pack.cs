/*
 * Shows a progress dialog that carries out a file upgrade described by upg.ini in the program
 * directory, then reports the outcome to the caller. ShowAndReturn stores the requested version
 * and opens the form modally; Load starts the timer, whose first tick runs Upg on the UI thread.
 * Upg stops other processes, reads the ini into three parallel lists, unregisters the listed
 * components, then copies and registers each file, logging through modFileSystem. Upg closes the
 * form when it finishes, and ShowAndReturn then passes the version, stop flag, failure count and
 * failure list back through its ref parameters.
 */
using System;
using System.ComponentModel;
using System.Diagnostics;
using System.IO;
using System.Threading;
using System.Windows.Forms;
public class frmAu_Pack : baseForm
{

    // 中断标志
    private bool m_bStop;

    // 版本信息（由调用者传入，或为空） 为空时使用 upg.ini 中第一行的版本，并返回给调用者
    private string m_sVersion;

    // 升级失败文件数量
    private int m_iFailedNum;

    private System.ComponentModel.IContainer components;

    // 升级失败文件列表
    private string m_sFailList = "";
    private Label label1;
    private Panel panel1;
    private PictureBox pictureBox1;
    private ProgressBar prg;
    public Label lblStep;
    private System.Windows.Forms.Timer timer1;
    #region VB 转换附属代码
    public frmAu_Pack() : base()
    {
        //该调用是 Windows 窗体设计器所必需的。
        InitializeComponent();
    }

    #region 自动转换附属代码

    /// <summary>
    /// The ref values are read only after ShowDialog returns, which happens once Upg has closed the
    /// form. m_sVersion may by then hold the version from upg.ini if ver was empty.
    /// </summary>
    public DialogResult ShowAndReturn(ref string ver, ref bool stop, ref int iFailedNum, ref string sFailList)
    {
        m_sVersion = ver;
        StartPosition = FormStartPosition.CenterParent;
        ShowDialog();

        ver = m_sVersion;
        stop = m_bStop;
        iFailedNum = m_iFailedNum;
        sFailList = m_sFailList;
        return DialogResult;
    }
    private void frmAu_Pack_FormClosed(object sender, FormClosedEventArgs e)
    {
    }

    private void frmAu_Pack_Load(object sender, EventArgs e)
    {

        // The timer delays Upg until the form is shown, so the progress controls are visible while
        // it works.
        timer1.Enabled = true;
    }
    #endregion
    #endregion

    private void Upg()
    {
        // The timer is disabled first so that Upg runs only once, even though DoEvents lets
        // further messages be handled during the run.
        timer1.Enabled = false;

        Cursor.Current = Cursors.WaitCursor;
        Application.DoEvents();
        try {


            string thisExeName;


            string source;
            string reffile;
            // Lower-cased so it can be compared with the process list and the upgrade list. A
            // process running as esautoupg_1.exe therefore skips that entry and is neither stopped
            // nor overwritten.
            thisExeName = Process.GetCurrentProcess().ProcessName.ToLower() + ".exe";


            var sourcepath = "";

            // This is the program's own resources DLL name. Any listed file whose name contains it
            // is skipped in the copy pass.
            reffile = (Process.GetCurrentProcess().ProcessName.ToLower())+ ".resources.dll";

            string target;
            int fileType = 0;
            int targetType = 0;
            string targetPath = "";
            ;
            string logFile = Application.StartupPath + @"\autoUpg.log";
            // Opens the shared log, which must happen before any WriteLog_ call. The finally block
            // closes it.
            modFileSystem.OpenLogFile(logFile);
            string sysDir = modFileSystem.SysDirectory();

            // 结束升级程序自身
            modCmd.TerminateTask("ESAutoUpg");
            // Polls every 500 ms, with no time limit, until no ESAutoUpg process remains.
            while (true) {
                if (modCmd.ProcessExist("ESAutoUpg") == false)
                    break;
                Thread.Sleep(500);
            }

            // 结束可能正运行的相关程序

            string _fileCmd = "ESAutoUpg_1.exe,ESClientAuto.exe,ESAdmin.exe,ESIMC.exe,ESSvcMgr.exe,ESSysAdmin.exe,IMSys.exe,ES2012.exe,ES_Server.exe,ES_Server_Sec.exe,ES_SMCServer.exe,NFS_Server.exe,IM_Server.exe,EXCEL.exe,et.exe,aspnet_wp.exe,w3wp.exe,ESEnvironMonitorTool.exe,ESWindowsSecurity.exe";
            string[] arrCmd;
            int i;

            string logMsg;
            string updFile_;
            string updFileList;
            string curFileList;
            string targetTypeList;
            string misFileList;
            TextReader ts;
            int lineNo;
            string line;
            string[] tmpArr;
            arrCmd = _fileCmd.Split(',');
            for (i = 0; i <= arrCmd.Length - 1; i++)
            {
                if ((thisExeName ?? "") != (arrCmd[i].ToLower() ?? "")) {
                    modCmd.TerminateTask(arrCmd[i].Replace(".exe", ""));
                }
            }

            logMsg = "";
            // If upg.ini is missing, the method only logs and returns. The finally block still
            // closes the form, and the caller sees stop as false and zero failures.
            updFile_ = Application.StartupPath + @"\upg.ini";
            if ((File.Exists(updFile_) == false)) {
                logMsg = ErrorControl.GetErrMsg(ResourceControl.LoadResString(28509, "配置文件 @ 不存在。"), updFile_);
                modFileSystem.WriteLog_(logMsg);
                return;
            }

            updFileList = "";
            curFileList = "";
            targetTypeList = "";
            misFileList = "";

            ts = null;
            lineNo = 0;
            ts = File.OpenText(updFile_);
            try {
            while (!(ts.Peek() == -1)) {
                line = ts.ReadLine().Trim();
                lineNo = lineNo + 1;

                if (lineNo == 1) {
                    if (line.IndexOf("\\") == -1) {
                        if (string.IsNullOrEmpty(m_sVersion))
                            m_sVersion = line;
                    }
                    else {
                        sourcepath = line;
                    }
                    logMsg = "---- upgrade to " + m_sVersion + " at " + DateTime.Now + "------";
                    modFileSystem.WriteLog_(logMsg);
                }
                else if (lineNo == 2) {
                    if (string.IsNullOrEmpty(sourcepath))
                    {
                        sourcepath = line;
                    }
                   
                }
                else {
                    // Data lines have the form name,fileType,targetType, and a non-numeric type
                    // counts as 0. A line with fewer than three fields throws, and the outer catch
                    // turns that into a stop.
                    tmpArr = line.Split(',');
                    source = tmpArr[0];
                    if (Pubfunc.IsNumeric(tmpArr[1]))
                    {
                        fileType = int.Parse(tmpArr[1]);
                    }
                        
                    else
                    {
                        fileType = 0;
                    }
                    
                    if (Pubfunc.IsNumeric(tmpArr[2]))
                    {
                        targetType = int.Parse(tmpArr[2]);
                    }
                    else
                    {
                        targetType = 0;
                    }


                    //找不到源，目标也不是目录，就报错
                    if (!File.Exists(sourcepath + @"\" + source) && source.IndexOf("\\") == -1)
                    {
                        Pubfunc.f_appItemToList(source, ref misFileList, ",", false);
                    }
                    else {
                        //添加到源列表
                        Pubfunc.f_appItemToList(source, ref updFileList, ",", true);

                        Pubfunc.f_appItemToList(fileType.ToString(), ref curFileList, ",", true);

                        Pubfunc.f_appItemToList(targetType.ToString(), ref targetTypeList, ",", true);
                    }
                }
            }
            }
            finally {
                ts.Close();
            }

            // With nothing to upgrade, the run ends without a stop. A single missing file aborts
            // the whole run before anything is unregistered or copied.
            if (string.IsNullOrEmpty(updFileList))
            {
                modFileSystem.WriteLog_("no files need to update");
                return;
            }
            else {
                if (!string.IsNullOrEmpty(misFileList))
                {
                    target = ErrorControl.GetErrMsg(ResourceControl.LoadResString(28508, "由于一些文件丢失，不能自动升级。 @"), misFileList);
                    modFileSystem.WriteLog_(target);
                    ErrorControl.EchoError(null, -1, target);
                    m_bStop = true;
                    return;
                }


            }

            // The lists are split back into parallel arrays, and index i of each array refers to
            // the same data line.
            string[] updFileArr = updFileList.Split(',');
            string[] curFileArr = curFileList.Split(',');
            string[] targetTypeArr = targetTypeList.Split(',');
            // There is one progress step per listed file, taken in the copy pass even for files
            // that are skipped, so the bar ends full.
            prg.Maximum = updFileArr.Length;
            // 卸载文件
            for (i = 0; i <= updFileArr.Length - 1; i++)
            {
                source = updFileArr[i];
                fileType = int.Parse(curFileArr[i]);
                targetType = int.Parse(targetTypeArr[i]);

                // A targetType of 0 means the program directory; any other value means the system
                // directory. The copy pass uses the same rule.
                if (targetType == 0)
                {
                    targetPath = Application.StartupPath;
                }
                else {
                    targetPath = sysDir;
                }

                // Every component is unregistered before any file is copied. Types 2 and 3 go
                // through RegAsm, with type 3 as 64-bit; type 1 goes through regsvr32 -u on the
                // installed target; type 0 needs no step.
                if (fileType >= 2)
                {
                    bool x64 = fileType == 3;
                    modFileSystem.UnRegAsm(sourcepath + @"\" + source, targetPath + @"\" + source, x64);
                }
                else if (fileType == 1)
                {
                    modFileSystem.UnRegFile(targetPath + @"\" + source);
                }
            }

            string successesFileList = "";

            for (i = 0; i <= updFileArr.Length - 1; i++)
            {
                source = updFileArr[i];
                fileType = int.Parse(curFileArr[i]);
                targetType = int.Parse(targetTypeArr[i]);

                ShowMessage(source);

                if (source.ToLower() == thisExeName || source.ToLower().Contains(reffile) || successesFileList.ToLower().IndexOf(source.ToLower()) > -1)
                {
                    continue;
                }



                if (targetType == 0)
                {
                    targetPath = Application.StartupPath;
                }
                else {
                    targetPath = sysDir;
                }
                {
                    // Only names containing a backslash can reach this point without a source,
                    // because the read loop rejected all others.
                    if (((File.Exists(sourcepath + "\\" + source) == false) && (Directory.Exists(sourcepath + "\\" + source) == false) && (source.IndexOf("\\") > -1)))
                    {
                        continue;
                    }

                    // fileType selects the registration: 1 uses regsvr32, 2 uses RegAsm and 3 uses
                    // the 64-bit RegAsm. A failure does not stop the loop; it is counted and the
                    // name is added to a '|'-separated list.
                    if (modFileSystem.UpgFile(sourcepath + @"\" + source, targetPath + @"\" + source, fileType == 1, fileType == 2, fileType == 3) == false)
                    {
                        m_iFailedNum +=  1;
                        Pubfunc.f_appItemToList(source, ref m_sFailList, "|", false);
                    }
                }
            }

            modFileSystem.WriteLog_("upgrade finished.");

        }
        catch (Exception errM) {
            // Any exception, including one from a malformed ini line, is logged and reported to
            // the caller as a stop.
            modFileSystem.WriteLog_(errM.Message);
            m_bStop = true;
        }
        finally {
            modFileSystem.CloseLogFile();

            // Closing the form ends the ShowDialog call in ShowAndReturn, however Upg exits.
            Close();

        }
    }



    private void GetClient_(ref bool excel_x86, ref bool excel_x64)
    {

        string str;
        int iPos_x86;
        int iPos_x86_1;
        int iPos_x64;


        str = modReg.GetRegKeyValue("Software\\Cynoren\\ES2016", "module");
        iPos_x86 = 0;
        iPos_x86_1 = 0;
        iPos_x64 = 0;

        iPos_x86 = str.IndexOf("AddinExcel_OSx86");
        iPos_x86_1 = str.IndexOf("AddinExcel_x86");
        iPos_x64 = str.IndexOf("AddinExcel_x64");

        excel_x86 = iPos_x86 > -1 || iPos_x86_1 > -1;
        excel_x64 = iPos_x64 > -1;

        if (iPos_x86 == -1 && iPos_x86_1 == -1 && iPos_x64 == -1)
        {
            //精算EXCEL插件的默认值设置为true
            excel_x86 = true;
        }

    }
    private void ShowMessage(string txt)
    {
        // DoEvents repaints the label and the bar. Upg runs on the UI thread, so without it
        // nothing would be painted until the run ends.
        prg.Value += 1;
        lblStep.Text = txt;
        Application.DoEvents();

    }
    private void timer1_Tick(object sender, EventArgs e)
    {
        Upg();
    }
    protected override void Dispose(bool disposing)
    {
        if (disposing && components != null)
        {
            components.Dispose();
        }
        base.Dispose(disposing);
    }
    private void InitializeComponent()
    {
            this.components = new System.ComponentModel.Container();
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(frmAu_Pack));
            this.label1 = new System.Windows.Forms.Label();
            this.panel1 = new System.Windows.Forms.Panel();
            this.pictureBox1 = new System.Windows.Forms.PictureBox();
            this.prg = new System.Windows.Forms.ProgressBar();
            this.lblStep = new System.Windows.Forms.Label();
            this.timer1 = new System.Windows.Forms.Timer(this.components);
            this.panel1.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.pictureBox1)).BeginInit();
            this.SuspendLayout();
            // 
            // label1
            // 
            this.label1.Font = new System.Drawing.Font("宋体", 9F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(134)));
            this.label1.Location = new System.Drawing.Point(124, 24);
            this.label1.Name = "label1";
            this.label1.Size = new System.Drawing.Size(235, 33);
            this.label1.TabIndex = 1;
            this.label1.Tag = "41118";
            this.label1.Text = "客户端升级补丁";
            // 
            // panel1
            // 
            this.panel1.BackColor = System.Drawing.SystemColors.Window;
            this.panel1.Controls.Add(this.pictureBox1);
            this.panel1.Controls.Add(this.label1);
            this.panel1.Location = new System.Drawing.Point(0, 1);
            this.panel1.Name = "panel1";
            this.panel1.Size = new System.Drawing.Size(508, 81);
            this.panel1.TabIndex = 5;
            // 
            // pictureBox1
            // 
            this.pictureBox1.Image = ((System.Drawing.Image)(resources.GetObject("pictureBox1.Image")));
            this.pictureBox1.Location = new System.Drawing.Point(16, 11);
            this.pictureBox1.Name = "pictureBox1";
            this.pictureBox1.Size = new System.Drawing.Size(54, 56);
            this.pictureBox1.TabIndex = 2;
            this.pictureBox1.TabStop = false;
            // 
            // prg
            // 
            this.prg.Location = new System.Drawing.Point(11, 119);
            this.prg.Name = "prg";
            this.prg.Size = new System.Drawing.Size(485, 20);
            this.prg.TabIndex = 8;
            // 
            // lblStep
            // 
            this.lblStep.BackColor = System.Drawing.SystemColors.Control;
            this.lblStep.Location = new System.Drawing.Point(12, 94);
            this.lblStep.Name = "lblStep";
            this.lblStep.Size = new System.Drawing.Size(482, 22);
            this.lblStep.TabIndex = 9;
            // 
            // timer1
            // 
            this.timer1.Tick += new System.EventHandler(this.timer1_Tick);
            // 
            // frmAu_Pack
            // 
            this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 12F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.ClientSize = new System.Drawing.Size(508, 167);
            this.Controls.Add(this.lblStep);
            this.Controls.Add(this.prg);
            this.Controls.Add(this.panel1);
            this.MaximizeBox = false;
            this.MinimizeBox = false;
            this.Name = "frmAu_Pack";
            this.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen;
            this.Tag = "41118";
            this.Text = "客户端升级补丁";
            this.FormClosed += new System.Windows.Forms.FormClosedEventHandler(this.frmAu_Pack_FormClosed);
            this.Load += new System.EventHandler(this.frmAu_Pack_Load);
            this.panel1.ResumeLayout(false);
            ((System.ComponentModel.ISupportInitialize)(this.pictureBox1)).EndInit();
            this.ResumeLayout(false);

        }
}
