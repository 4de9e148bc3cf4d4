// Stand-in for CoESDBAdapterLib.ESOtpAuth, the one-time-code service the client asks after the
// password. It checks a time-based code (RFC 6238: HMAC-SHA1, 30-second steps, 6 digits) of the
// secret in the environment variable ES_OTP_SECRET. Binding a user's token keeps "login,token"
// lines in OtpBind.txt of the folder the client passes.
using System;
using System.Collections.Generic;
using System.IO;
using System.Security.Cryptography;
using System.Text;

namespace CoESDBAdapterLib
{
    public class ESOtpAuth
    {
        /// <summary>0 when code is the current (or previous) code; 1 a wrong code; 2 no secret set.</summary>
        public int OtpAuth(string server, int port, string uid, string code, string extra)
        {
            string secret = Environment.GetEnvironmentVariable("ES_OTP_SECRET");
            if (string.IsNullOrEmpty(secret)) return 2;
            long step = (long)(DateTime.UtcNow - new DateTime(1970, 1, 1)).TotalSeconds / 30;
            for (long s = step; s >= step - 1; s--)
                if (Code(Encoding.ASCII.GetBytes(secret), s) == (code ?? "").Trim()) return 0;
            return 1;
        }

        /// <summary>0 when login is bound to tokenId; 1 when the token is another user's.</summary>
        public int OtpBindUser(string server, int port, string login, string tokenId, string folder)
        {
            List<string> l = Bindings(folder);
            if (l.Exists(b => b.EndsWith("," + tokenId) && b != login + "," + tokenId)) return 1;
            l.RemoveAll(b => b.StartsWith(login + ","));
            l.Add(login + "," + tokenId);
            File.WriteAllLines(Path.Combine(folder, "OtpBind.txt"), l.ToArray());
            return 0;
        }

        /// <summary>0 when the binding of login to tokenId is gone; 1 when there was none.</summary>
        public int OtpUnbindUser(string server, int port, string login, string tokenId, string folder)
        {
            List<string> l = Bindings(folder);
            if (!l.Remove(login + "," + tokenId)) return 1;
            File.WriteAllLines(Path.Combine(folder, "OtpBind.txt"), l.ToArray());
            return 0;
        }

        private static List<string> Bindings(string folder)
        {
            string f = Path.Combine(folder, "OtpBind.txt");
            return new List<string>(File.Exists(f) ? File.ReadAllLines(f) : new string[0]);
        }

        public static string Code(byte[] key, long step)
        {
            byte[] msg = BitConverter.GetBytes(step);
            if (BitConverter.IsLittleEndian) Array.Reverse(msg);
            byte[] h = new HMACSHA1(key).ComputeHash(msg);
            int o = h[h.Length - 1] & 0xf;
            int bin = ((h[o] & 0x7f) << 24) | (h[o + 1] << 16) | (h[o + 2] << 8) | h[o + 3];
            return (bin % 1000000).ToString("D6");
        }
    }
}
