/*
 * Reads and writes the local version, which is kept as the version attribute of an info element in
 * Settings.xml next to the executable and also in the registry. GetLocalVersion prefers the XML
 * value and falls back to the registry when that value is empty. SetLocalVersion writes the XML
 * and, unless xmlOnly is set, the registry too. The helpers load the file on every call and
 * swallow all errors, so a failed read yields an empty string and a failed write is silently lost.
 */
using System;
using System.IO;
using System.Windows.Forms;
using System.Xml;
public class modCustomSetting
{

    public static string GetLocalVersion()
    {
        string version;
        version = GetItem_("info", "version");

        if (string.IsNullOrEmpty(version))
        {
            version = modReg.GetRegKeyValue("Software\\Cynoren\\ES2016", "version");
        }
        return version;


    }

    /// <summary>
    /// tag is an XPath relative to the document element. For example, tag "info" with attr
    /// "version" reads the attribute from an info element directly under the root.
    /// </summary>
    private static string GetItem_(string tag, string attr)
    {
        XmlElement root;

        XmlElement tmpNode;


        try
        {
            if (string.IsNullOrEmpty(attr))
            {
                return "";
            }

            string filePath = Application.StartupPath + "\\Settings.xml";

            if ((File.Exists(filePath) == false))
            {
                return "";
            }

            XmlDocument m_xmlDoc = new XmlDocument();
            m_xmlDoc.Load(filePath);

            root = m_xmlDoc.DocumentElement;

            tmpNode = (XmlElement)root.SelectSingleNode(tag);
            if (tmpNode == null)
            {
                return "";
            }
            
            return Pubfunc.getNodeAttr(tmpNode, attr, "");

        }
        catch (Exception ex)
        {
            return "";
        }
        finally
        {
        }
    }

    public static void SetLocalVersion(string version, bool xmlOnly = false)
    {

        SetItem_("info", "version", version);

        if (!xmlOnly)
        {
            modReg.SetRegKeyValue_str("Software\\Cynoren\\ES2016", "version", version);
        }
    }

    private static void SetItem_(string tag, string attr, string v)
    {
        XmlElement root = null;

        XmlElement tmpNode;
        if (string.IsNullOrEmpty(tag))
        {
            return;
        }
        if (string.IsNullOrEmpty(attr))
        {
            return;
        }

        XmlDocument m_xmlDoc = new XmlDocument();
        try
        {
            //路径指向配置文件
            string filePath = Application.StartupPath + "\\Settings.xml";

            if ((File.Exists(filePath) == true))
            {
                m_xmlDoc.Load(filePath);

                root = m_xmlDoc.DocumentElement;
            }

            // A missing file, or one without a root element, starts a new document with a Settings
            // root.
            if ((root == null))
            {
                root = m_xmlDoc.CreateElement("Settings");
                m_xmlDoc.AppendChild(root);
            }


            tmpNode = (XmlElement)root.SelectSingleNode(tag);

            //替换或者创建结点
            if (tmpNode == null)
            {
                XmlElement parent = root;

                string[] parts = tag.Split('/');
                int p_Index_;
                for (p_Index_ = 0; p_Index_ < parts.Length; p_Index_++)
                {
                    tmpNode = (XmlElement)parent.SelectSingleNode(parts[p_Index_]);
                    if (tmpNode == null)
                    {
                        break;
                    }
                }

                for (int i = p_Index_; i < parts.Length; i++)
                {
                    tmpNode = m_xmlDoc.CreateElement(parts[i]);

                    parent.AppendChild(tmpNode);

                    parent = tmpNode;
                }
            }
            // Any existing attribute of the same name is overwritten.
            tmpNode.SetAttribute(attr, v);

            // Saving creates or replaces Settings.xml. An exception here or earlier is dropped
            // without being logged.
            m_xmlDoc.Save(filePath);
        }
        catch (Exception ex)
        {
        }
        finally
        {
        }

    }
}
