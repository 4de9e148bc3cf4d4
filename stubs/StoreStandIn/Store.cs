// Stand-in for the app store, a billing service the client's store dialogs (frmPub_StoreLogin,
// frmPub_StoreBuyList) call over HTTP: there is none here. It signs a user in (any name with a
// password) with a new token, and answers the bought list of a known token with nothing: no
// purchase is paid. An unknown token gets status 107 (token no longer valid), as the client expects.
// Usage: StoreStandIn.exe [prefix], default http://127.0.0.1:8765/ (the Store.xml beside FenvaVex.exe names it).
using System;
using System.Collections.Generic;
using System.IO;
using System.Net;
using System.Text;
using System.Web;

namespace StoreStandIn
{
    public static class Store
    {
        private static readonly HashSet<string> s_hTokens = new HashSet<string>();

        public static void Main(string[] args)
        {
            HttpListener l = Start(args.Length > 0 ? args[0] : "http://127.0.0.1:8765/");
            Console.WriteLine("store stand-in on " + string.Join(",", l.Prefixes));
            Console.ReadLine();
            l.Stop();
        }

        /// <summary>Serves the store at prefix on a background thread until the listener stops.</summary>
        public static HttpListener Start(string prefix)
        {
            HttpListener l = new HttpListener();
            l.Prefixes.Add(prefix);
            l.Start();
            new System.Threading.Thread(() => { while (l.IsListening) try { Answer(l.GetContext()); } catch (Exception) { } }) { IsBackground = true }.Start();
            return l;
        }

        private static void Answer(HttpListenerContext c)
        {
            string body = new StreamReader(c.Request.InputStream, Encoding.GetEncoding("GB2312")).ReadToEnd();
            var form = HttpUtility.ParseQueryString(body, Encoding.GetEncoding("GB2312"));
            var query = c.Request.QueryString;
            string json;
            if (c.Request.Url.AbsolutePath.EndsWith("/login"))
            {
                if (string.IsNullOrEmpty(form["LoginName"]) || string.IsNullOrEmpty(form["UserPwd"]))
                    json = "{\"status\":101,\"msg\":\"请输入用户名和密码\"}";
                else
                {
                    string token = Guid.NewGuid().ToString("N");
                    lock (s_hTokens) s_hTokens.Add(token);
                    json = "{\"status\":100,\"msg\":\"" + token + "\"}";
                }
            }
            else if (c.Request.Url.AbsolutePath.EndsWith("/buylist"))
            {
                bool known;
                lock (s_hTokens) known = s_hTokens.Contains(query["QZApp_token"] ?? "");
                json = known ? "{\"status\":100,\"msg\":\"\",\"data\":{\"Count\":0,\"List\":[]}}" : "{\"status\":107,\"msg\":\"令牌已失效\"}";
            }
            else
            {
                c.Response.StatusCode = 404;
                json = "{\"status\":404,\"msg\":\"\"}";
            }
            byte[] b = Encoding.UTF8.GetBytes(json);
            c.Response.ContentType = "application/json; charset=utf-8";
            c.Response.OutputStream.Write(b, 0, b.Length);
            c.Response.Close();
        }
    }
}
