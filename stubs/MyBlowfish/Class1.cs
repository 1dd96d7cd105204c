// Stand-in for MyBlowfish.dll (MyBlowfishCS.Class1), the Blowfish helper the site uses for stored
// passwords, encrypted settings and the licence modules. The cipher itself is BouncyCastle's
// Blowfish (NuGet package Portable.BouncyCastle). Text is taken as UTF-8, enciphered in ECB mode
// with PKCS#7 padding and stored as upper-case hexadecimal digits.
// Encode/Decode use the site's own key, appSettings "BlowfishKey" (a built-in key when unset);
// Decode2 takes the key from its caller.
using System;
using System.Configuration;
using System.Text;
using Org.BouncyCastle.Crypto;
using Org.BouncyCastle.Crypto.Engines;
using Org.BouncyCastle.Crypto.Paddings;
using Org.BouncyCastle.Crypto.Parameters;

namespace MyBlowfishCS
{
    public class Class1
    {
        private const string DefaultKey = "HelpdeskBlowfishKey";

        private static string SiteKey
        {
            get
            {
                string key = null;
                try
                {
                    key = ConfigurationManager.AppSettings["BlowfishKey"];
                }
                catch (ConfigurationErrorsException)
                {
                }
                return string.IsNullOrEmpty(key) ? DefaultKey : key;
            }
        }

        public static string Encode(string s)
        {
            return Encipher(s, SiteKey);
        }

        public static string Decode(string s)
        {
            return Decode2(s, SiteKey);
        }

        private static string Encipher(string s, string key)
        {
            byte[] data = Run(true, key, Encoding.UTF8.GetBytes(s ?? ""));
            StringBuilder sb = new StringBuilder(data.Length * 2);
            foreach (byte b in data)
                sb.Append(b.ToString("X2"));
            return sb.ToString();
        }

        /// <summary>Deciphers hexadecimal text made by Encode with the same key.
        /// Text that is no such cipher text raises FormatException.</summary>
        public static string Decode2(string s, string key)
        {
            if (string.IsNullOrEmpty(s))
                return "";
            s = s.Trim();
            if (s.Length % 16 != 0)
                throw new FormatException("Not a Blowfish cipher text.");
            byte[] data = new byte[s.Length / 2];
            for (int i = 0; i < data.Length; i++)
            {
                int hi = Hex(s[2 * i]), lo = Hex(s[2 * i + 1]);
                if (hi < 0 || lo < 0)
                    throw new FormatException("Not a Blowfish cipher text.");
                data[i] = (byte)(hi * 16 + lo);
            }
            try
            {
                return Encoding.UTF8.GetString(Run(false, key, data));
            }
            catch (InvalidCipherTextException e)
            {
                throw new FormatException("Not a Blowfish cipher text for this key.", e);
            }
        }

        private static int Hex(char c)
        {
            if (c >= '0' && c <= '9') return c - '0';
            if (c >= 'A' && c <= 'F') return c - 'A' + 10;
            if (c >= 'a' && c <= 'f') return c - 'a' + 10;
            return -1;
        }

        private static byte[] Run(bool encrypt, string key, byte[] input)
        {
            byte[] keyBytes = Encoding.UTF8.GetBytes(key ?? "");
            // Blowfish takes keys of 4 to 56 bytes.
            if (keyBytes.Length < 4 || keyBytes.Length > 56)
                throw new ArgumentException("A Blowfish key has 4 to 56 bytes.", "key");
            PaddedBufferedBlockCipher cipher = new PaddedBufferedBlockCipher(new BlowfishEngine(), new Pkcs7Padding());
            cipher.Init(encrypt, new KeyParameter(keyBytes));
            byte[] output = new byte[cipher.GetOutputSize(input.Length)];
            int n = cipher.ProcessBytes(input, 0, input.Length, output, 0);
            n += cipher.DoFinal(output, n);
            if (n == output.Length)
                return output;
            byte[] result = new byte[n];
            Array.Copy(output, result, n);
            return result;
        }
    }
}
