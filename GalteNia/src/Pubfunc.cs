/*
 * Static helpers for string, file, XML, hashing and process chores, shared across the program. The
 * static constructor builds two pieces of shared state once: the Chars alphabet, which
 * RandomString reads, and the oReg pattern, which IsValidName reads. The delimited-list helpers
 * all use one technique: the list and the item are each wrapped in the separator, so only whole
 * items match, and the comparison ignores case. The set functions build on f_appItemToList and
 * f_removeItemFromList. The getNodeAttr overloads all funnel into the XmlElement string version,
 * and the four version predicates all read the code returned by checkVersion.
 */
using Newtonsoft.Json.Linq;
using System;
using System.Collections;
using System.Collections.Generic;
using System.Diagnostics;
using System.Globalization;
using System.IO;
using System.Security.Cryptography;
using System.Text;
using System.Text.RegularExpressions;
using System.Xml;

/// <summary>
/// 公共方法类
/// 写 String 开头方法仿 Delphi16 PUBFUNC 内的方法
/// </summary>
public static partial class Pubfunc
{
    /// <summary>
    /// Holds 62 slots, filled once by the static constructor in order: the lower group, its
    /// upper-cased copy, then the digit group. RandomString draws uniformly from every slot.
    /// </summary>
    private static char[] Chars = new char[62];
    /// <summary>
    /// Built once in the static constructor and reused by IsValidName, so the pattern is not
    /// rebuilt on each call.
    /// </summary>
    private static Regex oReg;

    /// <summary>
    /// Runs once, before the class is first used. The counter n carries on across the three loops,
    /// so each group is written directly after the previous one. The upper group comes from ToUpper
    /// on the lower string, so the two groups always have the same length.
    /// </summary>
    static Pubfunc()
    {
        string lower = "LETTERS_PLACEHOLDER";
        string upper;
        string digits;
        int i;
        int n = 0;
        for (i = 0; i < lower.Length; i++)
            Chars[n++] = lower[i];
        upper = lower.ToUpper();
        for (i = 0; i < upper.Length; i++)
            Chars[n++] = upper[i];
        digits = "DIGITS_PLACEHOLDER";
        for (i = 0; i < digits.Length; i++)
            Chars[n++] = digits[i];
        oReg = new Regex("NAME_PATTERN_PLACEHOLDER");
    }

    /// <summary>
    /// Picks len characters at random from Chars. A len of zero or less skips the loop and returns
    /// an empty string.
    /// </summary>
    public static string RandomString(int len = 10)
    {
        string str = "";
        Random rd = new Random();
        int len1 = Chars.Length;
        for (int i = 0; i < len; i++)
            str += Chars[rd.Next(len1)];
        return str;
    }


    /// <summary>
    /// 生成时间戳+4位随机数
    /// </summary>
    /// <returns></returns>
    public static string RandomNo()
    {
        // Starts with the whole seconds counted by _GetTimestamp, then appends the first four
        // digits of a random non-negative int. For example, "700000000" plus a draw of 1234567
        // gives "7000000001234".
        string num = _GetTimestamp();
        num += new Random().Next().ToString().Substring(0, 4);
        return num;
    }
    /// <summary>
    /// 以 20010327 开始的累计秒
    /// </summary>
    /// <returns></returns>
    private static string _GetTimestamp()
    {
        // Counts whole seconds from the fixed start date in the code to the current local time.
        // The count is truncated to an int before being turned into text.
        DateTime st = new DateTime(2001, 03, 27);
        return ((int)(DateTime.Now - st).TotalSeconds).ToString();
    }
    /// <summary>
    /// 得到当前时间戳
    /// </summary>
    /// <param name="flag">0-当前时间 yyyyMMddHHmmssfff，其他-以 20010327 开始的累计秒</param>
    /// <returns></returns>
    public static string GetTimestamp(int flag = 0)
    {
        DateTime dateTime;
        // A flag of 0 gives the 17-digit local time: four digits of year, two each for month, day,
        // hour, minute and second, then three for milliseconds. Any other flag falls through to
        // the cumulative-seconds form.
        if (flag == 0)
        {
            while (true)
            {
                dateTime = DateTime.Now;
                break;
            }
            return dateTime.ToString("yyyyMMddHHmmssfff");
        }
        return _GetTimestamp();
    }
    /// <summary>
    /// 得到不重复的文件路径
    /// </summary>
    /// <param name="oldPath">原始文件路径</param>
    /// <param name="fileName">[out]转换后的文件名</param>
    /// <returns></returns>
    public static string GetPathNotRepeat(string oldPath, ref string fileName)
    {
        int i = 0;
        string ext;
        string newPath = "";
        // A path that does not yet exist is returned unchanged, and fileName is left as it was.
        if (!File.Exists(oldPath)) return oldPath;
        // Without an extension, a counter starting at 0 is appended to the whole path. The same
        // digit is appended to fileName, so the two stay in step.
        if (!Path.HasExtension(oldPath))
        {
            while (true)
            {
                if (!File.Exists(oldPath + i))
                {
                    newPath = oldPath + i;
                    fileName = fileName + i;
                    return newPath;
                }
                i++;
            }
        }
        // With an extension, the counter starts at 1 and goes before the last dot. For example,
        // "a.txt" becomes "a1.txt", then "a2.txt", until a free name is found. fileName is then
        // reset to the new file name.
        ext = Path.GetExtension(oldPath);
        while (true)
        {
            i++;
            newPath = oldPath.Substring(0, oldPath.LastIndexOf(".")) + i.ToString() + ext;
            if (!File.Exists(newPath))
                break;
        }
        fileName = Path.GetFileName(newPath);
        return newPath;
    }
    /// <summary>
    /// 得到不重复的文件名
    /// </summary>
    /// <returns></returns>
    public static string GetRndName()
    {
        // The OLE Automation date of now, a day count with a fraction, is turned into text. Its
        // dot is then removed, so whole and fractional digits run together.
        string rnd = DateTime.Now.ToOADate().ToString();
        rnd = rnd.Replace(".", "");
        // Forces the digit run to exactly 11 characters: shorter runs are padded with zeros on the
        // right, longer ones are cut. For example, "450005" becomes "45000500000".
        if (rnd.Length <= 11)
            rnd = rnd.PadRight(11, '0');
        else
            rnd = rnd.Substring(0, 11);
        // Next(0, 9999) excludes its upper bound, so the suffix runs from 0000 to 9998,
        // zero-padded to four digits. The full name is always 15 characters.
        var rd = new Random().Next(0, 9999);
        rnd += rd.ToString().PadLeft(4, '0');
        return rnd;
    }
    /// <summary>
    /// MD5加密(有位数限制) 
    /// </summary>
    /// <param name="s"></param>
    /// <returns></returns>    
    public static string MD5_Str(string s)
    {
        var result = "";
        Byte[] encryptdata;
        // The UTF-8 bytes of s are hashed, so the same text always gives the same digest.
        Byte[] data = Encoding.GetEncoding("UTF-8").GetBytes(s); //将字符编码为一个字节序列MD5CryptoServiceProvider
        var md5 = new MD5CryptoServiceProvider();
        encryptdata = md5.ComputeHash(data); //计算data字节数组的哈希值
        // Each of the 16 digest bytes becomes two hex digits ("x2"), giving 32 characters. These
        // are upper-cased before returning.
        for (var i = 0; i < encryptdata.Length; i++)
            result += encryptdata[i].ToString("x2");
        return result.Trim().ToUpper();
    }
    /// <summary>
    /// 获取文件的Md5码
    /// </summary>
    /// <param name="path"></param>
    /// <returns></returns>
    public static string MD5_File(string path, bool toUpper = true)
    {
        string result = "";
        // FileShare.ReadWrite lets the file be hashed even while another handle has it open for
        // writing. The hash is computed from the stream, not from a copy held in memory.
        using (FileStream fs = new FileStream(path, FileMode.Open, FileAccess.Read, FileShare.ReadWrite))
        using (MD5 md5 = new MD5CryptoServiceProvider())
        {
            //change the bytes to string
            var bytes = md5.ComputeHash(fs);
            for (var i = 0; i < bytes.Length; i++)
                result += bytes[i].ToString("x2");
            fs.Close();
        }
        // toUpper set to false returns the 32 lowercase hex digits as produced.
        return toUpper ? result.Trim().ToUpper() : result;
    }
    /// <summary>
    /// MD5加密(无位数限制) 
    /// </summary>
    /// <param name="s"></param>
    /// <returns></returns>
    public static string MD5_Str1(string s)
    {
        var result = "";
        Byte[] encryptdata;
        Byte[] data = Encoding.GetEncoding("UTF-8").GetBytes(s); //将字符编码为一个字节序列MD5CryptoServiceProvider
        var md5 = new MD5CryptoServiceProvider();
        encryptdata = md5.ComputeHash(data); //计算data字节数组的哈希值

        // The "x" format drops leading zeros per byte: 0x0a becomes "a" rather than "0a". So the
        // result can be shorter than 32 characters, and it stays lowercase.
        for (var i = 0; i < encryptdata.Length; i++)
            result += encryptdata[i].ToString("x");
        return result;
    }
    /// <summary>
    ///  得到一个唯一值
    /// </summary>
    /// <returns></returns>
    public static string GetHint()
    {
        // Whole seconds since the Unix epoch in UTC, followed by the text from RandomNumber(6).
        DateTime dtStart = System.DateTime.UtcNow;
        DateTime dtStamp = new DateTime(1970, 1, 1, 0, 0, 0, DateTimeKind.Utc);
        return ((long)((dtStart) - (dtStamp)).TotalSeconds).ToString() + RandomNumber(6);
    }

    /// <summary>
    /// HMAC-SHA256 加密
    /// </summary>
    /// <param name="key"></param>
    /// <param name="s"></param>
    /// <returns></returns>
    public static string Hmac256(string key, string s)
    {
        byte[] rValue;
        // Both the key and the message are encoded as UTF-8 before hashing. The hmac object is
        // disposed as soon as the 32-byte result is computed.
        using (HMACSHA256 hmac256 = new HMACSHA256(new UTF8Encoding().GetBytes(key)))
        {
            rValue = hmac256.ComputeHash(new UTF8Encoding().GetBytes(s));
        }
        // BitConverter writes the bytes as "AB-CD-…". Removing the dashes and lower-casing gives
        // 64 lowercase hex characters.
        return BitConverter.ToString(rValue).Replace("-", "").ToLower();
    }
    /// <summary>
    /// 类似CreateTimeStamp 获取时间戳
    /// </summary>
    /// <returns></returns>
    public static string GetTimeStamp()
    {
        long tick = 0;
        // The epoch is converted into local time, so that subtracting it from the local
        // DateTime.Now yields seconds elapsed since the epoch.
        DateTime startTime = TimeZone.CurrentTimeZone.ToLocalTime(new DateTime(1970, 1, 1));
        while (true)
        {
            TimeSpan toNow = DateTime.Now - startTime;
            tick = (long)toNow.TotalSeconds;
            break;
        }
        return tick.ToString();
    }
    #region Param 系列函数
    /// <summary>
    /// 将一个值添加到一个分割字符串列表中（相当于 Param_appItemToList）
    /// </summary>
    /// <param name="item">需要添加的项</param>
    /// <param name="itemList">分割后的数据列表</param>
    /// <param name="splitChar">分割字符</param>
    /// <param name="ignoreCheckRepeat">忽略重复检查</param>
    public static void f_appItemToList(string item, ref string itemList, string splitChar = ",", bool ignoreCheckRepeat = false)
    {
        // An empty item is ignored, and an empty list simply becomes the item.
        if (string.IsNullOrEmpty(item))
            return;
        if (string.IsNullOrEmpty(itemList))
        {
            itemList = item;
            return;
        }
        var tmp = -1;
        if (!ignoreCheckRepeat)
        {
            // Wrapping both sides in the separator makes only whole items match, and case is
            // ignored. For example, list "ab,c" does not contain ",b,", so "b" is appended to give
            // "ab,c,b". Adding "AB" would be treated as already present.
            tmp = (splitChar + itemList + splitChar).IndexOf(splitChar + item + splitChar, StringComparison.OrdinalIgnoreCase);
        }
        // When ignoreCheckRepeat is set, tmp stays at -1, so the item is always appended,
        // duplicates included.
        if (tmp < 0)
        {
            itemList = itemList + splitChar + item;
        }
    }

    /// <summary>
    /// 将一个值从一个分割字符串列表中移除（相当于 Param_removeItemFromList）
    /// </summary>
    /// <param name="item">需要移除的项</param>
    /// <param name="itemList">分割后的数据列表</param>
    /// <param name="splitChar">分割字符</param>
    /// <returns></returns>
    public static void f_removeItemFromList(string item, ref string itemList, string splitChar = ",")
    {
        if (string.IsNullOrEmpty(item))
            return;
        if (string.IsNullOrEmpty(itemList))
            return;
        // The list is left untouched when the wrapped item does not occur in it.
        var pos = (splitChar + itemList + splitChar).IndexOf(splitChar + item + splitChar, StringComparison.OrdinalIgnoreCase);
        if (pos < 0) return;
        itemList = splitChar + itemList + splitChar;
        var wrappedItem = (splitChar + item + splitChar);
        // Every occurrence of the wrapped item collapses to a single separator. Regex.Escape keeps
        // characters in the item or separator from acting as pattern syntax, and matching ignores
        // case. For example, ",a,b,c," minus "b" becomes ",a,c,".
        itemList = Regex.Replace(itemList, Regex.Escape(wrappedItem), splitChar, RegexOptions.IgnoreCase);
        // Removing the only item leaves just one separator. For example, ",b," becomes ",", which
        // is turned into an empty list instead of being trimmed.
        if (itemList == splitChar)
        {
            itemList = "";
            return;
        }
        // Cuts one separator from each end, turning ",a,c," back into "a,c".
        itemList = itemList.Substring(splitChar.Length, itemList.Length - splitChar.Length * 2);
        return;
    }

    /// <summary>
    ///将一个值替换到一个分割字符串列表中的值用另一个值替换的列表（Param_replaceItemInList）
    /// </summary>
    /// <param name="item">被替换的旧值</param>
    /// <param name="newItem">被替换后的新值</param>
    /// <param name="itemList">分割后的数据列表</param>
    /// <param name="splitChar">分割字符</param>
    /// <returns></returns>
    public static void f_replaceItemInList(string item, string newItem, ref string itemList, string splitChar = ",")
    {
        string tmp;
        string oldItem;
        if (string.IsNullOrEmpty(item))
            return;
        if (string.IsNullOrEmpty(itemList))
            return;
        tmp = splitChar + itemList + splitChar;
        oldItem = splitChar + item + splitChar;
        string newVal;
        // An empty newItem becomes a single separator, so the replacement acts as a removal.
        // Otherwise the new value keeps its own wrapping separators.
        if (string.IsNullOrEmpty(newItem))
        {
            newVal = splitChar;
        }
        else
        {
            newVal = splitChar + newItem + splitChar;
        }
        var loc = tmp.IndexOf(oldItem, StringComparison.OrdinalIgnoreCase);
        if (loc < 0) return;
        // Replaces every case-insensitive whole-item match. For example, "a,b,c" with b replaced
        // by x becomes ",a,x,c,", and then "a,x,c" after trimming.
        itemList = Regex.Replace(tmp, Regex.Escape(oldItem), newVal, RegexOptions.IgnoreCase);
        if (itemList == splitChar)
        {
            itemList = "";
            return;
        }
        // Strips the wrapping separators from both ends.
        itemList = itemList.Substring(splitChar.Length, itemList.Length - splitChar.Length * 2);
    }
    /// <summary>
    /// 检测一个值是否存在于一个分割字符串列表中（Param_itemExists）
    /// </summary>
    /// <param name="item">要检测的值</param>
    /// <param name="itemList">分割后的数据列表</param>
    /// <param name="splitChar">分割字符</param>
    /// <returns></returns>
    public static bool f_itemExists(string item, string itemList, string splitChar = ",")
    {
        if (string.IsNullOrEmpty(itemList))
            return false;
        String tmp = splitChar + itemList + splitChar;
        // Whole-item, case-insensitive lookup using the same wrapping as the other list helpers.
        // For example, "b" is found in "a,B,c" but not in "ab,c".
        return tmp.IndexOf(splitChar + item + splitChar, StringComparison.OrdinalIgnoreCase) >= 0;
    }

    #endregion

    /// <summary>
    /// 根据属性名获取XML 节点属性值的字符串（相当于 Common_getNodeAttr）
    /// </summary>
    /// <param name="node">XML节点</param>
    /// <param name="attrName">属性名</param>
    /// <param name="dftValue">默认值</param>
    /// <returns>属性值</returns>
    public static string getNodeAttr(XmlElement node, string attrName, string dftValue)
    {
        var result = dftValue;
        while (true)
        {
            // The default is kept only when the attribute is absent. An attribute that is present
            // but empty returns an empty string.
            if (node.Attributes.GetNamedItem(attrName) != null)
                result = node.GetAttribute(attrName);
            break;
        }
        return result;
    }
    /// <summary>
    /// 合并集合
    /// </summary>
    /// <param name="addSet"></param>
    /// <param name="resultSet"></param>
    /// <param name="splitChar"></param>
    public static void f_mergeSet(string addSet, ref string resultSet, char splitChar = ',')
    {
        if (string.IsNullOrEmpty(addSet))
            return;
        while (true)
        {
            // An empty target is seeded with addSet. The loop below then adds nothing new, because
            // every item is already present.
            if (string.IsNullOrEmpty(resultSet))
                resultSet = addSet;
            break;
        }
        // Each piece is appended only if it is not already in resultSet, so "a,b" merged into
        // "b,c" gives "b,c,a". Empty pieces are dropped by f_appItemToList.
        var tmpList = addSet.Split(new char[] { splitChar });
        for (var i = 0; i < tmpList.Length; i++)
            f_appItemToList(tmpList[i], ref resultSet, splitChar.ToString());
    }

    /// <summary>
    /// 获取两个集合的交集（f_setMixed）
    /// </summary>
    /// <param name="set1"></param>
    /// <param name="set2"></param>
    /// <param name="spliChar"></param>
    /// <returns></returns>
    public static string f_setMixed(string set1, string set2, char spliChar = ',')
    {
        if (!string.IsNullOrEmpty(set1))
        {
            string tmp;
            string tmpResult;
            // Walks set1 in order and keeps each piece that also appears in set2, matching whole
            // items and ignoring case. With commas, "a,b,c" against "c,a" gives "a,c". Repeats in
            // set1 collapse to one.
            var tmpList = set1.Split(new char[] { spliChar });
            tmp = spliChar + set2 + spliChar;
            tmpResult = "";
            for (var i = 0; i < tmpList.Length; i++)
            {
                if (tmp.IndexOf(spliChar + tmpList[i] + spliChar, StringComparison.OrdinalIgnoreCase) == -1)
                    continue;
                f_appItemToList(tmpList[i], ref tmpResult);
            }
            return tmpResult;
        }
        else
        {
            return "";
        }
    }
    /// <summary>
    /// 获取集合的减集（f_setMinus）
    /// </summary>
    /// <param name="fromSet"></param>
    /// <param name="minusSet"></param>
    /// <param name="splitChar"></param>
    public static void f_setMinus(ref string fromSet, string minusSet, char splitChar = ',')
    {
        String[] tmpList;
        int i;
        if (string.IsNullOrEmpty(minusSet))
            return;
        // Each piece of minusSet is removed from fromSet in turn. Pieces that fromSet does not
        // contain leave it unchanged.
        tmpList = minusSet.Split(new char[] { splitChar });
        for (i = 0; i < tmpList.Length; i++)
            f_removeItemFromList(tmpList[i], ref fromSet, splitChar.ToString());
    }

    /// <summary>
    /// 根据属性名获取XML 节点属性值的字符串
    /// </summary>
    /// <param name="xml"></param>
    /// <param name="attrName"></param>
    /// <param name="dftValue"></param>
    /// <returns></returns>
    public static string getNodeAttr(string xml, string attrName, string dftValue)
    {
        XmlDocument doc;
        if (!string.IsNullOrEmpty(xml))
        {
            doc = new XmlDocument();
            // With no resolver, loading the text does not fetch external resources referenced by
            // the XML.
            doc.XmlResolver = null;
            doc.LoadXml(xml);
        }
        else
        {
            // An empty xml string returns an empty string, not dftValue.
            return "";
        }
        var root = doc.DocumentElement;
        // Only attributes of the document's root element are read.
        return getNodeAttr(root, attrName, dftValue);
    }

    /// <summary>
    /// 根据属性名获取XML 节点属性值的字符串（相当于 Common_getNodeAttr）
    /// </summary>
    /// <param name="node">XML节点</param>
    /// <param name="attrName">属性名</param>
    /// <param name="dftValue">默认值</param>
    /// <returns>属性值</returns>
    public static string getNodeAttr(XmlNode node, string attrName, string dftValue)
    {
        // The cast throws InvalidCastException when node is not an element.
        return getNodeAttr((XmlElement)node, attrName, dftValue);
    }

    /// <summary>
    /// 获取节点属性（整数）
    /// </summary>
    /// <param name="node">XML节点</param>
    /// <param name="attrName">属性名</param>
    /// <param name="dftValue">默认值</param>
    /// <returns>属性值</returns>
    public static int getNodeAttr(XmlElement node, string attrName, int dftValue)
    {
        // Passing the default as text means an absent attribute parses back to dftValue. A present
        // but empty attribute also yields dftValue. Any other text must parse as an int, or
        // int.Parse throws.
        var result = getNodeAttr(node, attrName, dftValue.ToString());
        if (string.IsNullOrEmpty(result))
        {
            return dftValue;
        }
        else
        {
            return int.Parse(result);
        }
    }
    /// <summary>
    /// 获取节点（相当于 Common_GetNode）
    /// </summary>
    /// <param name="root">XML根节点</param>
    /// <param name="cond">Xpath查询条件</param>
    /// <returns>XML节点</returns>
    public static XmlElement getNode(XmlElement root, string cond)
    {
        // cond is an XPath evaluated relative to root. No match returns null, and a match that is
        // not an element throws InvalidCastException on the cast.
        return root.SelectSingleNode(cond) == null ? null : (XmlElement)root.SelectSingleNode(cond);
    }

    /// <summary>
    /// 获取节点属性（整数）
    /// </summary>
    /// <param name="node">XML节点</param>
    /// <param name="attrName">属性名</param>
    /// <param name="dftValue">默认值</param>
    /// <returns>属性值</returns>
    public static int getNodeAttr(XmlNode node, string attrName, int dftValue)
    {
        return getNodeAttr((XmlElement)node, attrName, dftValue);
    }

    /// <summary>
    /// 调试日志
    /// </summary>
    /// <param name="msg"></param>
    /// <param name="logfile"></param>
    public static void debug_log(string msg, string logfile = "")
    {
    }
    /// <summary>
    /// 判断字符串是否合法名字
    /// </summary>
    /// <param name="name"></param>
    /// <returns></returns>
    public static bool IsValidName(string name)
    {
        // A name counts as valid when oReg finds no match anywhere in it.
        return !oReg.IsMatch(name);
    }
    /// <summary>
    /// 把Val 转为整数
    /// </summary>
    /// <param name="v"></param>
    /// <returns></returns>
    public static int ToInt(string v)
    {
        int ret;
        if (string.IsNullOrEmpty(v))
        {
            return 0;
        }
        // TryParse leaves ret at 0 on failure, so text that is not an int returns 0, just as empty
        // input does.
        int.TryParse(v, out ret);
        return ret;
    }
    /// <summary>
    /// 判断是否是整数
    /// </summary>
    /// <param name="val">字符串</param>
    /// <returns></returns>
    public static bool IsInt(string val)
    {
        int ret;
        if (string.IsNullOrEmpty(val))
        {
            return false;
        }
        return int.TryParse(val, out ret);
    }
    /// <summary>
    /// 判断是否是数字
    /// </summary>
    /// <param name="val">字符串</param>
    /// <returns></returns>
    /// <summary>The whole number val holds; 0 when it holds none.</summary>
    public static int Str2Int(string val)
    {
        int ret;
        // A null val becomes an empty string, which fails to parse and so gives 0.
        return int.TryParse((val ?? "").Trim(), out ret) ? ret : 0;
    }

    public static bool IsNumeric(string val)
    {
        double ret;

        if (string.IsNullOrEmpty(val))
        {
            return false;
        }
        // Parsing uses the current culture and allows exponents and group separators. For example,
        // "1e3" counts as numeric.
        return Double.TryParse(val, out ret);
    }
    /// <summary>
    /// 判断是否是日期
    /// </summary>
    /// <param name="val">字符串</param>
    /// <returns></returns>
    static public bool IsDate(string val)
    {
        if (string.IsNullOrEmpty(val))
        {
            return false;
        }
        DateTime dt;
        bool re = DateTime.TryParse(val, out dt);
        if (!re)
            return false;
        // A value that parses to the day of DateTime.MinValue is accepted outright.
        if (DateTime.MinValue.Date == dt.Date)
            return true;
        // Any other date must fall strictly after the lower bound in the code. A value exactly
        // equal to the bound is rejected.
        re = dt.CompareTo(new DateTime(1753, 1, 1)) > 0;
        return re;
    }
    /// <summary>
    /// 百分比转为小数
    /// </summary>
    /// <param name="perc"></param>
    /// <returns></returns>
    static public decimal PercentageToDecimal(string perc)
    {
        try
        {
            // The pattern has no sign, so "-5%" reads as 5 and gives 0.05. Text without a % sign
            // is treated the same way, so "50" gives 0.5.
            var pname = @"\d+(\.\d+)?";
            // The first number, with any fraction, is used, so "12.5%" gives 0.125. Input with no
            // digits returns 1.
            var pval = decimal.Parse(Regex.Match(perc, pname).Groups[0].ToString(), CultureInfo.InvariantCulture);
            return pval / 100;
        }
        catch
        {
            // A null input makes Regex.Match throw; that and any parse failure land here and
            // return 1.
            return 1;
        }
    }
    /// <summary>
    /// 获取文件名(纯)和路径
    /// </summary>
    /// <param name="fileSpec"></param>
    /// <param name="path"></param>
    /// <returns></returns>
    public static string GetPureFileName(string fileSpec, ref string path)
    {
        var fileName = "";
        // Only backslashes count as folder separators. For example, "dir\sub\b.txt" returns
        // "b.txt" with path set to "dir\sub", while forward slashes stay inside the returned name.
        var p = fileSpec.LastIndexOf('\\');
        if (p >= 0)
        {
            path = fileSpec.Substring(0, p);
            fileName = fileSpec.Substring(p + 1);
        }
        else
        {
            fileName = fileSpec;
            path = "";
        }
        return fileName;
    }
    /// <summary>
    /// 获取后缀名
    /// </summary>
    /// <param name="fileSpec"></param>
    /// <param name="contantPoint"></param>
    /// <param name="defaultV"></param>
    /// <returns></returns>
    public static string GetFileExtend(string fileSpec, bool contantPoint = false, string defaultV = "")
    {
        var ret = defaultV;
        var p = fileSpec.LastIndexOf('.');
        // No dot, or a dot only at the first character as in ".hidden", returns defaultV.
        if (p <= 0) return ret;
        if (p > fileSpec.Length - 1) return ret;
        // Takes the text after the last dot, or from the dot itself when contantPoint is true. So
        // "file.tar.gz" gives "gz" or ".gz", and "a." gives "" or ".".
        if (contantPoint == false) p += 1;
        ret = fileSpec.Substring(p);
        return ret;
    }
    /// <summary>
    /// 移除类型对象的前后成对的特定字符(串)
    /// </summary>
    /// <param name="sysVarCstName"></param>
    /// <param name="leftChar"></param>
    /// <param name="rightChar"></param>
    /// <returns></returns>
    public static string RemoveWrapper(string sysVarCstName, string leftChar, string rightChar)
    {
        string ret;
        while (true)
        {
            if (string.IsNullOrEmpty(sysVarCstName))
                return "";
            ret = sysVarCstName;
            break;
        }
        // Only the first and last single characters are compared, so multi-character left or right
        // markers never match. Exactly one pair is removed: "[abc]" with "[" and "]" gives "abc",
        // "[]" gives "", and a lone "[" is returned as is.
        if (ret.Length > 1 && ret.Substring(0, 1) == leftChar)
            if (ret.Substring(ret.Length - 1, 1) == rightChar)
                ret = ret.Substring(1, ret.Length - 2);
        return ret;
    }

    /// <summary>
    ///  获取完整文件路径(相当于 Common_z_FFilespec)
    /// </summary>
    /// <param name="path"></param>
    /// <param name="fileName"></param>
    /// <returns></returns>
    public static string FileSpec(string path, string fileName)
    {
        var ret = path;
        if (!string.IsNullOrEmpty(path))
        {
            // A backslash is added only when path does not already end in one. An empty path
            // returns fileName alone. For example, "dir" and "a.txt" give "dir\a.txt".
            if (ret.Substring(ret.Length - 1, 1) != @"\")
                ret = ret + @"\";
        }
        ret = ret + fileName;
        return ret;
    }
    /// <summary>
    /// 分割字符串
    /// </summary>
    /// <param name="str">需要分割的字符串</param>
    /// <param name="splitChar">分割的字符</param>
    /// <param name="leftPart">[out]参数：分割后的左值</param>
    /// <param name="rightPart">[out]参数：分割后的右值</param>
    /// <returns></returns>
    public static bool SplitStr(string str, string splitChar, ref string leftPart, ref string rightPart)
    {
        var p = -1;
        leftPart = "";
        rightPart = "";
        while (true)
        {
            // Splits at the first occurrence only, so "k=v=w" split at "=" gives "k" and "v=w".
            // When the separator is missing, both parts stay empty and the method returns false.
            p = str.IndexOf(splitChar);
            if (p < 0)
            {
                return false;
            }
            leftPart = str.Substring(0, p);
            rightPart = str.Substring(p + splitChar.Length);
            break;
        }
        return true;
    }

    /// <summary>
    /// 分割字符
    /// </summary>
    /// <param name="str">需要分割的字符串</param>
    /// <param name="splitChar">分割的字符</param>
    /// <param name="leftPart">[out]参数：分割后的左值</param>
    /// <param name="rightPart">[out]参数：分割后的右值</param>
    /// <returns></returns>
    public static bool SplitStr(string str, char splitChar, ref string leftPart, ref string rightPart)
    {
        leftPart = "";
        rightPart = "";
        int p = -1;
        // Splits at the first occurrence of the character, with the same false-and-empty-parts
        // result when it is absent.
        p = str.IndexOf(splitChar);
        if (p < 0)
        {
            return false;
        }
        leftPart = str.Substring(0, p);
        rightPart = str.Substring(p + 1);
        return true;
    }
    /// <summary>
    /// 一对一集合转字符串
    /// 说明:ps= key:value,key:value,key:value
    /// </summary>
    /// <param name="set">参数集</param>
    /// <param name="split">分割点</param>
    /// <param name="includeKeyInItem">是否把KEY添加到值里面一起返回</param>
    /// <param name="linkKeyAndValueWith">key和value之间用什么连接</param>
    /// <param name="putKeyFirst">把KEY添加到值的前面还是后面</param>
    /// <returns></returns>
    public static string Set2String_(Dictionary<string, string> set, string split = ",", bool includeKeyInItem = true, string linkKeyAndValueWith = "", bool putKeyFirst = false)
    {
        var key = "";
        var val = "";
        var tmpVal = "";
        var str = "";
        while (true)
        {
            key = "";
            val = "";
            break;
        }
        foreach (var item in set.Keys)
        {
            key = item;
            // A separator is written only once str is non-empty. So an empty first value writes
            // nothing, and no separator is placed before the next item.
            if (!string.IsNullOrEmpty(str))
            {
                str += split;
            }
            val = set[key];
            tmpVal = set[key];
            // The key is joined in only when includeKeyInItem is set, a link string is given and
            // the value differs from the key. Otherwise just the value is written. For {"k":"v"}
            // with link ":", the item is "v:k", or "k:v" when putKeyFirst is set.
            if (includeKeyInItem && linkKeyAndValueWith != "" && val != key)
            {
                if (putKeyFirst == false)
                {
                    tmpVal = set[key] + linkKeyAndValueWith + key;
                }
                else
                {
                    tmpVal = key + linkKeyAndValueWith + set[key];
                }
            }
            str = str + tmpVal;
            tmpVal = "";
        }
        return str;
    }
    /// <summary>
    /// 把集合数据按键连接
    /// </summary>
    /// <param name="set"></param>
    /// <param name="split"></param>
    /// <returns></returns>
    public static string HashKey2String(Dictionary<string, string> set, string split = ",")
    {
        var tmpVal = "";        
        var str = "";
        // Joins the keys in the dictionary's enumeration order. An empty key at the start adds no
        // leading separator.
        foreach (var item in set.Keys)
        {
            tmpVal = item;
            if (!string.IsNullOrEmpty(str)) str += split;
            str = str + tmpVal;
            tmpVal = "";
        }
        return str;
    }
    /// <summary>
    /// 一对一集合转字符串
    /// </summary>
    /// <param name="set"></param>
    /// <param name="split"></param>
    /// <returns></returns>
    public static string Set2String_(List<string> set, string split = ",")
    {
        var tmpVal = "";
        var str = "";
        // Joins items in list order. Empty strings at the start are absorbed, so ["", "a"] gives
        // "a", while ["a", "", "b"] gives "a,,b".
        foreach (var item in set)
        {
            tmpVal = item;
            if (!string.IsNullOrEmpty(str)) str += split;
            str = str + tmpVal;
            tmpVal = "";
        }
        return str;
    }
    /// <summary>
    /// 把字符串,根据分割点转化为整数数组
    /// </summary>
    /// <param name="s"></param>
    /// <param name="seperator"></param>
    /// <returns></returns>
    public static int[] ToIntArray(string s, char seperator = ',')
    {
        int[] result;
        int i;
        // Each piece goes through ToInt, so non-numeric pieces become 0: "1,x,3" gives [1,0,3]. An
        // empty string gives a one-element array holding 0.
        String[] strArray = s.Split(seperator);
        result = new int[strArray.Length];
        for (i = 0; i < strArray.Length; i++)
        {
            result[i] = ToInt(strArray[i]);
        }
        return result;
    }

    /// <summary>
    /// 替换字符
    /// </summary>
    /// <param name="str">需要替换的字符串</param>
    /// <param name="k">k=1 移除空格 k=2 替换换行 否则替换制表符并移除换行</param>
    /// <returns></returns>
    public static string Instead(string str, int k)
    {
        string result;
        if (string.IsNullOrEmpty(str))
        {
            return "";
        }
        result = str;
        // TrimEnd with an empty array trims trailing white space, so trailing newlines are gone
        // before any replacement runs.
        result = result.TrimEnd(new char[] { });
        // k=1 removes only spaces; k=2 turns each "\n" into a tab. Any other k turns tabs into
        // spaces and deletes "\n". Carriage returns are left in every case.
        if (k == 1)
        {
            result = result.Replace(" ", "");
        }
        else if (k == 2)
        {
            result = result.Replace("\n", "\t");
        }
        else
        {
            result = result.Replace("\t", " ");
            result = result.Replace("\n", "");
        }
        return result;
    }

    /// <summary>
    /// 检测一个值是否存在于分割字符串列表中（相当于 Common_ItemExists）
    /// </summary>
    /// <param name="itemName">要检测的值</param>
    /// <param name="itemList">分割后的数据列表</param>
    /// <param name="splitChar">分割字符</param>
    /// <returns>存在/不存在</returns>
    public static bool ItemExists(string itemName, string itemList, string splitChar = ",")
    {
        if (string.IsNullOrEmpty(itemList))
        {
            return false;
        }
        // Same whole-item, case-insensitive wrapping as f_itemExists. With an empty separator it
        // reduces to a plain substring search, which AreBracketMatched relies on.
        return (splitChar + itemList + splitChar).IndexOf(splitChar + itemName + splitChar, StringComparison.OrdinalIgnoreCase) >= 0;
    }
    #region 系统内置方法增加方法

    /// <summary>
    /// v1 version1小于 (相当于 Sys_verlt)
    /// </summary>
    /// <param name="v1">旧版本</param>
    /// <param name="v2">新版本</param>
    /// <returns></returns>
    public static bool verlt(string v1, string v2)
    {
        var ret = checkVersion(v1, v2);
        return ret == 1;
    }

    /// <summary>
    /// v1 version1小于等于 (相当于 Sys_verle)
    /// </summary>
    /// <param name="v1">旧版本</param>
    /// <param name="v2">新版本</param>
    /// <returns></returns>
    public static bool verle(string v1, string v2)
    {
        var ret = checkVersion(v1, v2);
        // Code 0 covers equal versions and the case where either string is empty, so an empty v1
        // or v2 counts as less-or-equal.
        return ret == 0 || ret == 1;
    }
    /// <summary>
    /// v1 version1大于 (相当于 Sys_vergt)
    /// </summary>
    /// <param name="v1">旧版本</param>
    /// <param name="v2">新版本</param>
    /// <returns></returns>
    public static bool vergt(string v1, string v2)
    {
        var ret = checkVersion(v1, v2);
        return ret == 2;
    }
    /// <summary>
    /// v1 version1大于等于 (相当于 Sys_verge)
    /// </summary>
    /// <param name="v1">旧版本</param>
    /// <param name="v2">新版本</param>
    /// <returns></returns>
    public static bool verge(string v1, string v2)
    {
        var ret = checkVersion(v1, v2);
        // Code -1, for a malformed version, makes this and the other three predicates all return
        // false.
        return ret == 0 || ret == 2;
    }

    /// <summary>
    /// 检查版本数(相当于 Sys_checkVersion)
    /// </summary>
    /// <param name="v1">需要检查的版本</param>
    /// <param name="v2">更新必须达到的版本</param>
    /// <returns>
    /// 同版本:0
    /// 旧版本:1
    /// 新版本:2
    /// 版本格式不正确:-1
    /// </returns>
    private static int checkVersion(string v1, string v2)
    {
        int i;
        int len;
        String[] parts1;
        String[] parts2;
        // Empty input is reported as equal before any format check.
        if (v1 == "" || v2 == "") return 0;
        parts1 = v1.Split(new char[] { '.' });
        parts2 = v2.Split(new char[] { '.' });
        // A version needs at least two dot-separated parts. "5" alone gives -1.
        if (parts1.Length < 2) return -1;
        if (parts2.Length < 2) return -1;
        if (v1 == v2) return 0;
        //主版本比较
        len = parts1.Length > parts2.Length ? parts1.Length : parts2.Length;
        // Parts are compared as integers, so "1.10" is newer than "1.9". Text that is not a number
        // counts as 0. When one version runs out of parts on an equal prefix, the shorter one is
        // older: "1.2" against "1.2.0" gives 1.
        for (i = 0; i <= len - 1; i++)
        {
            if (parts1.Length < i + 1) return 1;
            if (parts2.Length < i + 1) return 2;
            if (ToInt(parts1[i]) < ToInt(parts2[i]))
                return 1;
            else if (ToInt(parts1[i]) > ToInt(parts2[i]))
                return 2;
        }
        return 0;
    }

    #endregion

    /// <summary>
    /// 程序文件所在路径
    /// </summary>
    public static string AssemblyDirectory
    {
        get
        {
            // CodeBase is a URI of the assembly file. UriBuilder.Path gives its escaped path,
            // unescaping turns "%20" back into spaces, and GetDirectoryName drops the file name.
            string codeBase = System.Reflection.Assembly.GetExecutingAssembly().CodeBase;
            UriBuilder uri = new UriBuilder(codeBase);
            string path = Uri.UnescapeDataString(uri.Path);
            return Path.GetDirectoryName(path);
        }
    }
    /// <summary>
    /// 是否是电子邮箱格式
    /// </summary>
    /// <param name="mail"></param>
    /// <returns></returns>
    public static bool IsMail(string mail)
    {
        // The pattern is anchored, so the whole string must be an address.
        Regex reg = new Regex(@"^[a-zA-Z]+[\w\.]*@[A-Za-z0-9\-]+(\.[A-Za-z0-9\-]+)*\.(com|net|org|edu.cn|com.cn|net.cn|org.cn|cn|cc|mobi|name|me|cm|tw|com.tw)$");
        return reg.IsMatch(mail);
    }
    /// <summary>
    /// 是否是Long类型数据
    /// </summary>
    /// <param name="val"></param>
    /// <returns></returns>
    public static bool IsLong(string val)
    {
        long v;
        if (string.IsNullOrEmpty(val))
        {
            return false;
        }
        // Parses with the current culture's rules for whole numbers in the long range.
        return long.TryParse(val, out v);
    }
    /// <summary>
    /// 是否是Decimal类型数据
    /// </summary>
    /// <param name="val"></param>
    /// <returns></returns>
    public static bool IsDecimal(string val)
    {
        decimal v;
        if (string.IsNullOrEmpty(val))
        {
            return false;
        }
        // Parses with the current culture. Group separators such as "1,000" are accepted.
        return decimal.TryParse(val, out v);
    }
    /// <summary>
    /// 名字转换符号
    /// </summary>
    /// <param name="fileName"></param>
    /// <returns></returns>
    public static string PureFileName(string fileName)
    {
        if (string.IsNullOrEmpty(fileName))
        {
            return "";
        }
        // Strips the characters \ / : * ? " < > | so that "a:b?.txt" becomes "ab.txt". Other
        // characters, spaces included, are kept.
        return Regex.Replace(fileName, @"[\\\/\:\*\?\""\<\>\|]", "");
    }
    /// <summary>
    /// 把文件转为BASE64
    /// </summary>
    /// <param name="path"></param>
    /// <returns></returns>
    public static string File2Base64(string path)
    {
        if (string.IsNullOrEmpty(path))
        {
            return "";
        }
        if (!File.Exists(path))
        {
            return "";
        }
        // Any read failure is swallowed, and an empty string is returned. A zero-length file also
        // gives an empty string.
        try
        {
            byte[] arr;
            string str;
            using (FileStream fstream = new FileStream(path, FileMode.Open, FileAccess.Read))
            {
                if (fstream.Length == 0)
                {
                    str = "";
                }
                else
                {
                    arr = new byte[fstream.Length];
                    fstream.Read(arr, 0, arr.Length);
                    str = Convert.ToBase64String(arr);
                }
            }
            return str;
        }
        catch (Exception)
        {
            return "";
        }
    }
    /// <summary>
    /// 把BASE64转为文件
    /// </summary>
    /// <param name="base64"></param>
    /// <param name="savePath"></param>
    /// <returns></returns>
    public static bool Base642File(string base64, string savePath)
    {
        if (string.IsNullOrEmpty(base64))
        {
            return false;
        }
        // Text that is not valid Base64 throws a FormatException out of this method. Only empty
        // input returns false.
        Byte[] bt = Convert.FromBase64String(base64);
        // Missing parent folders are created. A bare file name has no directory part, so it is
        // written to the current directory.
        if (!string.IsNullOrEmpty(Path.GetDirectoryName(savePath)) && !Directory.Exists(Path.GetDirectoryName(savePath)))
        {
            Directory.CreateDirectory(Path.GetDirectoryName(savePath));
        }
        // Deleting first matters because OpenOrCreate does not truncate. Writing over a longer
        // existing file would otherwise leave its old tail bytes in place.
        if (File.Exists(savePath))
        {
            File.Delete(savePath);
        }
        using (FileStream fstream = new FileStream(savePath, FileMode.OpenOrCreate))
        {
            fstream.Write(bt, 0, bt.Length);
            fstream.Flush();
            fstream.Close();
        }
        return true;
    }
    /// <summary>
    /// 检查括号是否成对
    /// </summary>
    /// <param name="input"></param>
    /// <returns></returns>
    public static bool AreBracketMatched(string input)
    {
        Stack stack;
        string BracketFrom;
        string BracketTo;
        string stackBracket;
        int i;
        if (string.IsNullOrEmpty(input))
        {
            return true;
        }
        stack = new Stack();
        BracketFrom = "([{";
        BracketTo = ")]}";
        i = 0;
        while (i < input.Length)
        {
            //抽取每个字符
            stackBracket = input.Substring(i, 1);
            //判断是不是左括号
            if (ItemExists(stackBracket, BracketFrom, ""))
                stack.Push(stackBracket);
            else if (ItemExists(stackBracket, BracketTo, ""))
            {
                // A closing bracket with nothing open, or one that does not pair with the latest
                // opener, fails at once. Non-bracket characters are skipped. For example,
                // "a(b[c]d)" passes, "(]" fails, and "((" fails at the end because the stack is
                // not empty.
                if (stack.Count == 0 || !IsMatchingBracket(stack.Pop().ToString(), stackBracket))
                {
                    return false;
                }
            }
            i += 1;
        }
        return stack.Count == 0;
    }
    /// <summary>
    /// 是否匹配括号
    /// </summary>
    /// <param name="left"></param>
    /// <param name="right"></param>
    /// <returns></returns>
    private static bool IsMatchingBracket(string left, string right)
    {
        // Returns true only for the pairs (), [] and {}. Any other opener gives false.
        switch (left)
        {
            case "(":
                {
                    if (right != ")")
                        return false;
                }
                break;
            case "[":
                {
                    if (right != "]")
                        return false;
                }
                break;
            case "{":
                {
                    if (right != "}")
                        return false;
                }
                break;
            default:
                return false;
        }
        return true;
    }
    #region runCmd
    /// <summary>
    /// 执行系统命令
    /// </summary>
    /// <param name="cmd"></param>
    /// <param name="result"></param>
    /// <param name="hide"></param>
    /// <returns></returns>
    public static bool runCmd(string cmd, ref string result, bool hide = true)
    {
        try
        {
            Process p = new Process();
            // The command is not passed as an argument. It is typed into an interactive cmd.exe
            // through redirected standard input.
            p.StartInfo.FileName = "cmd.exe";
            while (true)
            {
                p.StartInfo.UseShellExecute = false;//指定不使用系统外壳程序
                p.StartInfo.RedirectStandardInput = true; //重定向输入,则Process将从 StandardInput 流中读取
                p.StartInfo.RedirectStandardOutput = true;//重定向标准输出,       程序输出后是存储到 Process输出流流中
                p.StartInfo.RedirectStandardError = true;//重定向错误,         程序输出的错误信息存储到  Process的错误流中
                p.StartInfo.CreateNoWindow = hide;
                break;
            }
            p.Start();
            // Draining standard error asynchronously keeps a full error pipe from blocking the
            // shell while ReadToEnd waits on standard output.
            p.BeginErrorReadLine();
            // The appended "&exit" closes the shell after the command runs. That closes its output
            // stream and lets ReadToEnd and WaitForExit return.
            p.StandardInput.WriteLine(cmd + "&exit");
            while (true)
            {
                p.StandardInput.AutoFlush = true;
                // Only standard output is returned; standard error is read in the background and discarded.
                result = p.StandardOutput.ReadToEnd();
                p.WaitForExit();
                break;
            }
            p.Close();
        }
        catch (Exception e)
        {
            throw e;
        }
        // Reaching this line means the shell ran and exited; the command's own exit code is not
        // checked. Any failure is rethrown instead of returning false.
        return true;
    }
    #endregion
    /// <summary>
    /// 字典 Key 忽略大小写
    /// </summary>
    /// <param name="dic"></param>
    /// <param name="key"></param>
    /// <returns></returns>
    public static string GetKeyIgnoreCase(this Dictionary<string, string> dic, string key)
    {
        // An extension method that finds the stored spelling of a key. An exact match is checked
        // first in constant time, and only then are all keys scanned ignoring case. For keys
        // {"Name"}, "NAME" returns "Name".
        if (dic.Count == 0)
        {
            return key;
        }
        if (dic.ContainsKey(key))
        {
            return key;
        }
        foreach (var k in dic.Keys)
        {
            if (string.Equals(key, k, StringComparison.OrdinalIgnoreCase))
            {
                return k;
            }
        }
        // When nothing matches, the caller's key is returned as given. If several keys differ only
        // by case, the first one enumerated wins.
        return key;
    }
}
