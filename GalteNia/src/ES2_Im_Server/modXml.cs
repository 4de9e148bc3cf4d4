/*
 * Reads the mobile open-interface settings from MbOpenInterfaceInfo.config in the application's
 * base directory and returns them through ref parameters. The root element must carry
 * name="MbOpenInterfaceInfo". Each Modes child is checked in turn, and it contributes only if its
 * Url contains "http" in any case and it has a Ling child with a webServiceMode attribute. Every
 * failure is caught and reported through configErr and the log instead of being thrown.
 */
using System;
using System.IO;
using System.Xml;

namespace ES2_Im_Server
{
    public class modXml
    {
        public static void GetMbOpeninterfaceInfo(ref string url, ref bool useWorkItemSubmited, ref bool useReminder, ref string configErr)
        {
            XmlElement root;//指向配置文件的根元素
            XmlElement webService;//指向配置文件中webservice的节点
            XmlNodeList modes;//存放和指定的XPath表达式匹配的节点列表
            XmlElement ling;//存放配置中 web 应用的设置

            try
            {
                var exeFullPath = AppDomain.CurrentDomain.BaseDirectory;//获取应用程序当前目录
                var configFullName = "MbOpenInterfaceInfo.config";
                // BaseDirectory may lack the trailing separator (mono-service), so the path is combined.
                var configPath = Path.Combine(exeFullPath, configFullName);
                if (!File.Exists(configPath))
                {
                    throw new Exception("配置文件缺失：" + configPath);
                }

                XmlDocument xmldoc = new XmlDocument();
                xmldoc.Load(configPath);//装载文件
                root = xmldoc.DocumentElement;//获取到文件的根元素
                if (root == null)
                {
                    throw new Exception("配置文件根元素缺失");
                }

                if (root.GetAttribute("name") != "MbOpenInterfaceInfo")
                {
                    throw new Exception("配置文件根元素不匹配");
                }

                modes = root.SelectNodes("Modes");//根元素下的指定节点列表
                // Modes elements that fail a check are skipped rather than rejected; if none
                // passes, url keeps the value that was passed in.
                for (var i = 0; i < modes.Count; i++)
                {
                    webService = (XmlElement)modes.Item(i);
                    // url is assigned only after validation, so it ends up holding the last
                    // valid Modes element's Url.
                    var modeUrl = webService.GetAttribute("Url");
                    if (string.IsNullOrEmpty(modeUrl))
                    {
                        continue;
                    }

                    // The test only looks for "http" somewhere in the lowercased Url, not for it
                    // as a prefix.
                    if (modeUrl.ToLower().IndexOf("http") == -1)
                    {
                        continue;
                    }

                    ling = (XmlElement)webService.SelectSingleNode("Ling");//指定节点下的设置
                    if (ling == null)
                    {
                        continue;
                    }

                    if (!ling.HasAttribute("webServiceMode"))
                    {
                        continue;
                    }

                    url = modeUrl;

                    // A flag that is already true is never cleared, so across several valid Modes
                    // elements the result is true if any of them says "true"; a missing attribute
                    // reads as empty and gives false.
                    if (!useWorkItemSubmited)
                    {
                        //不在程序里面配置
                        useWorkItemSubmited = ling.GetAttribute("UseWorkItemSubmited").ToLower() == "true";//提交工作项时是否采用接口
                    }

                    if (!useReminder)
                    {
                        useReminder = ling.GetAttribute("UseReminder").ToLower() == "true";//催办时是否采用接口
                    }
                }

                // This catches the case where no valid Url was read and none was passed in.
                if (string.IsNullOrEmpty(url))
                {
                    throw new Exception("配置文件 webServiceMode 或 default的项缺失");
                }
            }
            catch (Exception e)
            {
                // configErr is written only here, so on success it keeps whatever value the caller
                // passed in.
                configErr = e.Message;
                modLogFile.WriteLog_("读取配置文件中消息服务器信息项错误：" + e.Message);
            }
        }
    }
}
