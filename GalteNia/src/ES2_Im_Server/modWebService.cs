/*
 * Forwards queued IM messages to a mobile open-interface web service as JSON POSTs. Init reads the
 * base Url and two switches from the XML config through modXml and loads the list of allowed app
 * ids from the database agent. SendMsg2Wx then checks the message's app id and the config error,
 * picks the service method from the message's source type, and hands the message's JSON to
 * CallMbOpenInterface. All state sits in static fields, so Init has to run before any send.
 */
using ES2_Im_Server.Agent;
using Newtonsoft.Json;
using System;
using System.Collections.Generic;
using System.IO;
using System.Net;
using System.Text;
using static ES2_Im_Server.cQryRule;

namespace ES2_Im_Server
{
    public class modWebService
    {
        public static void Init()
        {
            // The static fields are passed by ref, and any config failure is left in m_sConfigErr
            // rather than thrown, which later blocks every send.
            modXml.GetMbOpeninterfaceInfo(ref m_sUrl, ref m_bWorkItemSubmited, ref m_bReminder, ref m_sConfigErr);
            m_oWxDDApp = Global.g_DBAgent.GetWxDDApp();

            modLogFile.WriteLog_("GalteNia：" + (m_oWxDDApp != null && m_oWxDDApp.Count > 0 ? "企微" : "微信"));
        }

        /// <summary>
        /// 设置数据接受的post服务器
        /// </summary>
        /// <param name="url"></param>
        /// <param name="json"></param>
        /// <param name="errmsg"></param>
        /// <param name="type"></param>
        /// <returns></returns>
        private static bool CallMbOpenInterface(string url, string json, ref string errmsg, string type = "post")
        {
            var result = false;
            try
            {
                errmsg = "";
                var encoding = Encoding.UTF8;

                HttpWebRequest webRequestt = (HttpWebRequest)WebRequest.Create(url);
                webRequestt.Accept = "application/json";
                webRequestt.ContentType = "application/json";
                webRequestt.Method = type.ToUpper() + "";
                byte[] array = encoding.GetBytes(json);
                // ContentLength is the UTF-8 byte count, not the string length, so JSON with
                // non-ASCII text is sent in full.
                webRequestt.ContentLength = array.Length;

                using (var requestStream = webRequestt.GetRequestStream())
                {
                    requestStream.Write(array, 0, array.Length);
                }

                var webResponse = (HttpWebResponse)webRequestt.GetResponse();
                using (TextReader reader = new StreamReader(webResponse.GetResponseStream(), encoding))
                {
                    errmsg = reader.ReadToEnd();
                }

                // The call counts as a success only when the service answers with an empty body,
                // and any text it returns comes back in errmsg as the failure reason. A
                // non-success HTTP status makes GetResponse throw a WebException, and its message
                // lands in errmsg.
                result = string.IsNullOrEmpty(errmsg);
            }
            catch (Exception e)
            {
                errmsg = e.Message;
                result = false;
            }

            return result;
        }

        private static bool m_bWorkItemSubmited = false;
        private static bool m_bReminder = false;
        private static string m_sUrl = "";
        private static string m_sConfigErr = "";
        private static List<int> m_oWxDDApp = new List<int>();
        public const string cstController = "/api/mbopeninterface";
        public const string cstMethod_submitwi = "submitwi";
        public const string cstMethod_SendReminder = "SendReminder";

        public static bool SendMsg2Wx(cImq imq, ref string errmsg)
        {
            string method;
            var bResult = true;

            // Before Init runs, the list is the empty initializer, so every message fails here
            // with the configuration error.
            if (m_oWxDDApp == null || !m_oWxDDApp.Contains(imq.AppId))
            {
                errmsg = "web应用id的微信／钉钉的配置有错误。";
                return false;
            }

            // errmsg is preset to the config error so the caller sees why the send stopped; when
            // that error is empty the send continues.
            errmsg = m_sConfigErr;
            if (!string.IsNullOrEmpty(errmsg))
            {
                return false;
            }

            try
            {
                // Each branch picks the method and checks its own config switch. For example, a
                // wfTodo message with UseWorkItemSubmited true is posted to the base Url followed
                // by /api/mbopeninterface/submitwi.
                switch (imq.SourceType)
                {
                    case CESEnum_ImQSourceType.autoCmd:
                    case CESEnum_ImQSourceType.ruleMessageApply:
                        method = $"{cstMethod_SendReminder}";
                        //use config file
                        if (!m_bReminder)
                        {
                            errmsg = "催办时未采用接口";
                            return false;
                        }

                        break;
                    case CESEnum_ImQSourceType.wfBack:
                    case CESEnum_ImQSourceType.wfTodo:
                    case CESEnum_ImQSourceType.wfDeadLine:
                        method = cstMethod_submitwi;

                        //use config file
                        if (!m_bWorkItemSubmited)
                        {
                            errmsg = "提交工作项时未采用接口";
                            return false;
                        }

                        break;
                    case CESEnum_ImQSourceType.caseFill:
                    case CESEnum_ImQSourceType.regAudit:
                    case CESEnum_ImQSourceType.smartRmd:
                    case CESEnum_ImQSourceType.autoCommitErr:
                        method = $"{cstMethod_SendReminder}";

                        //use config file
                        if (!m_bReminder)
                        {
                            errmsg = "催办时未采用接口";
                            return false;
                        }
                        break;
                    default:
                        errmsg = "不支持的消息类型";
                        return false;
                }
                var json = imq.ToJson();
                var url = $"{m_sUrl}{cstController}/{method}";

                bResult = CallMbOpenInterface(url, json, ref errmsg, type: "post");
            }
            catch (Exception e)
            {
                errmsg = e.Message;
                bResult = false;
                modLogFile.WriteLog_(errmsg);
            }

            return bResult;
        }
    }
}
