using System;
using ES2_Im_Server;

public partial class cSocket
{
    partial void OnClientRemoved(string key, bool notify)
    {
        cMsgInfoNew mi = null;

        // In finally: a receive thread that RemoveSocketClient aborts on another thread still ends what it began.
        try { }
        finally
        {
            try
            {
                if (notify)
                {
                    mi = new cMsgInfoNew();
                    mi.MsgInfo.ESop = CESEnum_IMesop.esopSesTerminate;

                    mi.UserInfo = (Global.g_DBAgent.GetOne(key.Split(':')[0], int.Parse(key.Split(':')[1])));
                }
            }
            catch (Exception ex)
            {
                modLogFile.WriteLog_("客户端 " + key + " 关闭失败,原因:" + ex.Message);
            }


            //清理数据库,再通知其他用户
            Global.g_DBAgent.DeleteUserInfo(key);

            if (mi != null && mi.UserInfo != null)
            {
                modMQ.Enqueue(mi);
            }
        }
    }
}
