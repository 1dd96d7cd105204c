// Stand-in for Tencent.WXBizMsgCrypt, the WeChat Work callback helper (outside code that no
// registry serves). Only what wx/check_qywx_server(_app) call: the constructor and
// VerifyURL. It does the real check: the SHA1 signature over the sorted token, timestamp,
// nonce and encrypted text, then AES-256-CBC decryption (key = Base64 of EncodingAESKey
// plus "=", IV = first 16 key bytes, PKCS#7 padding in 32-byte blocks) of
// 16 random bytes + 4-byte big-endian length + message + receiver id, which must equal
// the corp id. Returns 0 on success, a negative error code otherwise.
using System;
using System.Net;
using System.Security.Cryptography;
using System.Text;

namespace Tencent
{
    public class WXBizMsgCrypt
    {
        public const int OK = 0;
        public const int ValidateSignatureError = -40001;
        public const int ComputeSignatureError = -40003;
        public const int IllegalAesKey = -40004;
        public const int ValidateCorpidError = -40005;
        public const int DecryptAESError = -40007;
        public const int IllegalBuffer = -40008;

        private readonly string token;
        private readonly string encodingAESKey;
        private readonly string corpID;

        public WXBizMsgCrypt(string sToken, string sEncodingAESKey, string sCorpID)
        {
            token = sToken;
            encodingAESKey = sEncodingAESKey;
            corpID = sCorpID;
        }

        public int VerifyURL(string sMsgSignature, string sTimeStamp, string sNonce, string sEchoStr, ref string sReplyEchoStr)
        {
            if (encodingAESKey == null || encodingAESKey.Length != 43)
                return IllegalAesKey;
            string signature;
            if (!Signature(token, sTimeStamp, sNonce, sEchoStr, out signature))
                return ComputeSignatureError;
            if (!string.Equals(signature, sMsgSignature, StringComparison.Ordinal))
                return ValidateSignatureError;

            byte[] plain;
            try
            {
                plain = AesDecrypt(Convert.FromBase64String(sEchoStr), Convert.FromBase64String(encodingAESKey + "="));
            }
            catch (Exception)
            {
                return DecryptAESError;
            }
            // Buffers under 20 bytes and lengths that run past the end answer IllegalBuffer in
            // this stub; in Tencent's own library the same inputs make its decryption helper
            // throw, so VerifyURL answers DecryptAESError there.
            if (plain.Length < 20)
                return IllegalBuffer;
            int length = IPAddress.NetworkToHostOrder(BitConverter.ToInt32(plain, 16));
            if (length < 0 || 20 + length > plain.Length)
                return IllegalBuffer;
            string receiver = Encoding.UTF8.GetString(plain, 20 + length, plain.Length - 20 - length);
            if (receiver != corpID)
                return ValidateCorpidError;
            sReplyEchoStr = Encoding.UTF8.GetString(plain, 20, length);
            return OK;
        }

        private static bool Signature(string sToken, string sTimeStamp, string sNonce, string sMsgEncrypt, out string sMsgSignature)
        {
            sMsgSignature = null;
            if (sToken == null || sTimeStamp == null || sNonce == null || sMsgEncrypt == null)
                return false;
            string[] parts = { sToken, sTimeStamp, sNonce, sMsgEncrypt };
            Array.Sort(parts, StringComparer.Ordinal);
            using (SHA1 sha = SHA1.Create())
            {
                byte[] hash = sha.ComputeHash(Encoding.ASCII.GetBytes(string.Concat(parts)));
                StringBuilder sb = new StringBuilder();
                foreach (byte b in hash) sb.Append(b.ToString("x2"));
                sMsgSignature = sb.ToString();
            }
            return true;
        }

        private static byte[] AesDecrypt(byte[] cipher, byte[] key)
        {
            byte[] iv = new byte[16];
            Array.Copy(key, iv, 16);
            using (RijndaelManaged aes = new RijndaelManaged())
            {
                aes.KeySize = 256;
                aes.BlockSize = 128;
                aes.Mode = CipherMode.CBC;
                aes.Padding = PaddingMode.None;
                aes.Key = key;
                aes.IV = iv;
                byte[] padded;
                using (ICryptoTransform dec = aes.CreateDecryptor())
                    padded = dec.TransformFinalBlock(cipher, 0, cipher.Length);
                int pad = padded.Length == 0 ? 0 : padded[padded.Length - 1];
                // A last byte outside 1 to 32 makes this stub answer DecryptAESError; Tencent's
                // own library instead treats such a byte as no padding and goes on with all the
                // decrypted bytes.
                if (pad < 1 || pad > 32 || pad > padded.Length)
                    throw new CryptographicException("bad padding");
                byte[] plain = new byte[padded.Length - pad];
                Array.Copy(padded, plain, plain.Length);
                return plain;
            }
        }
    }
}
