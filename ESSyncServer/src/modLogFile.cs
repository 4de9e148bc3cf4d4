/*
 * Appending UTF-8 log shared by the whole process through one static writer; messages written
 * before OpenLogFile or after CloseLogFile are dropped.
 */
using System;
using System.Text;
using System.IO;

public class modLogFile
{

    static StreamWriter m_oLogFile = null;

    public static void OpenLogFile(string logFile)
    {
        if (m_oLogFile == null)
        {
            // The true argument appends to an existing file, and AutoFlush pushes each line to
            // disk as it is written.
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
        if (m_oLogFile != null)
        {
            // The timestamp uses the current culture's default local date and time format.
            m_oLogFile.WriteLine(DateTime.Now.ToString() + ":" + msg);
        }

    }
}
