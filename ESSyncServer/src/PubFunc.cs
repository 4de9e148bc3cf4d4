/*
 * Shared static helpers for random and time-based identifiers, MD5 and HMAC-SHA256 hex digests,
 * separator-delimited list and set operations, XML attribute reads, text and number checks, path
 * handling, Base64 file conversion and dotted version comparison. The static constructor fills a
 * 62-character alphabet used by RandomString and compiles the character pattern that IsValidName
 * tests against. Delimited lists are plain strings: a membership test wraps both the list and the
 * item in the separator, so "a" never matches inside "ab". The set helpers f_mergeSet, f_setMixed
 * and f_setMinus work through f_appItemToList and f_removeItemFromList, and AreBracketMatched
 * relies on ItemExists. The four version predicates all read the result codes returned by
 * checkVersion.
 */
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
    /// <summary>
    /// Alphabet for RandomString: indexes 0-25 hold a-z, 26-51 hold A-Z and 52-61 hold 0-9, filled
    /// once by the static constructor.
    /// </summary>
    private static char[] a;
    /// <summary>
    /// Character class for IsValidName; a single occurrence of any listed character makes a name
    /// invalid.
    /// </summary>
    private static System.Text.RegularExpressions.Regex oReg;
    /// <summary>
    /// Runs once before the first member is used, so both fields are ready for every public method;
    /// n carries over between the three loops so each block is appended after the previous one,
    /// ending at exactly 62.
    /// </summary>
    static Pubfunc()
    {
        a = new char[62];
        oReg = new Regex(@"[~!@#$%^&,;'<>*\\/:：\?？\[\]\(\)（）\+\" +
"%&\\|\"\"'{}\t\n\r]");

        string letters = "abcdefghijklmnopqrstuvwxyz";
        int n = 0;
        for (int i = 0; i < letters.Length; i++)
        {
            a[n] = letters[i];
            n++;
        }

        letters = letters.ToUpper();
        for (int i = 0; i < letters.Length; i++)
        {
            a[n] = letters[i];
            n++;
        }

        string digits = "0123456789";
        for (int i = 0; i < digits.Length; i++)
        {
            a[n] = digits[i];
            n++;
        }
    }

    /// <summary>
    /// 生产随机样子字符窜
    /// </summary>
    /// <param name="len">长度</param>
    /// <returns></returns>
    public static string RandomString(int len = 10)
    {
        Random rd = new Random();
        string str = "";
        int i = 0;
        // A len of zero or less skips the loop and returns an empty string.
        while (i < len)
        {
            int charCount = a.Length;
            // Next(62) yields 0 to 61, so every index falls inside the alphabet.
            int index = rd.Next(charCount);
            str += a[index];
            i++;
        }
        return str;
    }

    /// <summary>
    /// 生成由时间戳和随机数组成的序列号
    /// </summary>
    /// <returns></returns>
    public static string RandomNo() 
    {
        // Joins the seconds-since-2001 count with the first four characters of a non-negative
        // random integer's decimal text.
        return _GetTimestamp() + new Random().Next().ToString().Substring(0, 4);
    }

    private static string _GetTimestamp() {
        // Counts local seconds since this fixed midnight, truncated to int; for example, 100 days
        // later gives 8640000.
        DateTime start = new DateTime(2001, 3, 27);
        TimeSpan elapsed = DateTime.Now - start;
        return ((int) elapsed.TotalSeconds).ToString();
    }
    
    /// <summary>
    /// 获取时间错
    /// </summary>
    /// <returns></returns>
    /// <remarks>数据格式：20010327231841</remarks>
    public static string GetTimestamp(int flag = 0)
    {
        // The default flag of 0 returns a 14-digit local date-time such as the remark shows, and
        // any other flag returns the seconds count that RandomNo also uses.
        if (flag == 0)
        {
            DateTime now = DateTime.Now;
            return now.ToString("yyyyMMddHHmmss");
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
        string newPath = "";
        // When nothing exists at the path it comes back unchanged and fileName is left untouched.
        if (!File.Exists(oldPath))
        {
            return oldPath;
        }

        // With an extension, a counter starting at 1 is inserted after the text before the last
        // dot, following "(", and rises until a candidate path is free.
        if (Path.HasExtension(oldPath))
        {
            string extension = Path.GetExtension(oldPath);
            int count = 0;
            do
            {
                count++;
                newPath = oldPath.Substring(0, oldPath.LastIndexOf(".")) + "(" + count.ToString() + extension;
            }
            while (File.Exists(newPath));
            // fileName is set to just the file-name part of the chosen path, without its
            // directory.
            fileName = Path.GetFileName(newPath);
            return newPath;
        }

        // Without an extension, a numeric suffix starting at 0 is appended; if "readme0" exists
        // and "readme1" does not, the result ends in "readme1", and the same suffix is appended to
        // fileName.
        int suffix = 0;
        while (File.Exists(oldPath + suffix.ToString()))
        {
            suffix++;
        }
        newPath = oldPath + suffix.ToString();
        fileName = fileName + suffix.ToString();
        return newPath;
    }

    /// <summary>
    /// 获取一个随机产生的名称。用于处理字符集不支持用户定义的名称的情况。
    /// </summary>
    /// <returns></returns>
    public static string GetRndName()
    {
        // Uses the OLE Automation date's text with its dot removed as the time part, then forces
        // it to exactly 11 characters by cutting it or padding with zeros.
        string name = System.DateTime.Now.ToOADate().ToString();
        name = name.Replace( @".", "" );    
    	if ( name.Length > 11 )
    	{
    	    name = name.Substring( 0, 11 );        
    	}
    	else
    	{
    	    name = name.PadRight( 11, '0' );
    	}
        
        // The upper bound is exclusive, so the value is 0 to 9998, padded to four digits after the
        // underscore.
        int rnd = new Random().Next(0, 9999);
        name = name + "_" + rnd.ToString().PadLeft(4, '0');
        return name;
    }

    /// <summary>
    /// 产生MD5值
    /// </summary>
    /// <param name="s"></param>
    /// <returns></returns>
    public static string MD5_Str(string s)
    {
        byte[] hash;
        MD5CryptoServiceProvider md5 = new MD5CryptoServiceProvider();
        // Encodes with the Windows-1252 code page, so for non-ASCII text this digest can differ
        // from MD5_Str1, which uses UTF-8; this version also returns uppercase.
        byte[] bytes = Encoding.GetEncoding("windows-1252").GetBytes(s);
        hash = md5.ComputeHash(bytes);
        string hex = "";
        int i = 0;
        // The do-while body runs before the first check, which holds because an MD5 hash is 16
        // bytes, giving 32 hex characters.
        do
        {
            byte b = hash[i];
            hex += b.ToString("x2");
            i++;
        }
        while (i < hash.Length);
        return hex.ToUpper();
    }

    /// <summary>
    /// 计算文件的MD5值，不需要设置编码
    /// </summary>
    /// <param name="path"></param>
    /// <param name="toUpper"></param>
    /// <returns></returns>
    public static string MD5_File(string path, bool toUpper = true)
    {
        MD5CryptoServiceProvider md5 = new MD5CryptoServiceProvider();
        string hex = "";
        // FileShare.ReadWrite lets the hash be read while other handles still have the file open
        // for writing; a missing file throws here, before the try block.
        FileStream stream = new FileStream(path, FileMode.Open, FileAccess.Read, FileShare.ReadWrite);
        try
        {
            // Hashes the stream from its start to its end.
            byte[] input = md5.ComputeHash(stream);
            int x = 0;

            while (x < input.Length)
            {
                hex = hex + input[x].ToString("x2");
                x++;
            }

            stream.Close();
        }
        finally
        {
            // The finally block releases the handle even when ComputeHash throws.
            if (stream != null)
            {
                stream.Dispose();
            }
        }
        // Pass toUpper false to get lowercase hex matching MD5_Str1's format.
        if (!toUpper)
        {
            return hex;
        }
        return hex.ToUpper();
    }

    /// <summary>
    /// 产生MD5值，使用UTF-8编码
    /// </summary>
    /// <param name="s"></param>
    /// <returns></returns>
    public static string MD5_Str1(string s)
    {
        // Encodes as UTF-8 and returns lowercase hex, so for ASCII input the digits match MD5_Str
        // but in the other case.
        byte[] hash = new MD5CryptoServiceProvider().ComputeHash(Encoding.UTF8.GetBytes(s));
        string hex = "";
        int i = 0;
        do
        {
            byte b = hash[i];
            hex += b.ToString("x2");
            i++;
        }
        while (i < hash.Length);
        return hex;
    }

    /// <summary>
    /// 产生一个由timestamp和随机数组成的唯一编码
    /// </summary>
    /// <returns></returns>
    public static string GetHint()
    {
        // Whole UTC seconds since the Unix epoch, followed by the text that RandomNumber(6)
        // returns.
        TimeSpan sinceEpoch = DateTime.UtcNow - new DateTime(1970, 1, 1, 0, 0, 0, DateTimeKind.Utc);
        long seconds = (long) sinceEpoch.TotalSeconds;
        return seconds.ToString() + RandomNumber(6);
    }

    public static string Hmac256(string key, string s)
    {
        byte[] hash;
        // Both the key and the message are encoded as UTF-8 before hashing.
        HMACSHA256 hmacsha = new HMACSHA256(new UTF8Encoding().GetBytes(key));
        try
        {
            hash = hmacsha.ComputeHash(new UTF8Encoding().GetBytes(s));
        }
        finally
        {
            if (hmacsha != null)
            {
                ((IDisposable) hmacsha).Dispose();
            }
        }
        // BitConverter yields dash-separated pairs; lowering and removing the dashes gives 64
        // plain hex characters for the 32-byte hash.
        return BitConverter.ToString(hash).ToLower().Replace("-", "");
    }

    public static string GetTimeStamp()
    {
        // Differs from GetTimestamp only in letter case; it moves the 1970 epoch into local time
        // so that subtracting it from local now yields seconds since the Unix epoch.
        DateTime epoch = TimeZone.CurrentTimeZone.ToLocalTime(new DateTime(1970, 1, 1));
        TimeSpan elapsed = DateTime.Now - epoch;
        long seconds = (long) elapsed.TotalSeconds;
        return seconds.ToString();
    }

    public static void f_appItemToList(string item, ref string itemList, string splitChar = ",", bool ignoreCheckRepeat = false)
    {
        // An empty or null item is ignored, and an empty list simply becomes the item.
        if (string.IsNullOrEmpty(item))
        {
            return;
        }
        if (string.IsNullOrEmpty(itemList))
        {
            itemList = item;
            return;
        }
        int pos = -1;
        if (!ignoreCheckRepeat)
        {
            // Wrapping both sides in the separator gives whole-item matching; with list "ab,c" the
            // item "a" is not found, so the list becomes "ab,c,a", while the item "c" is found and
            // the list stays unchanged.
            pos = (splitChar + itemList + splitChar).IndexOf(splitChar + item + splitChar);
        }
        // When ignoreCheckRepeat is true, pos stays -1 and the item is always appended, even if
        // it already exists.
        if (pos < 0)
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
        // Wraps the list and the item so the replace below only hits whole items; for example,
        // "a,b,c" minus "b" becomes ",a,c," and then "a,c".
        string wrappedList = splitChar + itemList + splitChar;
        string wrappedItem = splitChar + item + splitChar;
        if (wrappedList.IndexOf(wrappedItem) < 0)
        {
            return;
        }
        wrappedList = wrappedList.Replace(wrappedItem, splitChar);
        // When the only item is removed, just a lone separator remains, and the list becomes
        // empty.
        if (wrappedList == splitChar)
        {
            itemList = "";
            return;
        }
        // Strips the wrapping separator from both ends.
        itemList = wrappedList.Substring(splitChar.Length, wrappedList.Length - splitChar.Length * 2);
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
        string wrappedList;
        string replacement;
        if (string.IsNullOrEmpty(item) || string.IsNullOrEmpty(itemList))
        {
            return;
        }
        wrappedList = splitChar + itemList + splitChar;
        string wrappedItem = splitChar + item + splitChar;
        // An empty newItem collapses the match to a single separator, so replacing acts as
        // removal; replacing "b" with "x" in "a,b,c" gives "a,x,c".
        if (string.IsNullOrEmpty(newItem))
        {
            replacement = splitChar;
        }
        else
        {
            replacement = splitChar + newItem + splitChar;
        }
        if (wrappedList.IndexOf(wrappedItem) < 0)
        {
            return;
        }
        wrappedList = wrappedList.Replace(wrappedItem, replacement);
        if (wrappedList == splitChar)
        {
            itemList = "";
            return;
        }
        // Strips the wrapping separators from both ends.
        itemList = wrappedList.Substring(splitChar.Length, wrappedList.Length - splitChar.Length * 2);
    }

    public static bool f_itemExists(string item, string itemList, string splitChar = @",")
    {
        if (string.IsNullOrEmpty(itemList))
        {
            return false;
        }
        string wrappedList = splitChar + itemList + splitChar;
        // The match is case-sensitive, unlike ItemExists, which ignores case.
        return (wrappedList.IndexOf(splitChar + item + splitChar) >= 0);
    }

    public static string getNodeAttr(System.Xml.XmlElement node, string attrName, string dftValue)
    {
        string value = dftValue;
        // Checks for the attribute's presence, so dftValue is used only when the attribute is
        // absent; a present but empty attribute returns "".
        if (node.Attributes.GetNamedItem(attrName) != null)
        {
            value = node.GetAttribute(attrName);
        }
        return value;
    }

    public static void f_mergeSet(string addSet, ref string resultSet, char splitChar = ',')
    {
        // When resultSet is empty, addSet is copied verbatim, including any duplicates it
        // contains.
        if (string.IsNullOrEmpty(resultSet))
        {
            resultSet = addSet;
            return;
        }
        if (string.IsNullOrEmpty(addSet))
        {
            return;
        }
        char[] separators = new char[1];
        separators[0] = splitChar;
        string[] items = addSet.Split(separators);
        // Each piece is appended only if it is missing, and f_appItemToList skips empty pieces;
        // "a,b" merged with "b,c" gives "a,b,c".
        for (int i = 0; i < items.Length; i++)
        {
            f_appItemToList(items[i], ref resultSet, splitChar.ToString(), false);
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
        char[] separators = new char[1];
        separators[0] = spliChar;
        string[] items = set1.Split(separators);
        // The result keeps set1's order and is always joined with "," whatever spliChar is; set1
        // "a,b,c" with set2 "c,a" gives "a,c", and duplicates in set1 collapse to one.
        string wrappedSet2 = spliChar + set2 + spliChar;
        string result = "";
        for (int i = 0; i < items.Length; i++)
        {
            if (wrappedSet2.IndexOf(spliChar + items[i] + spliChar) != -1)
            {
                f_appItemToList(items[i], ref result, @",", false);
            }
        }
        return result;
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
        char[] separators = new char[1];
        separators[0] = splitChar;
        string[] items = minusSet.Split(separators);
        // Removes each listed item in turn; an empty fromSet stays as it is because
        // f_removeItemFromList returns early.
        for (int i = 0; i < items.Length; i++)
        {
            f_removeItemFromList(items[i], ref fromSet, splitChar.ToString());
        }
    }

    public static string getNodeAttr(string xml, string attrName, string dftValue)
    {
        if (string.IsNullOrEmpty(xml))
        {
            // An empty xml string returns "" rather than dftValue.
            return "";
        }
        XmlDocument doc = new XmlDocument();
        // With no resolver, external resources referenced by the document are not fetched while
        // loading.
        doc.XmlResolver = null;
        // Malformed XML throws here; only the root element's attributes are read afterwards.
        doc.LoadXml(xml);
        XmlElement root = doc.DocumentElement;
        return getNodeAttr(root, attrName, dftValue);
    }

    public static string getNodeAttr(System.Xml.XmlNode node, string attrName, string dftValue)
    {
        // The cast throws InvalidCastException when the node is not an element.
        return getNodeAttr((XmlElement) node, attrName, dftValue);
    }

    public static int getNodeAttr(System.Xml.XmlElement node, string attrName, int dftValue)
    {
        // An absent attribute returns the default as text, which parses back to the same number; a
        // present non-numeric value makes int.Parse throw.
        string value = getNodeAttr(node, attrName, dftValue.ToString());
        if (string.IsNullOrEmpty(value))
        {
            return dftValue;
        }
        return int.Parse(value);
    }

    public static int getNodeAttr(System.Xml.XmlNode node, string attrName, int dftValue)
    {
        return getNodeAttr((XmlElement) node, attrName, dftValue);
    }

    public static XmlElement getNode(System.Xml.XmlElement root, string cond)
    {
        // The XPath is evaluated relative to root and returns null when nothing matches; a match
        // that is not an element makes the cast throw.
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
        // True only when none of the pattern's characters occur; a null name makes IsMatch throw.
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
	    // TryParse leaves 0 on failure, so "12a" or an out-of-range value gives 0, while " 7 "
	    // gives 7 because surrounding whitespace is allowed.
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
	        // Uses the default double parsing of the current culture, so exponents such as "1e3"
	        // and thousands separators count as numeric.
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

		// Rejects any parse that lands on 0001-01-01, such as a bare time of day.
		if( d.Date == DateTime.MinValue.Date ) return false;

		// Strictly later than 1753-01-01 midnight, so exactly that instant is rejected.
		return (d.CompareTo(new DateTime(1753, 1, 1)) > 0);
	}

    public static decimal PercentageToDecimal(string perc)
    {
        try
        {
            // Takes the first signed number followed by optional whitespace and "%"; "12.5 %"
            // gives 0.125.
            string pattern = @"(?<value>[-+]?\d+(\.\d+)?)\s*%";
            decimal value = decimal.Parse(Regex.Match(perc, pattern).Groups["value"].Value);
            return value / 100;
        }
        catch
        {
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
        string fileName = "";
        // Splits only at the last backslash; "C:\d\a.txt" gives path "C:\d" and returns "a.txt",
        // and forward slashes are not treated as separators.
        int index = fileSpec.LastIndexOf('\\');

        if (index < 0)
        {
            path = "";
            fileName = fileSpec;
        }
        else
        {
            path = fileSpec.Substring(0, index);
            fileName = fileSpec.Substring(index + 1);
        }

        return fileName;
    }

    /// <summary>
    /// 后缀名不带点。
    /// </summary>
    public static string GetFileExtend(string fileSpec, bool contantPoint = false, string defaultV = "")
    {
        string ext = defaultV;
        int pos = fileSpec.LastIndexOf('.');

        // No dot, or a dot only at index 0, returns the default.
        if (pos <= 0)
        {
            return ext;
        }

        // contantPoint true keeps the dot in the result; "a.tar.gz" gives "gz", or ".gz" with the
        // dot kept.
        if (!contantPoint)
        {
            pos++;
        }

        // A trailing dot leaves nothing after it, so "a." returns the default unless the dot is
        // kept, in which case it returns ".".
        if (pos > (fileSpec.Length - 1))
        {
            return ext;
        }

        ext = fileSpec.Substring(pos);
        return ext;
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
        string name = sysVarCstName;
        // Removes one pair only, and only when both ends match; "(x)" becomes "x" and "()" becomes
        // "", and a single character is left as it is.
        if (name.Length > 1 && name.Substring(0, 1) == leftChar && name.Substring(name.Length - 1) == rightChar)
        {
            name = name.Substring(1, name.Length - 2);
        }
        return name;
    }

    public static string FileSpec(string path, string fileName)
    {
        string str = path;
        if (!string.IsNullOrEmpty(path))
        {
            // Adds a backslash only when the path is non-empty and lacks one; an empty path
            // returns fileName as is.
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
        int pos;
        leftPart = "";
        // Splits at the first occurrence of a separator that may span several characters; "k=v=w"
        // with "=" gives "k" and "v=w".
        pos = str.IndexOf(splitChar);
        if (pos < 0)
        {
            rightPart = "";
            return false;
        }
        leftPart = str.Substring(0, pos);
        rightPart = str.Substring((pos + splitChar.Length));
        return true;
    }

    public static bool SplitStr(string str, char splitChar, ref string leftPart, ref string rightPart)
    {
        int pos;
        leftPart = "";
        rightPart = "";
        // Same as the string overload with a one-character separator; both parts are cleared
        // before the search.
        pos = str.IndexOf(splitChar);
        if (pos < 0)
        {
            return false;
        }
        leftPart = str.Substring(0, pos);
        rightPart = str.Substring(pos + 1);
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
        string result = "";
        string itemText = "";
        string value = "";
        
        // Items follow the dictionary's enumeration order, and a separator is added only once
        // result is non-empty, so an empty first value adds no leading separator.
        foreach (string key in set.Keys)
        {
            if (!string.IsNullOrEmpty(result))
            {
                result = result + split;
            }

            value = set[key];

            // Key and value are paired only when keys are wanted, a link text is given and the
            // value differs from the key; {"a":"1","b":"b"} with link "=" gives "1=a,b" because
            // the value comes first by default.
            if (includeKeyInItem && linkKeyAndValueWith != "" && value != key)
            {
                if (putKeyFirst)
                {
                    itemText = key + linkKeyAndValueWith + set[key];
                }
                else
                {
                    itemText = set[key] + linkKeyAndValueWith + key;
                }
            }
            else
            {
                itemText = set[key];
            }

            result = result + itemText;
        }
        
        return result;
    }

    public static string HashKey2String(Dictionary<string, string> set, string split = @",")
    {
        string key = "";
        string result = "";
        using (Dictionary<string, string>.KeyCollection.Enumerator enumerator = set.Keys.GetEnumerator())
        {
            while (enumerator.MoveNext())
            {
                key = enumerator.Current;
                if (!string.IsNullOrEmpty(result))
                {
                    result = result + split;
                }
                result = result + key;
            }
        }
        return result;
    }

    public static string Set2String_(List<string> set, string split = @",")
    {
        string item;
        string result = "";
        using (List<string>.Enumerator enumerator = set.GetEnumerator())
        {
            while (enumerator.MoveNext())
            {
                item = enumerator.Current;
                // Leading empty items add no separator, so ["", "a"] gives "a", while an empty
                // item later keeps its place, as in "a,,b".
                if (!string.IsNullOrEmpty(result))
                {
                    result = result + split;
                }
                result = result + item;
            }
        }
        return result;
    }

    public static int[] ToIntArray(string s, char seperator = ',')
    {
        char[] separators = new char[1];
        separators[0] = seperator;
        // Each piece goes through ToInt, so "1,x,3" gives [1,0,3] and an empty string gives [0].
        string[] parts = s.Split(separators);
        int[] result = new int[parts.Length];
        int i = 0;
        while (i < parts.Length)
        {
            result[i] = ToInt(parts[i]);
            i++;
        }
        return result;
    }

    public static string Instead(string str, int k)
    {
        string result;
        if (string.IsNullOrEmpty(str))
        {
            return "";
        }
        result = str;
        // Drops the marker, trims trailing whitespace and replaces the first token; k of 1 or 2
        // then applies one more replacement, and any other k stops here.
        result = result.Replace("/*∴Instead*/", "");
        result = result.TrimEnd(new char[0]);
        result = result.Replace("\x001centerToken\x001d", "\x001center¤\x001d");
        if (k == 1)
        {
            result = result.Replace("\x001csolMain\x001d", "\x001csol\x001d");
        }
        if (k == 2)
        {
            result = result.Replace("\x001center\x001d", "\x001csol\x001d");
        }
        return result;
    }

    public static bool ItemExists(string itemName, string itemList, string splitChar = ",")
    {
        if (string.IsNullOrEmpty(itemList))
        {
            return false;
        }
        // Whole-item match that ignores case, using the same separator wrapping as f_itemExists.
        return (splitChar + itemList + splitChar).IndexOf(splitChar + itemName + splitChar, StringComparison.OrdinalIgnoreCase) >= 0;
    }

    public static bool verlt(string v1, string v2)
    {
        int cmp = checkVersion(v1, v2);
        return (cmp == 1);
    }

    public static bool verle(string v1, string v2)
    {
        int cmp = checkVersion(v1, v2);
        return ((cmp == 0) | (cmp == 1));
    }

    public static bool vergt(string v1, string v2)
    {
        int cmp = checkVersion(v1, v2);
        return (cmp == 2);
    }

    public static bool verge(string v1, string v2)
    {
        int cmp = checkVersion(v1, v2);
        return ((cmp == 0) | (cmp == 2));
    }

    /// <summary>
    /// Returns 0 for equal, 1 when v1 is older, 2 when v1 is newer, and -1 when either is empty or,
    /// unless the strings are identical, either has no dot; every predicate above is false for -1.
    /// </summary>
    private static int checkVersion(string v1, string v2)
    {
        int count;
        string[] parts1;
        string[] parts2;
        int i;
        if (v1 == "" | v2 == "")
        {
            return -1;
        }
        char[] separators1 = new char[1];
        separators1[0] = '.';
        parts1 = v1.Split(separators1);
        char[] separators2 = new char[1];
        separators2[0] = '.';
        parts2 = v2.Split(separators2);
        if (v1 == v2)
        {
            return 0;
        }
        if (parts1.Length < 2 || parts2.Length < 2)
        {
            return -1;
        }
        if (parts1.Length <= parts2.Length)
        {
            count = parts1.Length;
        }
        else
        {
            count = parts2.Length;
        }
        // Compares the shared leading pieces numerically; "1.2" against "1.10" stops at 2 < 10 and
        // returns 1, and pieces that are not numbers count as 0.
        for (i = 0; i < count; i++)
        {
            if (ToInt(parts1[i]) > ToInt(parts2[i]))
            {
                return 2;
            }
            if (ToInt(parts1[i]) < ToInt(parts2[i]))
            {
                return 1;
            }
        }
        // After the loop i equals the shorter length, so the longer version counts as newer; "1.2"
        // against "1.2.0" returns 1, and equal piece counts return 0.
        if (parts1.Length < i + 1)
        {
            if (parts2.Length < i + 1)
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
            // CodeBase is a file URI; UriBuilder takes its path and unescaping turns sequences
            // such as %20 back into characters before the directory is taken.
            string codeBase = Assembly.GetExecutingAssembly().CodeBase;
            UriBuilder uri = new UriBuilder(codeBase);
            string path = Uri.UnescapeDataString(uri.Path);
            return Path.GetDirectoryName(path);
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
        // Parses using the current culture; empty or null input returns false without parsing.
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
        // Drops the last dot and whatever follows it; "a.tar.gz" becomes "a.tar" and a name
        // without a dot is unchanged.
        return Regex.Replace(fileName, @"\.[^.]*$", "");
    }

    public static string File2Base64(string path)
    {
        byte[] bytes;
        string result;
        if (string.IsNullOrEmpty(path))
        {
            return "";
        }
        if (!File.Exists(path))
        {
            return "";
        }
        // Any read failure yields "", as does an empty file.
        try
        {
            using (FileStream stream = new FileStream(path, FileMode.Open, FileAccess.Read))
            {
                if (stream.Length == 0)
                {
                    result = "";
                }
                else
                {
                    bytes = new byte[stream.Length];
                    stream.Read(bytes, 0, bytes.Length);
                    result = Convert.ToBase64String(bytes);
                }
            }
        }
        catch (Exception)
        {
            result = "";
        }
        return result;
    }

    public static bool Base642File(string base64, string savePath)
    {
        byte[] bytes;
        if (string.IsNullOrEmpty(base64))
        {
            return false;
        }
        // Text that is not valid Base64 throws here, before any file is touched.
        bytes = Convert.FromBase64String(base64);
        // Creates a missing parent folder; a bare file name has no directory part and skips this.
        if (!string.IsNullOrEmpty(Path.GetDirectoryName(savePath)) && !Directory.Exists(Path.GetDirectoryName(savePath)))
        {
            Directory.CreateDirectory(Path.GetDirectoryName(savePath));
        }
        // Deleting first matters because OpenOrCreate does not truncate, so shorter new content
        // would otherwise leave the old file's tail in place.
        if (File.Exists(savePath))
        {
            File.Delete(savePath);
        }
        using (FileStream stream = new FileStream(savePath, FileMode.OpenOrCreate))
        {
            stream.Write(bytes, 0, bytes.Length);
            stream.Flush();
            stream.Close();
        }
        return true;
    }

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
        // Openers are pushed and each closer must match the most recent opener, while other
        // characters are ignored; "(a[b]{c})" is true, "([)]" is false, and leftover openers make
        // the result false.
        for (int i = 0; i < input.Length; i++)
        {
            checking = input.Substring(i, 1);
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
        // True only for a pair of the same bracket type.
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
    /// Extension method that returns the exact key when present, otherwise the first key in
    /// enumeration order that matches ignoring case, otherwise the input unchanged; keys {"Name"}
    /// with "name" give "Name".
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
