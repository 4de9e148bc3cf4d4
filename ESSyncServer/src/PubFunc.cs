using System;
using System.Collections;
using System.Collections.Generic;
using System.IO;
using System.Reflection;
using System.Security.Cryptography;
using System.Text;
using System.Text.RegularExpressions;
using System.Xml;

/// <summary>
/// 公用函数集合
/// </summary>
public static partial class Pubfunc
{
    private static char[] a;
    private static System.Text.RegularExpressions.Regex oReg;
    static Pubfunc()
    {
        // 62 slots hold 26 lower-case letters, 26 upper-case letters and 10 digits, filled in that
        // order by the loops below.
        a = new char[62];
        // A name containing any character in this class is refused by IsValidName, which covers
        // path separators, wildcards, brackets, quotes, tabs and line breaks.
        oReg = new Regex(@"[~!@#$%^&,;'<>*\\/:：\?？\[\]\(\)（）\+\" +
"%&\\|\"\"'{}\t\n\r]");

        string text1 = "abcdefghijklmnopqrstuvwxyz";
        int num2 = 0;
        for (int num3 = 0; num3 < text1.Length; num3++)
        {
            a[num2] = text1[num3];
            num2++;
        }

        text1 = text1.ToUpper();
        for (int num3 = 0; num3 < text1.Length; num3++)
        {
            a[num2] = text1[num3];
            num2++;
        }

        string text4 = "0123456789";
        for (int num3 = 0; num3 < text4.Length; num3++)
        {
            a[num2] = text4[num3];
            num2++;
        }
    }

    /// <summary>
    /// 生产随机样子字符窜
    /// </summary>
    /// <param name="len">长度</param>
    /// <returns></returns>
    public static string RandomString(int len = 10)
    {
        // A new Random is seeded from the clock, so calls made close together can return the same
        // string.
        Random random1 = new Random();
        string text2 = "";
        int num1 = 0;
        while (num1 < len)
        {
            int num2 = a.Length;
            int index = random1.Next(num2);
            text2 += a[index];
            num1++;
        }
        return text2;
    }

    /// <summary>
    /// 生成由时间戳和随机数组成的序列号
    /// </summary>
    /// <returns></returns>
    public static string RandomNo() 
    {
        // The four digits are the leading digits of Random.Next(), which has at least four digits
        // for any value of 1000 or more; a smaller value makes Substring throw.
        return _GetTimestamp() + new Random().Next().ToString().Substring(0, 4);
    }

    private static string _GetTimestamp() {
        // Seconds since this fixed local date, cast to int, fit in an int for about 68 years from
        // it.
        DateTime time1 = new DateTime(2001, 3, 27);
        TimeSpan span1 = DateTime.Now - time1;
        return ((int) span1.TotalSeconds).ToString();
    }
    
    /// <summary>
    /// 获取时间错
    /// </summary>
    /// <returns></returns>
    /// <remarks>数据格式：20010327231841</remarks>
    public static string GetTimestamp(int flag = 0)
    {
        if (flag == 0)
        {
            DateTime time1 = DateTime.Now;
            return time1.ToString("yyyyMMddHHmmss");
        }
        return _GetTimestamp();
    }

    /// <summary>
    /// 得到一个确保不与现有文件重名的路径
    /// </summary>
    /// <param name="oldPath">原目录</param>
    /// <param name="fileName">文件的名称</param>
    /// <returns></returns>
    public static string GetPathNotRepeat(string oldPath, ref string fileName)
    {
        string text2 = "";
        if (!File.Exists(oldPath))
        {
            return oldPath;
        }

        if (Path.HasExtension(oldPath))
        {
            string extension = Path.GetExtension(oldPath);
            int num2 = 0;
            do
            {
                num2++;
                // The counter is put before the extension with only an opening bracket, so "a.txt"
                // becomes "a(1.txt", then "a(2.txt" and so on until a free name is found.
                text2 = oldPath.Substring(0, oldPath.LastIndexOf(".")) + "(" + num2.ToString() + extension;
            }
            while (File.Exists(text2));
            fileName = Path.GetFileName(text2);
            return text2;
        }

        // Without an extension the counter is appended straight to the path starting at 0, so
        // "data" becomes "data0"; fileName gets the same suffix.
        int num1 = 0;
        while (File.Exists(oldPath + num1.ToString()))
        {
            num1++;
        }
        text2 = oldPath + num1.ToString();
        fileName = fileName + num1.ToString();
        return text2;
    }

    /// <summary>
    /// 获取一个随机产生的名称。用于处理字符集不支持用户定义的名称的情况。
    /// </summary>
    /// <returns></returns>
    public static string GetRndName()
    {
        string text1 = System.DateTime.Now.ToOADate().ToString();
        text1 = text1.Replace( @".", "" );    
    	// The OA date digits are cut or padded to 11 characters so the name part has a fixed
    	// length before the underscore.
    	if ( text1.Length > 11 )
    	{
    	    text1 = text1.Substring( 0, 11 );        
    	}
    	else
    	{
    	    text1 = text1.PadRight( 11, '0' );
    	}
        
        // Next(0, 9999) gives 0 to 9998, padded to four digits, so for example 7 becomes "0007".
        int num2 = new Random().Next(0, 9999);
        text1 = text1 + "_" + num2.ToString().PadLeft(4, '0');
        return text1;
    }

    /// <summary>
    /// 产生MD5值
    /// </summary>
    /// <param name="s"></param>
    /// <returns></returns>
    public static string MD5_Str(string s)
    {
        byte[] buffer2;
        MD5CryptoServiceProvider provider1 = new MD5CryptoServiceProvider();
        // Hashing Windows-1252 bytes gives results different from MD5_Str1 for any text outside
        // ASCII, and characters this code page lacks are replaced before hashing.
        byte[] buffer5 = Encoding.GetEncoding("windows-1252").GetBytes(s);
        buffer2 = provider1.ComputeHash(buffer5);
        string text4 = "";
        int num1 = 0;
        do
        {
            byte num2 = buffer2[num1];
            text4 += num2.ToString("x2");
            num1++;
        }
        while (num1 < buffer2.Length);
        // The hex digits are written lower-case and then raised, so the result is 32 upper-case
        // characters.
        return text4.ToUpper();
    }

    /// <summary>
    /// 计算文件的MD5值，不需要设置编码
    /// </summary>
    /// <param name="path"></param>
    /// <param name="toUpper"></param>
    /// <returns></returns>
    public static string MD5_File(string path, bool toUpper = true)
    {
        MD5CryptoServiceProvider provider1 = new MD5CryptoServiceProvider();
        string text1 = "";
        // FileShare.ReadWrite lets the hash be taken while another process has the file open for
        // writing.
        FileStream stream = new FileStream(path, FileMode.Open, FileAccess.Read, FileShare.ReadWrite);
        try
        {
            byte[] input = provider1.ComputeHash(stream);
            int x = 0;

            while (x < input.Length)
            {
                text1 = text1 + input[x].ToString("x2");
                x++;
            }

            stream.Close();
        }
        finally
        {
            if (stream != null)
            {
                stream.Dispose();
            }
        }
        if (!toUpper)
        {
            return text1;
        }
        return text1.ToUpper();
    }

    /// <summary>
    /// 产生MD5值，使用UTF-8编码
    /// </summary>
    /// <param name="s"></param>
    /// <returns></returns>
    public static string MD5_Str1(string s)
    {
        byte[] buffer2 = new MD5CryptoServiceProvider().ComputeHash(Encoding.UTF8.GetBytes(s));
        string text4 = "";
        int num1 = 0;
        do
        {
            byte num2 = buffer2[num1];
            text4 += num2.ToString("x2");
            num1++;
        }
        while (num1 < buffer2.Length);
        // Unlike MD5_Str this result stays lower-case.
        return text4;
    }

    /// <summary>
    /// 产生一个由timestamp和随机数组成的唯一编码
    /// </summary>
    /// <returns></returns>
    public static string GetHint()
    {
        TimeSpan span1 = DateTime.UtcNow - new DateTime(1970, 1, 1, 0, 0, 0, DateTimeKind.Utc);
        long num1 = (long) span1.TotalSeconds;
        // Unix seconds in UTC followed by six random digits from RandomNumber.
        return num1.ToString() + RandomNumber(6);
    }

    public static string Hmac256(string key, string s)
    {
        byte[] buffer2;
        HMACSHA256 hmacsha = new HMACSHA256(new UTF8Encoding().GetBytes(key));
        try
        {
            buffer2 = hmacsha.ComputeHash(new UTF8Encoding().GetBytes(s));
        }
        finally
        {
            if (hmacsha != null)
            {
                ((IDisposable) hmacsha).Dispose();
            }
        }
        // BitConverter writes upper-case pairs split by dashes, so lowering and removing dashes
        // gives a plain 64-character lower-case hex string.
        return BitConverter.ToString(buffer2).ToLower().Replace("-", "");
    }

    public static string GetTimeStamp()
    {
        // Epoch midnight is treated as UTC and moved to local time, so subtracting it from local
        // now gives Unix seconds.
        DateTime time1 = TimeZone.CurrentTimeZone.ToLocalTime(new DateTime(1970, 1, 1));
        TimeSpan span1 = DateTime.Now - time1;
        long num2 = (long) span1.TotalSeconds;
        long x1 = Convert.ToInt64(num2);
        return x1.ToString();
    }

    public static void f_appItemToList(string item, ref string itemList, string splitChar = ",", bool ignoreCheckRepeat = false)
    {
        if (string.IsNullOrEmpty(item))
        {
            return;
        }
        if (string.IsNullOrEmpty(itemList))
        {
            itemList = item;
            return;
        }
        int num2 = -1;
        if (!ignoreCheckRepeat)
        {
            // Wrapping both the list and the item in separators makes only whole items match, so
            // "ab" is not found inside "a,abc"; an index of -1 means the item is absent.
            num2 = (splitChar + itemList + splitChar).IndexOf(splitChar + item + splitChar);
        }
        // When ignoreCheckRepeat is true, num2 stays -1 and the item is always appended, even if
        // it already exists.
        if (num2 < 0)
        {
            itemList = itemList + splitChar + item;
        }
    }

    public static void f_removeItemFromList(string item, ref string itemList, string splitChar = ",")
    {
        if (string.IsNullOrEmpty(item) || string.IsNullOrEmpty(itemList))
        {
            return;
        }
        string text1 = splitChar + itemList + splitChar;
        string text2 = splitChar + item + splitChar;
        if (text1.IndexOf(text2) < 0)
        {
            return;
        }
        // Replacing ",b," with "," keeps one separator between the neighbours, so for ",a,b,c,"
        // removing "b" gives ",a,c," and then "a,c" after trimming one separator from each end.
        text1 = text1.Replace(text2, splitChar);
        if (text1 == splitChar)
        {
            itemList = "";
            return;
        }
        // This trim assumes the wrapped string still starts and ends with the separator, which
        // holds because every replacement leaves a separator in place of the removed item.
        itemList = text1.Substring(splitChar.Length, text1.Length - splitChar.Length * 2);
    }

    /// <summary>
    /// 替换列表中的项目
    /// </summary>
    /// <param name="item"></param>
    /// <param name="newItem"></param>
    /// <param name="itemList"></param>
    /// <param name="splitChar"></param>
    public static void f_replaceItemInList(string item, string newItem, ref string itemList, string splitChar = ",")
    {
        string text1;
        string text3;
        if (string.IsNullOrEmpty(item) || string.IsNullOrEmpty(itemList))
        {
            return;
        }
        text1 = splitChar + itemList + splitChar;
        string text2 = splitChar + item + splitChar;
        if (string.IsNullOrEmpty(newItem))
        {
            text3 = splitChar;
        }
        else
        {
            text3 = splitChar + newItem + splitChar;
        }
        if (text1.IndexOf(text2) < 0)
        {
            return;
        }
        // An empty newItem turns the match into a single separator, which removes the item in the
        // same way as f_removeItemFromList.
        text1 = text1.Replace(text2, text3);
        if (text1 == splitChar)
        {
            itemList = "";
            return;
        }
        // Strips the wrapping separators from both ends.
        itemList = text1.Substring(splitChar.Length, text1.Length - splitChar.Length * 2);
    }

    public static bool f_itemExists(string item, string itemList, string splitChar = @",")
    {
        if (string.IsNullOrEmpty(itemList))
        {
            return false;
        }
        string text1 = splitChar + itemList + splitChar;
        return (text1.IndexOf(splitChar + item + splitChar) >= 0);
    }

    public static string getNodeAttr(System.Xml.XmlElement node, string attrName, string dftValue)
    {
        string text1 = dftValue;
        // The attribute's presence is checked first so that an attribute present with an empty
        // value returns "" rather than the default.
        if (node.Attributes.GetNamedItem(attrName) != null)
        {
            text1 = node.GetAttribute(attrName);
        }
        return text1;
    }

    public static void f_mergeSet(string addSet, ref string resultSet, char splitChar = ',')
    {
        // An empty resultSet takes addSet as it is, so duplicates inside addSet are not removed in
        // this case.
        if (string.IsNullOrEmpty(resultSet))
        {
            resultSet = addSet;
            return;
        }
        if (string.IsNullOrEmpty(addSet))
        {
            return;
        }
        char[] chArray1 = new char[1];
        chArray1[0] = splitChar;
        // Each item of addSet is appended only if it is not already in resultSet, so the merge
        // behaves as a set union that keeps the order of resultSet first.
        string[] textArray1 = addSet.Split(chArray1);
        for (int num1 = 0; num1 < textArray1.Length; num1++)
        {
            f_appItemToList(textArray1[num1], ref resultSet, splitChar.ToString(), false);
        }
    }

    /// <summary>
    /// 求两个集合的交集
    /// </summary>
    /// <param name="set1">用分隔符分隔数据的集合</param>
    /// <param name="set2">用分隔符分隔数据的集合</param>
    /// <param name="spliChar">分隔符</param>
    /// <returns></returns>
    public static string f_setMixed(string set1, string set2, char spliChar = ',')
    {
        if (string.IsNullOrEmpty(set1))
        {
            return "";
        }
        if (string.IsNullOrEmpty(set2))
        {
            return "";
        }
        char[] chArray1 = new char[1];
        chArray1[0] = spliChar;
        string[] textArray1 = set1.Split(chArray1);
        string text2 = spliChar + set2 + spliChar;
        string text1 = "";
        for (int num1 = 0; num1 < textArray1.Length; num1++)
        {
            // Each item of set1 is kept when it appears as a whole item in set2; order follows
            // set1, and duplicates in set1 are kept only once because f_appItemToList checks for
            // repeats.
            if (text2.IndexOf(spliChar + textArray1[num1] + spliChar) != -1)
            {
                // The result is always joined with a comma, whatever spliChar the inputs use.
                f_appItemToList(textArray1[num1], ref text1, @",", false);
            }
        }
        return text1;
    }

    /// <summary>
    /// 从前一个集合中移除后一个所有项目
    /// </summary>
    /// <param name="fromSet">用分隔符分隔项目名称的列表</param>
    /// <param name="minusSet">用分隔符分隔项目名称的列表</param>
    /// <param name="splitChar">分隔符</param>
    public static void f_setMinus(ref string fromSet, string minusSet, char splitChar = ',')
    {
        if (string.IsNullOrEmpty(minusSet))
        {
            return;
        }
        char[] chArray1 = new char[1];
        chArray1[0] = splitChar;
        string[] textArray1 = minusSet.Split(chArray1);
        for (int num1 = 0; num1 < textArray1.Length; num1++)
        {
            f_removeItemFromList(textArray1[num1], ref fromSet, splitChar.ToString());
        }
    }

    public static string getNodeAttr(string xml, string attrName, string dftValue)
    {
        if (string.IsNullOrEmpty(xml))
        {
            return "";
        }
        XmlDocument document1 = new XmlDocument();
        // No resolver is set, so external entities and DTDs referred to by the XML are not
        // fetched.
        document1.XmlResolver = null;
        document1.LoadXml(xml);
        XmlElement element1 = document1.DocumentElement;
        return getNodeAttr(element1, attrName, dftValue);
    }

    public static string getNodeAttr(System.Xml.XmlNode node, string attrName, string dftValue)
    {
        // The cast throws when the node is not an element.
        return getNodeAttr((XmlElement) node, attrName, dftValue);
    }

    public static int getNodeAttr(System.Xml.XmlElement node, string attrName, int dftValue)
    {
        string text1 = getNodeAttr(node, attrName, dftValue.ToString());
        if (string.IsNullOrEmpty(text1))
        {
            return dftValue;
        }
        // An attribute that is present but not a valid integer makes int.Parse throw; only an
        // empty value falls back to the default.
        return int.Parse(text1);
    }

    public static int getNodeAttr(System.Xml.XmlNode node, string attrName, int dftValue)
    {
        return getNodeAttr((XmlElement) node, attrName, dftValue);
    }

    public static XmlElement getNode(System.Xml.XmlElement root, string cond)
    {
        if (root.SelectSingleNode(cond) == null)
        {
            return null;
        }
        return (XmlElement) root.SelectSingleNode(cond);
    }

    public static void debug_log(string msg, string logfile = "")
    {
    }

    /// <summary>
    /// 是否为正常字符串，以便于被FILE函数采用为合法文件名
    /// </summary>
    /// <param name="name"></param>
    /// <returns></returns>
    public static bool IsValidName(string name)
    {
        return !oReg.IsMatch(name);
    }

    /// <summary>
    /// 将Item转化为数值
    /// </summary>
    /// <param name="v"></param>
    /// <returns></returns>
    public static int ToInt(string v) 
    {
	if( !string.IsNullOrEmpty(v) )
	{
	    int i = 0;
	    // Text that does not parse gives 0, the same as an empty value.
	    int.TryParse( v, out i );
	    return i;
	}
	return 0;
    }

	public static bool IsInt(string val)
	{
	    if( !string.IsNullOrEmpty(val) )
	    {
	        int res;
	        return int.TryParse( val, out res );
	    }
	    return false;
	}

	/// <summary>
	/// 判断是否可以转为数值
	/// </summary>
	/// <param name="val"></param>
	/// <returns></returns>
	public static bool IsNumeric(string val)
	{
	    if( !string.IsNullOrEmpty(val) )
	    {
	        double res;
	        return double.TryParse( val, out res );
	    }
	    return false;
	}

	public static bool IsDate(string val)
	{
		if(string.IsNullOrEmpty(val)) return false;

        DateTime d;
        bool b;
        b = DateTime.TryParse(val, out d);

		if(!b) return false;

		// A value that parses to day one of year one is treated as not a date.
		if( d.Date == DateTime.MinValue.Date ) return false;

		// Only dates after 1753-01-01 pass.
		return (d.CompareTo(new DateTime(1753, 1, 1)) > 0);
	}

    public static decimal PercentageToDecimal(string perc)
    {
        try
        {
            // The first signed number followed by "%" is read, so "12.5 %" gives 0.125.
            string pattern = @"(?<value>[-+]?\d+(\.\d+)?)\s*%";
            decimal value = decimal.Parse(Regex.Match(perc, pattern).Groups["value"].Value);
            return value / 100;
        }
        catch
        {
            // Any failure, including text with no percentage, returns 1, meaning 100%.
            return 1;
        }
    }

    /// <summary>
    /// 获取文件的名称（不含目录），path返回所在目录
    /// </summary>
    /// <param name="fileSpec"></param>
    /// <returns></returns>
    public static string GetPureFileName(string fileSpec, ref string path)
    {
        string text1 = "";
        int index = fileSpec.LastIndexOf('\\');

        if (index < 0)
        {
            path = "";
            text1 = fileSpec;
        }
        else
        {
            path = fileSpec.Substring(0, index);
            text1 = fileSpec.Substring(index + 1);
        }

        return text1;
    }

    /// <summary>
    /// 后缀名不带点。
    /// </summary>
    public static string GetFileExtend(string fileSpec, bool contantPoint = false, string defaultV = "")
    {
        string text2 = defaultV;
        int num1 = fileSpec.LastIndexOf('.');

        // A dot at position 0 counts as no extension, so ".gitignore" returns the default.
        if (num1 <= 0)
        {
            return text2;
        }

        if (!contantPoint)
        {
            num1++;
        }

        // A trailing dot without contantPoint leaves nothing after it, so the default is returned.
        if (num1 > (fileSpec.Length - 1))
        {
            return text2;
        }

        text2 = fileSpec.Substring(num1);
        return text2;
    }

    /// <summary>
    /// RemoveWrapper(str, "(", ")")
    /// </summary>
    /// <param name="sysVarCstName"></param>
    /// <param name="leftChar"></param>
    /// <param name="rightChar"></param>
    /// <returns></returns>
    public static string RemoveWrapper(string sysVarCstName, string leftChar, string rightChar)
    {
        if (string.IsNullOrEmpty(sysVarCstName))
        {
            return "";
        }
        string text1 = sysVarCstName;
        // The wrapper is removed only when both ends match and only one level; leftChar and
        // rightChar are compared as single characters.
        if (text1.Length > 1 && text1.Substring(0, 1) == leftChar && text1.Substring(text1.Length - 1) == rightChar)
        {
            text1 = text1.Substring(1, text1.Length - 2);
        }
        return text1;
    }

    public static string FileSpec(string path, string fileName)
    {
        string str = path;
        if (!string.IsNullOrEmpty(path))
        {
            // A backslash is added only when the path does not already end with one, so "c:\\a"
            // and "c:\\a\\" give the same result.
            if (str.Substring(str.Length - 1, 1) != "\\")
            {
                str = str + "\\";
            }
        }
        str = str + fileName;
        return str;
    }

    /// <summary>
    /// 分隔字符串
    /// </summary>
    /// <param name="str"></param>
    /// <param name="splitChar"></param>
    /// <param name="leftPart"></param>
    /// <param name="rightPart"></param>
    /// <returns></returns>
    public static bool SplitStr(string str, string splitChar, ref string leftPart, ref string rightPart)
    {
        int num1;
        leftPart = "";
        num1 = str.IndexOf(splitChar);
        if (num1 < 0)
        {
            rightPart = "";
            return false;
        }
        leftPart = str.Substring(0, num1);
        rightPart = str.Substring((num1 + splitChar.Length));
        return true;
    }

    public static bool SplitStr(string str, char splitChar, ref string leftPart, ref string rightPart)
    {
        int num1;
        leftPart = "";
        rightPart = "";
        num1 = str.IndexOf(splitChar);
        if (num1 < 0)
        {
            return false;
        }
        leftPart = str.Substring(0, num1);
        rightPart = str.Substring(num1 + 1);
        return true;
    }

    /// <summary>
    /// 将集合转化为字符串
    /// </summary>
    /// <param name="set"></param>
    /// <param name="split"></param>
    /// <param name="linkKeyAndValueWith"></param>
    /// <returns></returns>
    public static string Set2String_(Dictionary<string, string> set, string split = ",", bool includeKeyInItem = true, string linkKeyAndValueWith = "", bool putKeyFirst = false)
    {      
        string text2 = "";
        string text1 = "";
        string text3 = "";
        
        foreach (string key in set.Keys)
        {
            if (!string.IsNullOrEmpty(text2))
            {
                text2 = text2 + split;
            }

            text3 = set[key];

            // A key whose value equals the key itself is written once, not as key, link and value.
            if (includeKeyInItem && linkKeyAndValueWith != "" && text3 != key)
            {
                if (putKeyFirst)
                {
                    text1 = key + linkKeyAndValueWith + set[key];
                }
                else
                {
                    text1 = set[key] + linkKeyAndValueWith + key;
                }
            }
            else
            {
                text1 = set[key];
            }

            text2 = text2 + text1;
        }
        
        return text2;
    }

    public static string HashKey2String(Dictionary<string, string> set, string split = @",")
    {
        string text2 = "";
        string text1 = "";
        using (Dictionary<string, string>.KeyCollection.Enumerator enumerator1 = set.Keys.GetEnumerator())
        {
            while (enumerator1.MoveNext())
            {
                text2 = enumerator1.Current;
                if (!string.IsNullOrEmpty(text1))
                {
                    text1 = text1 + split;
                }
                text1 = text1 + text2;
            }
        }
        return text1;
    }

    public static string Set2String_(List<string> set, string split = @",")
    {
        string text2;
        string text1 = "";
        using (List<string>.Enumerator enumerator1 = set.GetEnumerator())
        {
            while (enumerator1.MoveNext())
            {
                text2 = enumerator1.Current;
                if (!string.IsNullOrEmpty(text1))
                {
                    text1 = text1 + split;
                }
                text1 = text1 + text2;
            }
        }
        return text1;
    }

    public static int[] ToIntArray(string s, char seperator = ',')
    {
        char[] chArray1 = new char[1];
        chArray1[0] = seperator;
        string[] textArray2 = s.Split(chArray1);
        int[] numArray1 = new int[textArray2.Length];
        int num1 = 0;
        while (num1 < textArray2.Length)
        {
            numArray1[num1] = ToInt(textArray2[num1]);
            num1++;
        }
        return numArray1;
    }

    public static string Instead(string str, int k)
    {
        string text1;
        if (string.IsNullOrEmpty(str))
        {
            return "";
        }
        text1 = str;
        text1 = text1.Replace("/*∴Instead*/", "");
        // An empty character array makes TrimEnd remove trailing white space.
        text1 = text1.TrimEnd(new char[0]);
        text1 = text1.Replace("\x001centerToken\x001d", "\x001center¤\x001d");
        if (k == 1)
        {
            text1 = text1.Replace("\x001csolMain\x001d", "\x001csol\x001d");
        }
        if (k == 2)
        {
            text1 = text1.Replace("\x001center\x001d", "\x001csol\x001d");
        }
        return text1;
    }

    public static bool ItemExists(string itemName, string itemList, string splitChar = ",")
    {
        if (string.IsNullOrEmpty(itemList))
        {
            return false;
        }
        return (splitChar + itemList + splitChar).IndexOf(splitChar + itemName + splitChar, StringComparison.OrdinalIgnoreCase) >= 0;
    }

    public static bool verlt(string v1, string v2)
    {
        int num1 = checkVersion(v1, v2);
        return (num1 == 1);
    }

    public static bool verle(string v1, string v2)
    {
        int num1 = checkVersion(v1, v2);
        return ((num1 == 0) | (num1 == 1));
    }

    public static bool vergt(string v1, string v2)
    {
        int num1 = checkVersion(v1, v2);
        return (num1 == 2);
    }

    public static bool verge(string v1, string v2)
    {
        int num1 = checkVersion(v1, v2);
        return ((num1 == 0) | (num1 == 2));
    }

    /// <summary>
    /// Returns 0 for equal, 1 when v1 is lower, 2 when v1 is higher and -1 when either value is
    /// empty or has fewer than two dot parts; for example "1.2" against "1.10" gives 1 because 2
    /// &lt; 10.
    /// </summary>
    private static int checkVersion(string v1, string v2)
    {
        int num1;
        string[] textArray1;
        string[] textArray2;
        int num2;
        // -1 matches none of the values tested by the callers, so every verlt, verle, vergt and
        // verge call returns false for an empty or single-part version.
        if (v1 == "" | v2 == "")
        {
            return -1;
        }
        char[] chArray1 = new char[1];
        chArray1[0] = '.';
        textArray1 = v1.Split(chArray1);
        char[] chArray2 = new char[1];
        chArray2[0] = '.';
        textArray2 = v2.Split(chArray2);
        // Equal strings are settled before the part count check, so "5" against "5" returns 0 even
        // though it has only one part.
        if (v1 == v2)
        {
            return 0;
        }
        if (textArray1.Length < 2 || textArray2.Length < 2)
        {
            return -1;
        }
        if (textArray1.Length <= textArray2.Length)
        {
            num1 = textArray1.Length;
        }
        else
        {
            num1 = textArray2.Length;
        }
        for (num2 = 0; num2 < num1; num2++)
        {
            // Parts are compared as numbers through ToInt, so a part that does not parse counts as
            // 0 and "1.x" equals "1.0" part by part.
            if (ToInt(textArray1[num2]) > ToInt(textArray2[num2]))
            {
                return 2;
            }
            if (ToInt(textArray1[num2]) < ToInt(textArray2[num2]))
            {
                return 1;
            }
        }
        // After equal common parts, the one with more parts counts as higher, so "1.2.0" against
        // "1.2" returns 2 even though the values are numerically the same.
        if (textArray1.Length < num2 + 1)
        {
            if (textArray2.Length < num2 + 1)
            {
                return 0;
            }
            return 1;
        }
        return 2;
    }

    public static string AssemblyDirectory
    {
        get
        {
            string codeBase = Assembly.GetExecutingAssembly().CodeBase;
            UriBuilder builder1 = new UriBuilder(codeBase);
            string text1 = Uri.UnescapeDataString(builder1.Path);
            return Path.GetDirectoryName(text1);
        }
    }

    public static bool IsMail(string mail)
    {
        return new Regex(@"[-a-zA-Z0-9_]*[@]{1}[-a-zA-Z0-9_]*[.]{1}[A-Za-z]{1,3}").IsMatch(mail);
    }

    public static bool IsLong(string val)
    {
        if (string.IsNullOrEmpty(val))
        {
            return false;
        }
        long defaultValue = 0L;
        return long.TryParse(val, out defaultValue);
    }

    public static bool IsDecimal(string val)
    {
        if (string.IsNullOrEmpty(val))
        {
            return false;
        }
        decimal defaultValue = new decimal(0);
        return decimal.TryParse(val, out defaultValue);
    }

    public static string PureFileName(string fileName)
    {
        if (string.IsNullOrEmpty(fileName))
        {
            return "";
        }
        // Only the last extension is removed, so "a.tar.gz" becomes "a.tar".
        return Regex.Replace(fileName, @"\.[^.]*$", "");
    }

    public static string File2Base64(string path)
    {
        byte[] buffer2;
        string text1;
        if (string.IsNullOrEmpty(path))
        {
            return "";
        }
        if (!File.Exists(path))
        {
            return "";
        }
        try
        {
            using (FileStream stream = new FileStream(path, FileMode.Open, FileAccess.Read))
            {
                if (stream.Length == 0)
                {
                    text1 = "";
                }
                else
                {
                    buffer2 = new byte[stream.Length];
                    // The file is read with one Read call into a buffer the size of the file.
                    stream.Read(buffer2, 0, buffer2.Length);
                    text1 = Convert.ToBase64String(buffer2);
                }
            }
        }
        catch (Exception)
        {
            text1 = "";
        }
        return text1;
    }

    public static bool Base642File(string base64, string savePath)
    {
        byte[] buffer2;
        if (string.IsNullOrEmpty(base64))
        {
            return false;
        }
        // Decoding happens before the directory and file are touched, so bad Base64 throws without
        // deleting an existing file.
        buffer2 = Convert.FromBase64String(base64);
        if (!string.IsNullOrEmpty(Path.GetDirectoryName(savePath)) && !Directory.Exists(Path.GetDirectoryName(savePath)))
        {
            Directory.CreateDirectory(Path.GetDirectoryName(savePath));
        }
        // The old file is deleted first so that OpenOrCreate does not leave old bytes past the new
        // length.
        if (File.Exists(savePath))
        {
            File.Delete(savePath);
        }
        using (FileStream stream4 = new FileStream(savePath, FileMode.OpenOrCreate))
        {
            stream4.Write(buffer2, 0, buffer2.Length);
            stream4.Flush();
            stream4.Close();
        }
        return true;
    }

    /// <summary>
    /// Empty input counts as matched; a closing bracket with nothing open, a wrong pair or anything
    /// left open returns false.
    /// </summary>
    public static bool AreBracketMatched(string input)
    {
        Stack stack;
        string leftSet;
        string rightSet;
        string checking;
        if (string.IsNullOrEmpty(input))
        {
            return true;
        }
        stack = new Stack();
        leftSet = "{,[,(";
        rightSet = "},],)";
        for (int num1 = 0; num1 < input.Length; num1++)
        {
            checking = input.Substring(num1, 1);
            if (ItemExists(checking, leftSet, @","))
            {
                stack.Push(checking);
            }
            else if (ItemExists(checking, rightSet, @","))
            {
                if (stack.Count == 0)
                {
                    return false;
                }
                if (!IsMatchingBracket(stack.Pop().ToString(), checking))
                {
                    return false;
                }
            }
        }
        return stack.Count == 0;
    }

    private static bool IsMatchingBracket(string left, string right)
    {
        if (left == "(")
        {
            return right == ")";
        }
        if (left == "[" && right == "]")
        {
            return true;
        }
        if (left == "{")
        {
            return right == @"}";
        }
        return false;
    }

    /// <summary>
    /// An exact key is preferred over a case-insensitive match; when nothing matches the key is
    /// returned as given, so the result may not be in the dictionary.
    /// </summary>
    public static string GetKeyIgnoreCase(this Dictionary<string, string> dic, string key)
    {
        if (dic.Count == 0)
        {
            return key;
        }
        if (dic.ContainsKey(key))
        {
            return key;
        }
        foreach (string dicKey in dic.Keys)
        {
            if (string.Equals(key, dicKey, StringComparison.OrdinalIgnoreCase))
            {
                return dicKey;
            }
        }
        return key;
    }
}
