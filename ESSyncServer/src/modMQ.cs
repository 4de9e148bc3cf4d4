/*
 * Static in-process queue of SyncMsg objects. Init must run before any other member, because the
 * queue stays null until then.
 */
using System;
using System.Collections.Generic;

public class modMQ
{
    static Queue<SyncMsg> q;

    public static void Init()
    {
        q = new Queue<SyncMsg>();
    }
    
    public static void Enqueue(string clientKey, string msg)
    {
        try
        {
            string[] ca = clientKey.Split(':');
            SyncMsg m = new SyncMsg();
            m.FromXml(msg);
            m.ClientIp = ca[0];
            m.ClientPort = int.Parse(ca[1]);

            q.Enqueue(m);
        }
        catch (Exception e)
        {
            modLogFile.WriteLog_("MQ.Enqueue error, " + e.Message);
        }
    }
    

    public static void Enqueue(SyncMsg mi)
    {
            q.Enqueue(mi);
    }

    public static SyncMsg Dequeue()
    {
        // Throws InvalidOperationException on an empty queue, so check Count first.
        return q.Dequeue();
    }

    public static int Count()
    {
        return q.Count;
    }
}
