/*
 * Streams the response body into a temp file named after the URL's last path segment, then reopens
 * the file to hash it; a failed status, timeout or write error throws instead of returning null.
 */
using System;
using System.IO;
using System.Net.Http;
using System.Security.Cryptography;
using System.Threading.Tasks;

namespace helpdesk_updater.Helper
{
    class Downloader
    {
        private static readonly Logger logger = new Logger("Downloader");

        /// <summary>
        /// Lädt die Datei in den Temp-Ordner und prüft ihren SHA-256-Hash.
        /// Gibt den Pfad der Datei zurück, oder null, wenn der Hash nicht passt.
        /// </summary>
        public async Task<string> download(string url, string hash)
        {
            string fileName = Path.GetFileName(new Uri(url).LocalPath);
            string filePath = Path.Combine(Path.GetTempPath(), fileName);

            using (HttpClient client = new HttpClient())
            {
                client.Timeout = TimeSpan.FromMinutes(10);
                // Without a completion option GetAsync buffers the whole body before returning, so
                // the ten-minute timeout covers the full transfer.
                using (HttpResponseMessage response = await client.GetAsync(url))
                {
                    response.EnsureSuccessStatusCode();
                    using (FileStream fs = new FileStream(filePath, FileMode.Create, FileAccess.Write))
                    {
                        await response.Content.CopyToAsync(fs);
                    }
                }
            }

            string fileHash;
            using (SHA256 sha = SHA256.Create())
            using (FileStream fs = File.OpenRead(filePath))
            {
                fileHash = BitConverter.ToString(sha.ComputeHash(fs)).Replace("-", "");
            }

            // The computed hash is upper-case hex without dashes, so the case-insensitive compare
            // also accepts a lower-case expected hash; a null hash never matches, so the file is
            // deleted.
            if (!string.Equals(fileHash, hash?.Trim(), StringComparison.OrdinalIgnoreCase))
            {
                logger.Warn($"Hash passt nicht: erwartet {hash}, Datei {fileHash}");
                File.Delete(filePath);
                return null;
            }
            return filePath;
        }
    }
}
