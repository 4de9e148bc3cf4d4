/*
 * Runs a TCP server that binds a listening socket on all IPv4 addresses, accepts clients on a
 * background thread and gives each client its own background receive thread. Clients are keyed by
 * their remote "ip:port" string in two dictionaries, one for sockets and one for threads; removal
 * sets the entries to null and the accept loop later prunes them. Received bytes are decoded as
 * UTF-8 into a per-connection text buffer, from which UnPack cuts packets framed by "#PACK$" and
 * "$PACK#" and hands them to modMQ. Init must run first; SendMsg2Client writes to a client by key,
 * and RemoveSocketClient shuts down, closes and forgets one client before calling OnClientRemoved.
 */
using System;
using System.Net;
using System.Net.Sockets;
using System.Text;
using System.Threading;
using System.Collections.Generic;

using Newtonsoft.Json;

public partial class cSocket
{
    /// <summary>
    /// Maps remote "ip:port" to the accepted socket; a removed client's entry stays with a null
    /// value until the accept loop prunes it.
    /// </summary>
    private Dictionary<string, Socket> dict = new Dictionary<string, Socket>();
    /// <summary>
    /// Maps the same key to the thread running RecMsg for that socket; it is nulled and pruned the
    /// same way.
    /// </summary>
    private Dictionary<string, Thread> dictThread = new Dictionary<string, Thread>();
    // dict is also the lock for both dictionaries, held where they are changed or enumerated (never across a thread's Abort).

    /// 监听客户端连接
    Socket socketWatch;

    #region 初始化监听服务
    /// <summary>
    /// Runs WatchConnection as a background thread, so it does not keep the process alive.
    /// </summary>
    private Thread threadWatch;

    /// <summary>  
    /// 监听端口
    /// </summary>  
    public void Init(int port)
    {
        socketWatch = new Socket(AddressFamily.InterNetwork, SocketType.Stream, ProtocolType.Tcp);

        IPEndPoint ipEndPoint = new IPEndPoint(IPAddress.Any, port);//任何ip
        // Bind is tried up to 20 times, 2 seconds apart, giving a port still held elsewhere about
        // 40 seconds to be freed.
        int count = 0;
        while (count < 20)
        {
            try
            {
                socketWatch.Bind(ipEndPoint);//绑定端口号
                modLogFile.WriteLog_("绑定端口号成功");
                break;
            }
            catch (Exception ex)
            {
                count++;
                modLogFile.WriteLog_("在" + port + "端口进行绑定失败,原因:" + ex.Message + ",将在2秒后重试");
                System.Threading.Thread.Sleep(2000);
            }
        }

        // Backlog of 10 connections waiting to be accepted.
        socketWatch.Listen(10);//设置监听

        //创建监听线程
        threadWatch = new Thread(WatchConnection);
        threadWatch.IsBackground = true;
        threadWatch.Start();

        // Creates a fresh empty queue, so any messages queued before this call are dropped.
        modMQ.Init();
        // count reaches 20 only when every bind attempt threw.
        if (count >= 20)
            modLogFile.WriteLog_("绑定端口尝试20次失败,停止尝试,请确认端口:" + port + "是否可以绑定");
    }
    #endregion

    #region 释放资源
    /// <summary>
    /// Shuts down both directions of every connected client socket under the lock; it does not
    /// close them, stop their threads or close the listening socket.
    /// </summary>
    public void Dispose()
    {
        try
        {
            lock (dict)
            {
                foreach (var sock in dict.Values)
                {
                    if (sock != null && sock.Connected)
                    {
                        sock.Shutdown(SocketShutdown.Both);
                    }
                }
            }
        }
        catch (Exception ex)
        {
            // A Shutdown that throws ends the loop, so later sockets are not shut down.
            modLogFile.WriteLog_("devuser " + ex.Message);
        }
    }
    #endregion

    #region 监听客户端连接
    /// <summary>  
    /// 监听客户端连接
    /// </summary>  
    void WatchConnection(object obj)
    {
        string key;

        // Loops for the life of the process; each exception is logged and the loop goes on to the
        // next Accept.
        while (true)
        {
            try
            {
                //等待客户端连接,并创建负责和客户端通信的套接字
                Socket socketSend = socketWatch.Accept();
                // A reconnect from the same endpoint reuses the key and replaces the stored socket
                // without closing the earlier one.
                key = socketSend.RemoteEndPoint.ToString();

                //保存客户端套接字
                if (dict.ContainsKey(key))
                {
                    lock (dict) dict[key] = socketSend;
                }
                else
                {
                    lock (dict) dict.Add(key, socketSend);
                }

                //创建专门和客户端通信的线程
                ParameterizedThreadStart pts = new ParameterizedThreadStart(RecMsg);
                Thread threadSend = new Thread(pts);
                threadSend.IsBackground = true;
                // The new receive thread starts before any earlier thread under the same key is
                // aborted.
                threadSend.Start(socketSend);//启动线程  

                //原本现有槽，重启线程
                if (dictThread.ContainsKey(key))
                {
                    try
                    {
                        // Any exception from Abort is ignored and the new thread is stored anyway.
                        dictThread[key].Abort();

                    }
                    catch (Exception)
                    { }
                    lock (dict) dictThread[key] = threadSend;
                }
                //原本不存在槽，添加线程
                else
                {
                    lock (dict) dictThread.Add(key, threadSend);
                }

                // Prunes entries that RemoveSocketClient set to null; keys are collected first
                // because a Dictionary cannot be changed while it is being enumerated.
                lock (dict)
                {
                    var staleKeys = new List<string>();
                    foreach (string s in dict.Keys)
                    {
                        if (dict[s] == null)
                        {
                            staleKeys.Add(s);
                        }
                    }
                    foreach (string s in staleKeys)
                    {
                        dict.Remove(s);
                    }


                    staleKeys = new List<string>();
                    foreach (string k in dictThread.Keys)
                    {
                        if (dictThread[k] == null)
                        {
                            staleKeys.Add(k);
                        }
                    }

                    foreach (string k in staleKeys)
                    {
                        dictThread.Remove(k);
                    }
                }


            }
            catch (Exception ex)
            {
                modLogFile.WriteLog_("开启线程异常：" + ex.ToString() + " : " +
                      ex.StackTrace + " : " + ex.TargetSite + ": " + ex.Source);
            }
        }
    }
    #endregion

    #region 接收服务端和客户端接收信息

    /// <summary>  
    /// 接收客户端接受发送的信息 
    /// 指定线程执行，跑在子线程  
    /// </summary>  
    void RecMsg(object socketClient)
    {
        string clientKey;
        string dataBuffer = "";
        Socket socketSend = socketClient as Socket;
        clientKey = socketSend.RemoteEndPoint.ToString();
        byte[] buffer = null;
        string recStr = "";
        int receiveNumber = -1;
        // One decoder for the connection: it keeps the bytes of a character that a read splits for the next read.
        Decoder decoder = Encoding.UTF8.GetDecoder();
        // Each pass reads once, appends the decoded text to dataBuffer and extracts the complete
        // packets it now holds; text after the last complete packet carries over to the next pass.
        while (true)
        {
            //receiveNumber:接受了多少个字符
            //创建1MB的数据缓存区
            buffer = new byte[1024 * 1024];
            receiveNumber = -1;
            try
            {
                // Receive blocks until data arrives and returns 0 when the peer closes gracefully.
                receiveNumber = socketSend.Receive(buffer);
                if (receiveNumber > 0)
                {
                    char[] chars = new char[decoder.GetCharCount(buffer, 0, receiveNumber)];
                    // GetChars returns how many chars it produced; a 3-byte character split 2+1
                    // across reads yields nothing on the first read and the whole character on the
                    // second.
                    recStr = new string(chars, 0, decoder.GetChars(buffer, 0, receiveNumber, chars, 0));
                    dataBuffer += recStr;
                }
                else
                {
                    //客户端已断开
                    RemoveSocketClient(clientKey);
                    // Both return and break end the thread; RemoveSocketClient does not abort it
                    // because it is the current thread.
                    return;
                }
            }
            catch
            {
                //关闭端口
                RemoveSocketClient(clientKey);
                break;
            }

            //从缓冲队列中读取多个多包
            try
            {
                buffer = null;
                dataBuffer = UnPack(dataBuffer, clientKey);//尝试从循环缓冲中读取信息
                // Forces a full collection after every read, with the read buffer already
                // released.
                System.GC.Collect(2);//垃圾回收
            }
            catch (Exception ex)
            {
                modLogFile.WriteLog_(ex.Message);
                // A parsing failure discards all buffered text, including any partial packet.
                dataBuffer = "";
            }
        }
    }

    /// <summary>
    /// 拆包程序,从缓冲中解析出所有完整的包
    /// </summary>
    /// <param name="orgStr">循环缓冲中的所有数据</param>
    /// <returns>返回剩余未处理的数据</returns>
    private string UnPack(string orgStr, string sClientKey)
    {

        string packet = "";

        // Both markers are 6 characters long, which is why 6 is added to the trailer offset.
        int start = orgStr.IndexOf("#PACK$");//包头的位置
        int end = orgStr.IndexOf("$PACK#");//包尾的位置
        // Without a header the whole text is kept and grows with later reads until a header
        // arrives.
        if (start == -1) return orgStr;//没有包头，直接退出
        while (end != -1 && start != -1)//有包头和包尾
        {
            //取出包数据，送去解包
            packet = orgStr.Substring(start, end - start + 6);
            modMQ.Enqueue(sClientKey, packet);

            //从缓冲中移除数据
            orgStr = orgStr.Substring(end + 6);
            //看下一个包头的位置
            start = orgStr.IndexOf("#PACK$");
            end = orgStr.IndexOf("$PACK#");
        }
        // The remainder may hold a header with no trailer yet; the next read's text is appended to
        // it.
        return orgStr;//返回剩余的字符串
    }
    #endregion 接收服务端和客户端接收信息
    #region 向指定客户端发送信息

    /// <summary>  
    /// 向指定的客户端发送消息  
    /// </summary>  
    public void SendMsg2Client(string clientKey, string msg)
    {
        StringBuilder sb;

        //判断是否为空客户端发送
        if (!string.IsNullOrEmpty(clientKey))
        {
            //判断发送数据是否为空
            if (!string.IsNullOrEmpty(msg))
            {
                byte[] buffer = Encoding.UTF8.GetBytes(msg);
                try
                {
                    // Checks only the key; the lookup on the next line is made without the lock.
                    if (CheckClientExist(clientKey))
                    {
                        // On a send exception the failure is logged and the client is kept.
                        dict[clientKey].Send(buffer);
                    }
                    else
                    {
                        sb = new StringBuilder("终端：");
                        sb.Append(clientKey);
                        sb.Append("不存在,不能发送!");
                        modLogFile.WriteLog_(sb.ToString());
                        // Runs the cleanup and OnClientRemoved with notify true, even for a key
                        // that was never stored.
                        RemoveSocketClient(clientKey);
                    }
                }
                catch (Exception ex)
                {
                    sb = new StringBuilder();
                    sb.Append("向客户端 ");
                    sb.Append(clientKey);
                    sb.Append("发送消息失败,原因:");
                    sb.Append(ex.Message);

                    modLogFile.WriteLog_(sb.ToString());

                }
            }
        }
    }

    #endregion

    /// <summary>
    /// True only when the key is present, its socket is non-null and Connected is true; Connected
    /// reflects the last socket operation, not a live check.
    /// </summary>
    private bool CheckClientExist(string clientKey)
    {
        if (!dict.ContainsKey(clientKey))
        {
            return false;
        }
        if (dict[clientKey] == null)
        {
            return false;
        }
        if (!dict[clientKey].Connected)
        {
            return false;
        }

        return true;
    }

    #region 关闭端口
    /// <summary>  
    /// 关闭指定的客户端连接  
    /// </summary>  
    public void RemoveSocketClient(string key, bool notify = true)
    {
        // In two phases: a graceful Shutdown and an Abort of the receive thread, with errors
        // ignored, then in finally, under the lock, Close and null both entries for the accept
        // loop to prune. The calling thread is never aborted, so RecMsg can call this for its own
        // client.
        try
        {
            try
            {
                //移除链接客户端套接字  
                if (dict.ContainsKey(key))
                {
                    if (dict[key] != null && dict[key].Connected)
                    {
                        dict[key].Shutdown(SocketShutdown.Both);
                    }
                }

                //移除关闭客户端线程
                if (dictThread.ContainsKey(key))
                {
                    if (dictThread[key] != null && dictThread[key] != Thread.CurrentThread)
                    {
                        dictThread[key].Abort();
                    }
                }
            }
            catch
            {

            }
            finally
            {

                lock (dict)
                {
                    //移除链接客户端套接字  
                    if (dict.ContainsKey(key))
                    {
                        if (dict[key] != null) dict[key].Close();
                        dict[key] = null;
                    }

                    //移除关闭客户端线程
                    if (dictThread.ContainsKey(key))
                    {
                        dictThread[key] = null;
                    }
                }
            }

            // Called whether or not the key existed; the outer catch swallows any exception from
            // it.
            OnClientRemoved(key, notify);
        }
        catch
        {
        }
    }
    #endregion

    // What a removed client means to the server that uses the socket: GalteNia ends the IM session there.
    partial void OnClientRemoved(string key, bool notify);
}
