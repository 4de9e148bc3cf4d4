/*
 * Thin wrapper over the Win32 profile API: Init stores the file path, and each read passes that
 * path to GetPrivateProfileString or GetPrivateProfileInt.
 */
using System.Data.SqlTypes;
using System.Text;
using System.Runtime.InteropServices;

public class modIni
{
    [DllImport("kernel32")]  //导入文件  GetPrivateProfileInt该方法只能得到Int类型
    private static extern int GetPrivateProfileInt(string Section, string Key,
        int Default, string FilePath);
    [DllImport("kernel32")] //导入文件  GetPrivateProfileString
    private static extern int GetPrivateProfileString(string Section, string Key,
        string Default, StringBuilder retVal, int Size, string FilePath);

    public string m_sInipath = "";
    public void Init(string iniFile)
    {
        this.m_sInipath = iniFile;
    }
    public string IniRead(string Section, string Key, string dftValue = "")
    {
        StringBuilder temp = new StringBuilder(500);//创建    
        // The API returns the number of characters copied, so zero means the key is absent or
        // empty, and both give dftValue; values longer than 499 characters are cut off by the
        // 500-character buffer.
        int i = GetPrivateProfileString(Section, Key, "", temp, 500, this.m_sInipath);
        if (i == 0)
        {
            return dftValue;
        }
        else
        {
            return temp.ToString();
        }
    }
    public int IniRead_int(string section, string key, int dftValue = 0)
    {
        int value = dftValue;
        value = GetPrivateProfileInt(section, key, dftValue, this.m_sInipath);
        return value;
    }
}
