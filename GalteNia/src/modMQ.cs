/*
 * Holds one static FIFO queue of parsed messages shared by the socket receive threads and their
 * consumers. Init must run before any other call, and Dequeue on an empty queue throws
 * InvalidOperationException.
 */
using System;
using System.Collections.Generic;
using Newtonsoft.Json;

public class modMQ
{
    static Queue<cMsgInfoNew> q;

    public static void Init()
    {
        q = new Queue<cMsgInfoNew>();
    }

    public static void Enqueue(string clientKey, string msg)
    {
        try
        {
            var arrstr = clientKey.Split(':');

            var mi = new cMsgInfoNew();
            mi.FromXml(msg);

            mi.UserInfo.ClientIp = arrstr[0];
            mi.UserInfo.ClientPort = int.Parse(arrstr[1]);

            q.Enqueue(mi);
        }
        catch(Exception ex)
        {
            // A packet that fails to parse is logged and dropped.
            modLogFile.WriteLog_("devuser " + ex.Message);
        }

    }

    public static void Enqueue(cMsgInfoNew mi)
    {
        q.Enqueue(mi);
    }

    public static cMsgInfoNew Dequeue()
    {
        return q.Dequeue();
    }

    public static int Count()
    {
        return q.Count;
    }
}
