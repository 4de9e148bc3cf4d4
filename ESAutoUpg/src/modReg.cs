using Microsoft.Win32;

/// <summary>
/// The product's values under HKEY_LOCAL_MACHINE, such as Software\Cynoren\ES2016 version.
/// </summary>
public class modReg
{
    /// <summary>The value as text, or "" when the key or the value is not there.</summary>
    public static string GetRegKeyValue(string key, string name)
    {
        return WinCom.Registry.GetValue(RegistryHive.LocalMachine, key, name) ?? "";
    }

    public static void SetRegKeyValue_str(string key, string name, string value)
    {
        WinCom.Registry.SetValue(RegistryHive.LocalMachine, key, name, value);
    }
}
