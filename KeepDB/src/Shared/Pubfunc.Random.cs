using System;
using System.Text;

/// <summary>
/// The part of Pubfunc that GetHint calls: a string of random decimal digits.
/// </summary>
public static partial class Pubfunc
{
    private static readonly Random oRandom = new Random();

    public static string RandomNumber(int len)
    {
        StringBuilder sb = new StringBuilder(len);
        lock (oRandom)
        {
            for (int i = 0; i < len; i++)
                sb.Append((char)('0' + oRandom.Next(10)));
        }
        return sb.ToString();
    }
}
