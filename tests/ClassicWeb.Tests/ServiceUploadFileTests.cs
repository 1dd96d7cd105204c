/*
 * Checks UploadFile2 by posting SOAP envelopes with an AuthHeader and reading the upload folder on
 * disk. A wrong password must return "Error auth" and create no file. The right credentials store
 * the decoded bytes under the given name. A second upload of the same name is stored beside the
 * first, with "2" appended to the name, and does not replace it. The finally block deletes both
 * files.
 */
using System;
using System.IO;
using System.Net;
using System.Text;
using WebHost;
using Xunit;

namespace ClassicWeb.Tests
{
    // Service.asmx UploadFile2: a file handed over SOAP with the AuthHeader is stored in the folder
    // the UploadPath setting names (App_Data/Upload); a wrong header stores nothing.
    public class ServiceUploadFileTests
    {
        static string UploadFile2(string user, string password, string fileName, byte[] data)
        {
            // The credentials travel in the SOAP header, not the body, so calls that differ only
            // in the header test the authentication alone.
            string envelope = "<?xml version=\"1.0\" encoding=\"utf-8\"?><soap:Envelope xmlns:soap=\"http://schemas.xmlsoap.org/soap/envelope/\">" +
                "<soap:Header><AuthHeader xmlns=\"http://tempuri.org/\"><Username>" + user + "</Username><Password>" + password + "</Password></AuthHeader></soap:Header>" +
                "<soap:Body><UploadFile2 xmlns=\"http://tempuri.org/\"><f>" + Convert.ToBase64String(data) + "</f><fileName>" + fileName + "</fileName></UploadFile2></soap:Body></soap:Envelope>";
            Site.Open();
            HttpWebRequest req = (HttpWebRequest)WebRequest.Create("http://127.0.0.1:" + Site.Port + "/Service.asmx");
            req.Method = "POST";
            req.ContentType = "text/xml; charset=utf-8";
            req.Headers.Add("SOAPAction", "\"http://tempuri.org/UploadFile2\"");
            byte[] body = Encoding.UTF8.GetBytes(envelope);
            using (Stream s = req.GetRequestStream()) s.Write(body, 0, body.Length);
            using (WebResponse resp = req.GetResponse())
            using (StreamReader r = new StreamReader(resp.GetResponseStream()))
                return r.ReadToEnd();
        }

        [Fact]
        public void UploadFile2_StoresTheFileUnderTheUploadFolder_OnlyWithTheRightHeader()
        {
            // The folder is built from the repository root, so the test reads the same disk the
            // site writes to.
            string folder = Path.Combine(SiteClient.RepoRoot(), "001_Helpdesk", "src", "App_Data", "Upload");
            // A fresh name per run means no earlier file can satisfy or break the existence
            // checks.
            string name = "mail-" + Guid.NewGuid().ToString("N").Substring(0, 8) + ".eml";
            string path = Path.Combine(folder, name);
            try
            {
                Assert.Contains("<UploadFile2Result>Error auth</UploadFile2Result>", UploadFile2("test", "wrong", name, Encoding.UTF8.GetBytes("refused")));
                Assert.False(File.Exists(path));

                Assert.Contains("<UploadFile2Result>OK</UploadFile2Result>", UploadFile2("test", "test", name, Encoding.UTF8.GetBytes("first")));
                Assert.Equal("first", File.ReadAllText(path));
                // a second file of that name does not overwrite the first
                Assert.Contains("<UploadFile2Result>OK</UploadFile2Result>", UploadFile2("test", "test", name, Encoding.UTF8.GetBytes("second")));
                Assert.Equal("first", File.ReadAllText(path));
                Assert.Equal("second", File.ReadAllText(path + "2"));
            }
            finally
            {
                // File.Delete does nothing when the file is absent, so cleanup also runs cleanly
                // after an earlier assertion failed.
                File.Delete(path);
                File.Delete(path + "2");
            }
        }
    }
}
