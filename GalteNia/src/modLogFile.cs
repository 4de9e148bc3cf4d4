/*
 * Keeps one static append-mode UTF-8 log writer: OpenLogFile creates it only if none is open,
 * WriteLog_ prefixes each line with the local time, and CloseLogFile releases it so it can be
 * reopened.
 */
using System;
using System.Data.SqlTypes;
using System.IO;
using System.Text;

public class modLogFile
{
    private static StreamWriter m_oLogFile = null;

    /// <summary>
    /// 打开日志文件
    /// </summary>
    /// <param name="logFile">日志文件名(带路径)</param>
    public static void OpenLogFile(String logFile)
    {
        if (m_oLogFile == null)
        {
            m_oLogFile = new StreamWriter(logFile, true, Encoding.UTF8);
            m_oLogFile.AutoFlush = true;
        }
    }

    public static void CloseLogFile()
    {
        if (m_oLogFile != null)
        {
            m_oLogFile.Close();
            m_oLogFile.Dispose();
            m_oLogFile = null;
        }
    }

    public static void WriteLog_(string msg)
    {
        // Before OpenLogFile or after CloseLogFile the message is silently dropped.
        if (m_oLogFile != null)
        {
            m_oLogFile.WriteLine(DateTime.Now + " " + msg);
        }
    }
}
