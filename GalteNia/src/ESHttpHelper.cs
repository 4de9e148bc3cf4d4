/*
 * Sends HTTP requests and calls SOAP web services through a client proxy generated at runtime.
 * Call appends an optional query string to the URL, installs a certificate callback and TLS
 * settings on the process-wide ServicePointManager, and maps the header dictionary onto the
 * request. It then writes a UTF-8 body for any verb but GET and returns the response text.
 * InvokeWebService downloads the WSDL, turns it into CodeDOM, compiles it in memory, creates the
 * proxy class by reflection and invokes the named method. Both paths assign their own callback to
 * the same global ServicePointManager property, so whichever ran last governs later HTTPS
 * connections in the process.
 */
using System;
using System.Collections.Generic;
using System.Net;
using System.Net.Security;
using System.Text;
using System.IO;

using System.CodeDom.Compiler;
using System.CodeDom;
using System.Reflection;
using System.Web.Services.Description;
using Microsoft.CSharp;

public static class ESHttpHelper
{
    /// <summary>
    /// Created lazily on the first Call and reused afterwards. It is assigned to
    /// ServicePointManager on every call because InvokeWebService may have replaced the global
    /// callback in between.
    /// </summary>
    private static RemoteCertificateValidationCallback ServerCertificateValidationCallback;
    /// <summary>
    /// Counterpart of the field above for the web-service path, created on the first
    /// InvokeWebService call.
    /// </summary>
    private static RemoteCertificateValidationCallback WebServiceCertificateValidationCallback;

    #region 通用调用

    /// <summary>
    /// 调用任意URL
    /// </summary>
    /// <param name="url">URL</param>
    /// <param name="queryParam">URL参数</param>
    /// <param name="body">请求体内容</param>
    /// <param name="headers">请求头</param>
    /// <param name="type">请求类型</param>
    /// <param name="keepAlive">是否保留长连接</param>
    /// <returns></returns>
    public static string Call(string url, string queryParam, string body, Dictionary<string, string> headers,
        string type = "post",
        bool keepAlive = true)
    {
        HttpWebRequest req = null;
        HttpWebResponse rsp = null;
        System.IO.Stream reqStream = null;
        string result;
        try
        {
            if (!string.IsNullOrEmpty(queryParam))
            {
                url = url + (url.Contains("?") ? "&" : "?") + queryParam;
            }

            /***服务端证书验证机制****/
            if (ServerCertificateValidationCallback == null)
            {
                ServerCertificateValidationCallback = new RemoteCertificateValidationCallback(ActionCheckValidationResult);
            }
            ServicePointManager.ServerCertificateValidationCallback = ServerCertificateValidationCallback;

            // This is a process-wide setting and applies to every later connection, not just this
            // request.
            ServicePointManager.SecurityProtocol = SecurityProtocolType.Tls | SecurityProtocolType.Tls11 | SecurityProtocolType.Tls12;
            //如果你访问了大量的URL地址，发现程序运行一段时间后，会抛出错误：无法远程连接，连接数超过默认值
            //为了防止上面的错误，添加下面的设置
            ServicePointManager.DefaultConnectionLimit = 512;
            Encoding encoding = Encoding.UTF8;

            req = (HttpWebRequest)WebRequest.Create(url);
            req.Accept = "application/json, text/javascript, */*; q=0.01";
            // The verb is compared after ToUpper, so "post" and "Post" both get a JSON content
            // type. Every other verb, GET included, defaults to form-urlencoded, and a header
            // entry below can override either.
            if (type.ToUpper() == "POST")
            {
                req.ContentType = "application/json";
            }
            else
            {
                req.ContentType = "application/x-www-form-urlencoded";
            }
            req.Method = type.ToUpper();
            req.Timeout = 600000;//10分钟超时
            req.KeepAlive = keepAlive; //使http链接的条件支持服务端的激活

            if (headers != null && headers.Count > 0)
            {
                string key;
                Dictionary<string, string>.KeyCollection keys = headers.Keys;
                foreach (var item in keys)
                {
                    key = System.Convert.ToString(item);
                    // Content-Type, Accept, User-Agent and Referer are set through their
                    // HttpWebRequest properties rather than Headers.Add, which does not accept
                    // them. Keys match case-insensitively, and "contenttype" is also accepted.
                    if (System.Convert.ToString(key).ToLower() == "content-type" || System.Convert.ToString(key).ToLower() == "contenttype")
                    {
                        req.ContentType = headers[key];
                        continue;
                    }

                    if (key.ToLower() == "accept")
                    {
                        req.Accept = headers[key];
                        continue;
                    }
                    if (key.ToLower() == "user-agent")
                    {
                        req.UserAgent = headers[key];
                        continue;
                    }
                    if (key.ToLower() == "referer")
                    {
                        req.Referer = headers[key];
                        continue;
                    }

                    req.Headers.Add(key, headers[key]);
                }
            }


            // Every verb except GET writes a body. A null body is sent as zero bytes, and
            // ContentLength counts UTF-8 bytes, not characters: "héllo" gives 6.
            if (type.ToUpper() != "GET")
            {
                byte[] buff = encoding.GetBytes(body ?? string.Empty);
                req.ContentLength = buff.Length;
                reqStream = req.GetRequestStream();
                reqStream.Write(buff, 0, buff.Length);
            }

            //为了得到HTTP请求头中HTTP响应状态代码
            rsp = (HttpWebResponse)req.GetResponse();


            //获取服务端返回的数据流
            using (System.IO.StreamReader sr = new System.IO.StreamReader(rsp.GetResponseStream(), Encoding.UTF8))
            {
                //声明本地的输出流
                result = sr.ReadToEnd();
            }
        }
        catch (Exception exp)
        {
            throw exp;
        }
        finally
        {
            //关闭打开的流
            try
            {
                // Each cleanup step has its own try, so a failure closing one object does not skip
                // the others. Abort runs last, after the streams are released.
                if (reqStream != null)
                {
                    reqStream.Close();
                    reqStream = null;
                }
            }
            catch { }

            try
            {
                if (rsp != null)
                {
                    rsp.Close();
                    rsp = null;
                }
            }
            catch { }

            try
            {
                if (req != null)
                {
                    req.Abort();
                    req = null;
                }
            }
            catch { }
        }

        // Reached only on the success path; any exception has already propagated out of the try.
        return result;
    }

    #region 动态调用web服务接口
    /// <summary>
    /// 动态调用web服务
    /// </summary>
    /// <param name="url">URL名称</param>
    /// <param name="methodname">方法名</param>
    /// <param name="args">参数列表</param>
    public static object InvokeWebService(string url, string methodname, object[] args, ref string stepMsg)
    {
        //调用主方法
        return InvokeWebService(url, "", methodname, args, ref stepMsg);
    }

    /// <summary>
    /// 动态调用web服务
    /// </summary>
    /// <param name="url">URL名称</param>
    /// <param name="classname">类名</param>
    /// <param name="methodname">方法名</param>
    /// <param name="args">参数列表</param>
    public static object InvokeWebService(string url, string classname, string methodname, object[] args, ref string stepMsg)
    {
        // stepMsg is reset here and then appended at each stage. When an exception escapes, the
        // caller's ref string shows the last stage that started.
        stepMsg = "准备开始调用WebService...";
        // The generated proxy types are placed in this namespace, and the type lookup further down
        // builds its full name from the same string.
        string @namespace = "EnterpriseServerBase.WebService.DynamicWebCalling";
        if (string.IsNullOrEmpty(classname))
        {
            // Falls back to a class name derived from the last URL segment.
            classname = GetWsClassName(url);
        }
        StringBuilder compilerErr = new StringBuilder();
        try
        {
            #region 1.获取WSDL
            stepMsg = stepMsg + "下载WebService基础文档到本地...";

            if (WebServiceCertificateValidationCallback == null)
            {
                WebServiceCertificateValidationCallback = new RemoteCertificateValidationCallback(CheckValidationResult);
            }
            // Replaces whichever callback Call installed, because the ServicePointManager property
            // is shared.
            ServicePointManager.ServerCertificateValidationCallback = WebServiceCertificateValidationCallback;

            stepMsg = stepMsg + "创建下载客户端...";
            ServiceDescription sd;
            using (WebClient web = new WebClient())
            {
                stepMsg = stepMsg + "设置请求头...";
                web.Headers.Add("User-Agent", "Mozilla/5.0");
                stepMsg = stepMsg + "打开WSDL文档...";
                // "?WSDL" is appended directly, so the URL is expected to carry no query string of
                // its own.
                using (Stream stream = web.OpenRead(url + "?WSDL"))
                {
                    stepMsg = stepMsg + "读取WSDL文档...";
                    sd = ServiceDescription.Read(stream);
                }
            }

            stepMsg = stepMsg + "创建客户端代理类...";
            ServiceDescriptionImporter sdi = new ServiceDescriptionImporter();
            stepMsg = stepMsg + "导入服务描述...";
            sdi.AddServiceDescription(sd, "", "");
            stepMsg = stepMsg + "创建代码命名空间...";
            CodeNamespace cn = new CodeNamespace(@namespace);
            //生成客户端代理类代码

            stepMsg = stepMsg + "生成代理类代码结构...";
            CodeCompileUnit ccu = new CodeCompileUnit();
            ccu.Namespaces.Add(cn);
            sdi.Import(cn, ccu);

            CSharpCodeProvider csc = new CSharpCodeProvider();
            ICodeCompiler icc = csc.CreateCompiler();

            //设定编译参数
            stepMsg = stepMsg + "设定编译参数...";
            CompilerParameters cplist = new CompilerParameters();
            cplist.GenerateExecutable = false;
            // The proxy assembly is compiled into memory with no output file. Each invocation
            // downloads and compiles it again, since nothing is cached.
            cplist.GenerateInMemory = true;

            cplist.ReferencedAssemblies.Add("System.dll");
            cplist.ReferencedAssemblies.Add("System.XML.dll");
            cplist.ReferencedAssemblies.Add("System.Web.Services.dll");
            cplist.ReferencedAssemblies.Add("System.Data.dll");


            #endregion

            #region 2.编译代理类
            stepMsg = stepMsg + "为代理类生成代码...";

            CompilerResults cr = icc.CompileAssemblyFromDom(cplist, ccu);
            if (cr.Errors.HasErrors)
            {

                foreach (CompilerError err in cr.Errors)
                {
                    compilerErr.Append(err.ToString());
                    compilerErr.Append(Environment.NewLine);
                }
                // Every compiler error is joined one per line into the exception message.
                throw new Exception(compilerErr.ToString());
            }
            #endregion

            #region 3.生成代理实例，并调用方法
            stepMsg = stepMsg + "运行生成的代码...";
            System.Reflection.Assembly assembly = cr.CompiledAssembly;
            // The lookup throws if the type is missing and ignores case, so "orders" matches a
            // generated "Orders".
            Type t = assembly.GetType(@namespace + "." + classname, true, true);

            // Uses the generated proxy's parameterless constructor.
            object instance = Activator.CreateInstance(t);
            // Lookup is by name only and returns null when the method is absent, which leads to
            // the exception in the else branch.
            MethodInfo mi = t.GetMethod(methodname);

            if (mi != null)
            {
                stepMsg = stepMsg + "开始执行API...";

                // args must match the method's parameter count and types. An exception raised
                // inside the remote call arrives wrapped in TargetInvocationException.
                object resp = mi.Invoke(instance, args);

                stepMsg = stepMsg + "API执行完成...";

                return resp;
            }
            else
            {
                throw new Exception("API接口不存在，数据处理错误！");
            }
            #endregion
        }
        catch (Exception e)
        {
            throw e;
        }
    }



    // 从wsdl url中截取类名
    private static string GetWsClassName(string wsUrl)
    {
        string[] parts = wsUrl.Split('/');
        string[] pps = parts[parts.Length - 1].Split('.');
        return pps[0];
    }
    #endregion

    #endregion
    /// <summary>
    /// Accepts a server certificate only when SslPolicyErrors reports no errors.
    /// </summary>
    private static bool CheckValidationResult(object sender, System.Security.Cryptography.X509Certificates.X509Certificate certificate,
      System.Security.Cryptography.X509Certificates.X509Chain chain, System.Net.Security.SslPolicyErrors errors)
    {
        return errors == System.Net.Security.SslPolicyErrors.None;
    }

    /// <summary>
    /// Applies the same rule as the web-service callback, kept as a separate instance for Call.
    /// </summary>
    private static bool ActionCheckValidationResult(object sender, System.Security.Cryptography.X509Certificates.X509Certificate certificate,
      System.Security.Cryptography.X509Certificates.X509Chain chain, System.Net.Security.SslPolicyErrors errors)
    {
        return errors == System.Net.Security.SslPolicyErrors.None;
    } 
}
