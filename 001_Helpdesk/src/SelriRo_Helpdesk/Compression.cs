/*
 * Decompresses the gzip file at SourceFullPath into DestFullPath, creating or overwriting the
 * destination, by copying through a 1000-byte buffer.
 */
using System.IO;
using System.IO.Compression;

namespace SelriRo_Helpdesk
{
    public class Compression
    {
        public Compression()
        {
        }

        public static void CopyAndDecompressFile(string SourceFullPath, string DestFullPath)
        {
            FileStream sourceFile = File.OpenRead(SourceFullPath);
            GZipStream zipSourceFile = new GZipStream(sourceFile, CompressionMode.Decompress);
            FileStream destFile = new FileStream(DestFullPath, FileMode.Create);

            int nRead = 0;
            int nBufferSize = 1000;
            byte[] btBuffer = new byte[nBufferSize];
            // Read returns 0 at the end of the data, and a single read may fill less than the
            // buffer, so each pass writes only nRead bytes.
            while ((nRead = zipSourceFile.Read(btBuffer, 0, btBuffer.Length)) > 0)
            {
                destFile.Write(btBuffer, 0, nRead);
            }

            zipSourceFile.Close();
            destFile.Close();
            sourceFile.Close();
        }
    }
}
