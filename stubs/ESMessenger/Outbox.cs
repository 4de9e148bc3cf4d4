// Stand-in for the mail (SMTP) server and the SMS gateway: there is neither here, so what is sent
// is kept, one line a message (time, channel, recipient, text), in the file the environment
// variable ES_OUTBOX names (default es_outbox.txt in the temp folder).
using System;
using System.IO;

namespace ESMessenger
{
    public static class Outbox
    {
        public static string FilePath
        {
            get
            {
                string f = Environment.GetEnvironmentVariable("ES_OUTBOX");
                return string.IsNullOrEmpty(f) ? Path.Combine(Path.GetTempPath(), "es_outbox.txt") : f;
            }
        }

        public static void SendMail(string to, string subject, string body)
        {
            Keep("mail", to, subject + ": " + body);
        }

        public static void SendSms(string mobile, string text)
        {
            Keep("sms", mobile, text);
        }

        private static void Keep(string channel, string to, string text)
        {
            if (string.IsNullOrEmpty(to)) throw new ArgumentException("No recipient for the " + channel);
            lock (typeof(Outbox))
                File.AppendAllText(FilePath, DateTime.Now.ToString("yyyy-MM-dd HH:mm:ss") + "\t" + channel + "\t" + to + "\t" + text.Replace("\n", " ") + Environment.NewLine);
        }
    }
}
