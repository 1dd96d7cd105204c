/*
 * Checks the wait-then-confirm flow of the unknown software page by acting as both the browser and
 * the scanner. The page is opened and the scanner's upload is sent as a raw SOAP call. The page's
 * client callback is then replayed by hand with the page's view state, and the address it returns
 * is followed. Post is the raw HTTP helper both calls share. The expected upload file is deleted
 * in finally, so a failed run leaves no file behind for its uid.
 */
using System;
using System.Collections.Generic;
using System.IO;
using System.Net;
using System.Text;
using System.Text.RegularExpressions;
using WebHost;
using Xunit;

namespace ClassicWeb.Tests
{
    // The unknown software add-in: UnknownSoftware.aspx waits (client callback) for the scanner's
    // file UnknownSoftware_<UID>.dat, which the scanner hands over through Service.asmx UploadFile,
    // and then opens again with its confirmation.
    public class UnknownSoftwareTests
    {
        /// <summary>
        /// Sends body as UTF-8 with the given content type and extra headers (null for none) and
        /// returns the whole response text. GetResponse throws on an error status, which fails the
        /// test.
        /// </summary>
        static string Post(string path, string contentType, string body, IDictionary<string, string> headers)
        {
            HttpWebRequest req = (HttpWebRequest)WebRequest.Create("http://127.0.0.1:" + Site.Port + "/" + path);
            req.Method = "POST";
            req.ContentType = contentType;
            req.Timeout = 60000;
            if (headers != null) foreach (var h in headers) req.Headers.Add(h.Key, h.Value);
            byte[] data = Encoding.UTF8.GetBytes(body);
            using (Stream s = req.GetRequestStream()) s.Write(data, 0, data.Length);
            using (WebResponse resp = req.GetResponse())
            using (StreamReader r = new StreamReader(resp.GetResponseStream()))
                return r.ReadToEnd();
        }

        [Fact]
        public void PageWaitsForTheScannersFile_ThenConfirms()
        {
            // A fresh uid on each run means the awaited file name cannot already exist from an
            // earlier run.
            string uid = "U" + Guid.NewGuid().ToString("N").Substring(0, 10);
            string page = "UnknownSoftware.aspx?UID=" + uid + "&Language=English";
            string file = Path.Combine(SiteClient.RepoRoot(), "001_Helpdesk", "src", "App_Data", "Upload", "UnknownSoftware_" + uid + ".dat");
            SiteClient s = Site.Open();
            s.Get(page);
            Assert.Contains("Unknown software wait", s.Html);
            Assert.Contains("WebForm_DoCallback('__Page'", s.Html);
            try
            {
                string answer = Post("Service.asmx", "text/xml; charset=utf-8",
                    "<?xml version=\"1.0\" encoding=\"utf-8\"?><soap:Envelope xmlns:soap=\"http://schemas.xmlsoap.org/soap/envelope/\"><soap:Body>" +
                    "<UploadFile xmlns=\"http://tempuri.org/\"><f>" + Convert.ToBase64String(Encoding.UTF8.GetBytes("unknown.exe")) + "</f>" +
                    "<fileName>UnknownSoftware_" + uid + ".dat</fileName></UploadFile></soap:Body></soap:Envelope>",
                    new Dictionary<string, string> { { "SOAPAction", "\"http://tempuri.org/UploadFile\"" } });
                // The upload must be accepted before the callback can report the file as present.
                Assert.Contains("<UploadFileResult>OK</UploadFileResult>", answer);

                // the browser's callback: the page answers with its own address and Status=OK
                string viewState = Regex.Match(s.Html, "id=\"__VIEWSTATE\" value=\"([^\"]*)\"").Groups[1].Value;
                string result = Post(page, "application/x-www-form-urlencoded",
                    "__CALLBACKID=__Page&__CALLBACKPARAM=&__VIEWSTATE=" + WebUtility.UrlEncode(viewState), null);
                Match url = Regex.Match(result, "(http://\\S*UnknownSoftware\\.aspx\\?\\S*&Status=OK)");
                Assert.True(url.Success, result);

                // Only the part from UnknownSoftware.aspx onward is kept, so the client follows it
                // relative to its own site rather than the host named in the reply.
                s.Get(url.Groups[1].Value.Substring(url.Groups[1].Value.IndexOf("UnknownSoftware.aspx")));
                Assert.Contains("Unknown software OK", s.Html);
            }
            finally
            {
                File.Delete(file);
            }
        }
    }
}
