/*
 * Translates between the names of installed CAD versions and the identifiers the controllers need.
 * Installed versions are read from registry subkeys under HKEY_LOCAL_MACHINE and turned into
 * product names such as "AutoCAD 2015". Those names then select the add-in family, the
 * application's COM ProgId and the add-in's ProgId. GetDD loads the data-definition XML for a
 * document type in the current UI language. All lookup tables are fixed and built once in the
 * static constructor.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using Microsoft.Win32;
using System.Threading;
using System.IO;
using ESCore3.File;
using ESCore3.Public;

namespace ESCaxController
{
    public static class CaxVersion
    {
        /// <summary>
        /// Registry path under HKEY_LOCAL_MACHINE for each docType: 1 AutoCAD, 2 Pro/ENGINEER, 3
        /// SolidWorks.
        /// </summary>
        private static Dictionary<int, string> m_hCaxRegKey;

        //esCaxVersion 的生命周期跟 ESCaxController 同步
        //然而 autocad,cax 所使用的版本字串规则并不一致，需要一个映射来转换
        private static Dictionary<string, string> m_hCaxVersion2ESCaxVersion;
        /// <summary>
        /// Add-in COM ProgId per product name, passed by AcadController to AutoCAD's
        /// GetInterfaceObject; releases in one add-in family share a ProgId.
        /// </summary>
        private static Dictionary<string, string> m_hCaxVersion2AddInProgId;

        #region private variables
        //cad 软件版本与版号对应关系
        private static Dictionary<string, string> m_hAcadRegToName;
        /// <summary>
        /// Maps SolidWorks major version numbers to product names; GetProgId uses it in reverse,
        /// e.g. "SOLIDWORKS 2015" to "23".
        /// </summary>
        private static Dictionary<string, string> m_hSolidWorksToName;
        #endregion
        /// <summary>
        /// AutoCAD product names must match exactly, case included, across the tables. A name
        /// produced from m_hAcadRegToName is looked up as a key in both version tables, so adding a
        /// release means adding it to all three.
        /// </summary>
        static CaxVersion()
        {
            // Several releases share one add-in family, e.g. AutoCAD 2004 to 2006 all map to
            // ES_AutoCAD_16, so the factory treats their controllers as interchangeable.
            m_hCaxVersion2ESCaxVersion = new Dictionary<string, string>()
            {
                {"AutoCAD 2004", "ES_AutoCAD_16"},
                {"AutoCAD 2005", "ES_AutoCAD_16"},
                {"AutoCAD 2006", "ES_AutoCAD_16"},

                {"AutoCAD 2007", "ES_AutoCAD_17"},
                {"AutoCAD 2008", "ES_AutoCAD_17"},
                {"AutoCAD 2009", "ES_AutoCAD_17"},

                {"AutoCAD 2010", "ES_AutoCAD_18"},
                {"AutoCAD 2011", "ES_AutoCAD_18"},
                {"AutoCAD 2012", "ES_AutoCAD_18"},

                {"AutoCAD 2013", "ES_AutoCAD_19"},
                {"AutoCAD 2014", "ES_AutoCAD_19"},

                {"AutoCAD 2015", "ES_AutoCAD_20"},
                {"AutoCAD 2016", "ES_AutoCAD_20"},

                {"AutoCAD 2017", "ES_AutoCAD_21"},

                {"AutoCAD 2018", "ES_AutoCAD_22"},

                {"AutoCAD 2019", "ES_AutoCAD_23"},
                {"AutoCAD 2020", "ES_AutoCAD_23"},

                {"AutoCAD 2021", "ES_AutoCAD_24"},
                {"AutoCAD 2022", "ES_AutoCAD_24"},

                {"Wildfire 2.0", "ES_Proe_2"},
                {"Wildfire 3.0", "ES_Proe_2"},

                {"Wildfire 4.0", "ES_Proe_4"},
                {"Wildfire 5.0", "ES_Proe_4"},

                {"ES_SLDWORKS", "ES_SLDWORKS"},
            };

            m_hCaxVersion2AddInProgId = new Dictionary<string, string>()
            {
                {"AutoCAD 2004", "CEAcadServer16.CESupportR16"},
                {"AutoCAD 2005", "CEAcadServer16.CESupportR16"},
                {"AutoCAD 2006", "CEAcadServer16.CESupportR16"},

                {"AutoCAD 2007", "CEAcadServer17.CESupport"},
                {"AutoCAD 2008", "CEAcadServer17.CESupport"},
                {"AutoCAD 2009", "CEAcadServer17.CESupport"},

                {"AutoCAD 2010", "CEAcadServer18.CESupport18"},
                {"AutoCAD 2011", "CEAcadServer18.CESupport18"},
                {"AutoCAD 2012", "CEAcadServer18.CESupport18"},

                {"AutoCAD 2013", "CEAcadServer19.CESupport19"},
                {"AutoCAD 2014", "CEAcadServer19.CESupport19"},

                {"AutoCAD 2015", "CEAcadServer20.CESupport20"},
                {"AutoCAD 2016", "CEAcadServer20.CESupport20"},

                {"AutoCAD 2017", "CEAcadServer21.CESupport21"},

                {"AutoCAD 2018", "CEAcadServer22.CESupport22"},

                {"AutoCAD 2019", "CEAcadServer23.CESupport23"},
                {"AutoCAD 2020", "CEAcadServer23.CESupport23"},

                {"AutoCAD 2021", "CEAcadServer24.CESupport24"},
                {"AutoCAD 2022", "CEAcadServer24.CESupport24"},

                {"Wildfire 2.0", "ES_Proe_2"},
                {"Wildfire 3.0", "ES_Proe_2"},

                {"Wildfire 4.0", "ES_Proe_4"},
                {"Wildfire 5.0", "ES_Proe_4"},

                {"ES_SLDWORKS", "CESwServer18.CESwServer18"},
            };

            //cad 软件版本与版号对应关系
            m_hAcadRegToName = new Dictionary<string, string>()
            {
                {"R16.0", "AutoCAD 2004"},
                {"R16.1", "AutoCAD 2005"},
                {"R16.2", "AutoCAD 2006"},
                {"R17.0", "AutoCAD 2007"},
                {"R17.1", "AutoCAD 2008"},
                {"R17.2", "AutoCAD 2009"},
                {"R18.0", "AutoCAD 2010"},
                {"R18.1", "AutoCAD 2011"},
                {"R18.2", "AutoCAD 2012"},
                {"R19.0", "AutoCAD 2013"},
                {"R19.1", "AutoCAD 2014"},
                {"R20.0", "AutoCAD 2015"},
                {"R20.1", "AutoCAD 2016"},
                {"R21.0", "AutoCAD 2017"},
                {"R22.0", "AutoCAD 2018"},
                {"R23.0", "AutoCAD 2019"},
                {"R23.1", "AutoCAD 2020"},
                {"R24.0", "AutoCAD 2021"},
                {"R24.1", "AutoCAD 2022"},
            };
            m_hSolidWorksToName = new Dictionary<string, string>()
            {
                {"18", "SOLIDWORKS 2010"},
                {"19", "SOLIDWORKS 2011"},
                {"20", "SOLIDWORKS 2012"},
                {"21", "SOLIDWORKS 2013"},
                {"22", "SOLIDWORKS 2014"},
                {"23", "SOLIDWORKS 2015"},
                {"24", "SOLIDWORKS 2016"},
                {"25", "SOLIDWORKS 2017"},
                {"26", "SOLIDWORKS 2018"},
                {"27", "SOLIDWORKS 2019"},
                {"28", "SOLIDWORKS 2020"},
            };

            m_hCaxRegKey = new Dictionary<int, string>()
            {
                {1, @"SOFTWARE\Autodesk\AutoCAD"},
                {2, @"SOFTWARE\PTC\Pro/ENGINEER"},
                {3, @"SOFTWARE\SolidWorks"},
            };
        }


        #region internal interface

        //将 autocad 所使用的版本短字符串转换为 esCad 所使用的版本短字符串
        //主要是由于 PROE 产生冲突
        internal static string CaxVersion2EsCaxVersion(int docType, string caxVersion)
        {
            //由于版本信息一直没用上，先用占个位
            if (docType == 3)
            {
                // Every SolidWorks release maps to the single family ES_SLDWORKS, whatever
                // caxVersion holds.
                return "ES_SLDWORKS";
            }

            // A name missing from the table throws KeyNotFoundException here rather than returning
            // an empty string.
            return m_hCaxVersion2ESCaxVersion[caxVersion];
        }

        //没有已安装版本时返回空串；指定的版本已安装则返回该版本，否则返回最后一个已安装版本。
        internal static string GetCurVer(int docType, string caxVersion)
        {
            string[] vers;
            // Example: with installed ["AutoCAD 2015", "AutoCAD 2018"], a request for "AutoCAD
            // 2010" returns "AutoCAD 2018" and a request for "AutoCAD 2015" returns it. The match
            // is exact and case-sensitive, and "last" follows the order GetVers returns.
            vers = GetVers(docType);
            if (vers.Length == 0)
                return "";

            if (!string.IsNullOrEmpty(caxVersion) && Array.Exists(vers, delegate(String s) { return s.Equals(caxVersion); }))
            {
                return caxVersion;
            }

            return vers[vers.Length - 1];
        }

        private static string[] GetVers(int docType)
        {
            // An unknown docType throws KeyNotFoundException here.
            string caxKey = m_hCaxRegKey[docType];

            string[] ret = Reg.GetSubKeysX64andX86(RegistryHive.LocalMachine, caxKey);
            if (ret.Length == 0)
                return ret;

            //cad 还要转换版本号缩写
            if (docType == 1)
            {
                // AutoCAD subkeys like "R20.0" become product names like "AutoCAD 2015"; subkeys
                // not in the table, e.g. "R25.0", are dropped, so an unlisted release counts as
                // not installed.
                List<string> subKeys = new List<string>();
                foreach (String autocadVer in ret)
                {
                    if (m_hAcadRegToName.ContainsKey(autocadVer))
                    {
                        subKeys.Add(m_hAcadRegToName[autocadVer]);
                    }
                }
                return subKeys.ToArray();
            }
            else if (docType == 3)
            {
                // SolidWorks subkeys are upper-cased and kept only when they equal a product-name
                // value, so "SolidWorks 2015" is kept as "SOLIDWORKS 2015" while "18" is dropped;
                // dictSubKeys drops repeats of the same upper-cased name.
                List<string> subKeys = new List<string>();
                Dictionary<string, int> dictSubKeys = new Dictionary<string, int>();
                foreach (String solidWorksVer in ret)
                {
                    if (m_hSolidWorksToName.ContainsValue(solidWorksVer.ToUpper()) && !dictSubKeys.ContainsKey(solidWorksVer.ToUpper()) )
                    {
                        subKeys.Add(solidWorksVer.ToUpper());
                        dictSubKeys.Add(solidWorksVer.ToUpper(), 1);
                    }
                    
                }
                return subKeys.ToArray();
            }
            else
            {
                // Other types, such as Pro/ENGINEER, return the raw subkey names.
                return ret;
            }
        }

        //根据值查回值对应的键
        public static T KeyByValue<T, W>(Dictionary<T, W> dict, W val)
        {
            // Scans in enumeration order and returns the first key whose value matches, or
            // default(T), null for string keys, when none does. Strings compare ordinally through
            // ToString, so case matters; other types use the default equality comparer.
            T key;
            key = default(T);


            foreach (KeyValuePair<T, W> pair in dict)
            {
                if (val is string)
                {
                    if (string.CompareOrdinal(pair.Value.ToString(), val.ToString()) == 0)
                    {
                        key = pair.Key;
                        break;
                    }
                }
                else
                {
                    if (EqualityComparer<W>.Default.Equals(pair.Value, val))
                    {
                        key = pair.Key;
                        break;
                    }
                }
                
             }
            return key;
        }

        //返回 program id
        internal static string GetProgId(int docType, string caxVersion)
        {
            string ret = "";
            if (docType == 1)
            {
                // Example: "AutoCAD 2015" finds "R20.0", which becomes "20" and gives
                // "AutoCAD.Application.20"; "AutoCAD 2016" finds "R20.1" and gives
                // "AutoCAD.Application.20.1". A name not in the table yields null, and Substring
                // then throws NullReferenceException.
                string acadKey = KeyByValue(m_hAcadRegToName, caxVersion);
                acadKey = acadKey.Substring(1);//将R20.0 转化到 20.0
                if (acadKey.EndsWith(".0"))
                {
                    acadKey = acadKey.Substring(0, acadKey.Length - 2); //去掉 .0
                }
                ret = @"AutoCAD.Application." + acadKey;

            }
            else if (docType == 3)
            {
                // Example: "SOLIDWORKS 2015" gives key "23" and "SldWorks.Application.23"; an
                // unknown name leaves the key null, so the result is the bare prefix
                // "SldWorks.Application.".
                string solidWorksKey = KeyByValue(m_hSolidWorksToName, caxVersion);
                ret = @"SldWorks.Application." + solidWorksKey;

            }
            else
            {
                // Pro/ENGINEER and any other type throw here; in AcadController.ConnectApplication
                // this call sits outside the try, so the exception reaches its caller.
                throw new Exception("获取 ProgId 失败，不支持 " + docType);
            }

            return ret;
        }

        internal static string GetAddInProgId(int docType, string caxVersion)
        {
            // docType is not consulted; the product name alone selects the ProgId, e.g. "AutoCAD
            // 2020" gives "CEAcadServer23.CESupport23", and an unlisted name throws.
            if (!m_hCaxVersion2AddInProgId.ContainsKey(caxVersion))
            {
                throw new Exception("获取 AddIn ProgId 失败，不支持 " + caxVersion);
            }

            return m_hCaxVersion2AddInProgId[caxVersion];
        }

        public static string GetDD(int docType)
        {
            // The lower-cased UI culture name is reduced to one of three folder names: "zh-Hans"
            // stays "zh-hans", "en-GB" becomes "en", and "zh-CN" or "fr-FR" fall back to
            // "zh-hans".
            string cultureName = Thread.CurrentThread.CurrentUICulture.ToString().ToLower();
            if (!Pubfunc.f_itemExists(cultureName, "zh-hans|zh-hant|en", "|"))
            {
                cultureName = cultureName.StartsWith("en") ? "en" : "zh-hans"; 
            }
            string SITEIF_HOME = Pubfunc.AssemblyDirectory;
            // Example: docType 1 with culture en-US reads <assembly folder>\en\dd_1.xml; a missing
            // file throws, which AcadController reports as step 5.
            string fileName = string.Format("{0}\\{1}\\dd_{2}.xml", SITEIF_HOME, cultureName, docType.ToString());
            if (!File.Exists(fileName))
            {
                throw new Exception(fileName + " not exists.");
            }

            string strXml = File.ReadAllText(fileName);
            // Only the exact text encoding="utf-16" is rewritten, so the returned declaration
            // reads utf-8; any other declaration is left as it is.
            strXml = strXml.Replace("encoding=\"utf-16\"", "encoding=\"utf-8\"");
            return strXml;
        }

        #endregion
    }
}
