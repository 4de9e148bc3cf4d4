using System;

public class ModOSInfo
{
    /// <summary>   
    /// Determines whether the current operation system is 64 bit.   
    /// </summary>   
    /// <returns>   
    /// Returns <b>true</b> if the current operation system is 64 bit; otherwise, <b>false</b>.   
    /// </returns>   
    public static bool Is64Bit()
   {
        return Environment.Is64BitOperatingSystem;

    }
}
