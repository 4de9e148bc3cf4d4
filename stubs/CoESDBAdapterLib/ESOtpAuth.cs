// Stand-in for CoESDBAdapterLib.ESOtpAuth, the one-time-code service the client asks after the
// password. It checks a time-based code (RFC 6238: HMAC-SHA1, 30-second steps, 6 digits) of the
// secret in the environment variable ES_OTP_SECRET.
using System;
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
