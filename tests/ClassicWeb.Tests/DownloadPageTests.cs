/*
 * Covers downloads end to end as the admin user. A file uploaded with a new download must appear
 * in the filtered list under its file name, come back byte for byte with that name in
 * Content-Disposition, and disappear once its row's delete control is used. A file given by a
 * base64 server path is accepted from the upload folder and refused from next to it. PageForm
 * supplies what SiteClient lacks: multipart posts, unticked boxes, and raw status codes and bytes.
 * It builds each post from SiteClient's last page and shares its cookies.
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
    // Downloads: a file uploaded on DownloadPage is listed, can be downloaded again, and deleted.
    public class DownloadPageTests
    {
        [Fact]
        public void UploadedDownload_IsListed_DownloadedAgain_AndDeleted()
        {
            SiteClient s = Site.LogIn("admin", "admin");
            string name = "Driver " + Guid.NewGuid().ToString("N").Substring(0, 6);
            byte[] content = Encoding.UTF8.GetBytes("driver bytes " + name);
            s.Get("DownloadList.aspx");
            s.Submit(null, "Button_Insert");
            Assert.EndsWith("/DownloadPage.aspx", s.Url.AbsolutePath);

            // SiteClient cannot send a file, so the form is posted as multipart. __EVENTTARGET
            // names the save button the way the page's own postback would. Redirects are not
            // followed, so 302 is what a successful save answers.
            PageForm.Result r = PageForm.Post(s, new Dictionary<string, string> { { "Name", name }, { "Description", "Printer driver" }, { "__EVENTTARGET", "ctl00$ContentPlaceHolder1$Button_Save" } },
                null, "FileUpload1", name + ".bin", content);
            Assert.Equal(302, r.Status);

            s.Get("DownloadList.aspx");
            s.Submit(new Dictionary<string, string> { { "ListFilter$TextBox1", name } }, "buttonFilter");
            // The link text must be the uploaded file name, so this checks that the attachment was
            // stored under that name.
            Match link = Regex.Match(s.Html, "href=\"(DownloadFile\\.aspx\\?ID=\\d+)\">" + Regex.Escape(name) + ".bin<");
            Assert.True(link.Success, "the download is not listed with its file");

            PageForm.Result file = PageForm.Get(s, link.Groups[1].Value);
            Assert.Equal(200, file.Status);
            Assert.Equal(content, file.Body);
            Assert.Contains(name + ".bin", file.Disposition);

            // Picks the ID_DELETE input only from the row that also holds a DownloadPage edit
            // button and a link starting with this download's name. Other rows' delete boxes are
            // therefore never hit, and an empty group means no such row.
            string row = Regex.Match(s.Html, "name=\"([^\"]*ID_DELETE)\"[^>]*/>\\s*</td><td><input[^>]*DownloadPage\\.aspx\\?ID=\\d+&quot;[^>]*/></td><td><a[^>]*>" + Regex.Escape(name)).Groups[1].Value;
            Assert.NotEqual("", row);
            s.Submit(null, row);
            Assert.DoesNotContain(name + ".bin", s.Html);

            // a file handed over by its server path (Path, base64) is taken from the upload folder, and from nowhere else
            string data = Path.Combine(SiteClient.RepoRoot(), "001_Helpdesk", "src", "App_Data");
            string tag = Guid.NewGuid().ToString("N").Substring(0, 8);
            string inside = Path.Combine(data, "Upload", "article-" + tag + ".txt"), outside = Path.Combine(data, "article-" + tag + ".txt");
            try
            {
                File.WriteAllText(inside, "article");
                File.WriteAllText(outside, "article");
                // The Path parameter is the full path as UTF-8 and then base64. It is URL-escaped
                // because base64 may contain "+", "/" and "=".
                s.Get("DownloadPage.aspx?Path=" + Uri.EscapeDataString(Convert.ToBase64String(Encoding.UTF8.GetBytes(inside))));
                Assert.Equal(302, PageForm.Post(s, new Dictionary<string, string> { { "Name", name + " in" }, { "__EVENTTARGET", "ctl00$ContentPlaceHolder1$Button_Save" } },
                    null, null, null, null).Status);
                Assert.Equal("7", Site.Row("select ATTACHMENT_FILESIZE from TAttachment where ATTACHMENT_FILENAME = 'article-" + tag + ".txt'"));

                s.Get("DownloadPage.aspx?Path=" + Uri.EscapeDataString(Convert.ToBase64String(Encoding.UTF8.GetBytes(outside))));
                PageForm.Result refused = PageForm.Post(s, new Dictionary<string, string> { { "Name", name + " out" }, { "__EVENTTARGET", "ctl00$ContentPlaceHolder1$Button_Save" } },
                    null, null, null, null);
                // A refused save answers 200 with the page and an error text instead of
                // redirecting, and the count below checks that no download row was written.
                Assert.Equal(200, refused.Status);
                Assert.Contains("Error", Encoding.UTF8.GetString(refused.Body));
                Assert.Equal("0", Site.Row("select count(*) from TDownload where DOWNLOAD_NAME = '" + name + " out'"));
            }
            finally
            {
                File.Delete(inside);
                File.Delete(outside);
            }
        }

        [Fact]
        public void DownloadFile_OfAMissingAttachment_AnswersNotFound()
        {
            SiteClient s = Site.LogIn("admin", "admin");

            // ID 999999 is taken to be unused, so the page must answer 404.
            Assert.Equal(404, PageForm.Get(s, "DownloadFile.aspx?ID=999999").Status);
        }
    }

    /// <summary>What SiteClient leaves out: a form posted with a file (multipart) or with boxes unticked,
    /// and a response read as bytes. The page shown stays SiteClient's last page.</summary>
    static class PageForm
    {
        /// <summary>
        /// Status is the numeric HTTP code. Location is null when the header is absent. Disposition
        /// falls back to "" so Contains checks never see null. Body holds the raw response bytes.
        /// </summary>
        public class Result
        {
            public int Status;
            public string Location;
            public string Disposition;
            public byte[] Body;
        }

        /// <summary>
        /// Rebuilds the first form of the current page the way a browser would post it. Buttons and
        /// file inputs are skipped, and checkboxes and radios are sent only when checked. Then the
        /// untick names are removed, and then values overrides fields. A key matches a field
        /// exactly or as the part after a "$", so "Name" replaces "ctl00$ContentPlaceHolder1$Name".
        /// Keys that match nothing are added as given.
        /// </summary>
        public static Result Post(SiteClient s, IDictionary<string, string> values, IEnumerable<string> untick, string fileField, string fileName, byte[] file)
        {
            string form = Regex.Match(s.Html, "<form\\b[^>]*>(.*?)</form>", RegexOptions.Singleline | RegexOptions.IgnoreCase).Groups[1].Value;
            List<KeyValuePair<string, string>> fields = new List<KeyValuePair<string, string>>();
            foreach (Match m in Regex.Matches(form, "<input\\b[^>]*>", RegexOptions.IgnoreCase))
            {
                string n = Attr(m.Value, "name"), type = (Attr(m.Value, "type") ?? "text").ToLowerInvariant();
                if (n == null || type == "submit" || type == "image" || type == "file" || type == "button") continue;
                // A ticked checkbox without a value attribute posts "on", as browsers do.
                if ((type == "checkbox" || type == "radio") && !Regex.IsMatch(m.Value, "\\bchecked\\b")) continue;
                fields.Add(new KeyValuePair<string, string>(n, Attr(m.Value, "value") ?? (type == "checkbox" ? "on" : "")));
            }
            foreach (Match m in Regex.Matches(form, "<select\\b([^>]*)>(.*?)</select>", RegexOptions.Singleline | RegexOptions.IgnoreCase))
            {
                // A select posts its selected option, or else its first option. With no options at
                // all it posts nothing.
                Match o = Regex.Match(m.Groups[2].Value, "<option\\b[^>]*selected[^>]*>");
                if (!o.Success) o = Regex.Match(m.Groups[2].Value, "<option\\b[^>]*>");
                if (o.Success) fields.Add(new KeyValuePair<string, string>(Attr(m.Groups[1].Value, "name"), Attr(o.Value, "value")));
            }
            foreach (Match m in Regex.Matches(form, "<textarea\\b([^>]*)>(.*?)</textarea>", RegexOptions.Singleline | RegexOptions.IgnoreCase))
                fields.Add(new KeyValuePair<string, string>(Attr(m.Groups[1].Value, "name"), WebUtility.HtmlDecode(m.Groups[2].Value.TrimStart('\r', '\n'))));
            foreach (string u in untick ?? new string[0]) fields.RemoveAll(f => f.Key.EndsWith("$" + u, StringComparison.Ordinal));
            foreach (KeyValuePair<string, string> v in values)
            {
                // Find returns a default pair with a null Key when nothing matches, which makes
                // the ?? fall back to the key exactly as given.
                string key = fields.Find(f => f.Key == v.Key || f.Key.EndsWith("$" + v.Key, StringComparison.Ordinal)).Key ?? v.Key;
                // Every field with that name is dropped first, so the override is posted once and
                // never alongside the old value.
                fields.RemoveAll(f => f.Key == key);
                fields.Add(new KeyValuePair<string, string>(key, v.Value));
            }

            // A GUID-based boundary keeps the separator from occurring in the field values or the
            // file bytes.
            string boundary = "----form" + Guid.NewGuid().ToString("N");
            MemoryStream body = new MemoryStream();
            Action<string> write = t => { byte[] b = Encoding.UTF8.GetBytes(t); body.Write(b, 0, b.Length); };
            foreach (KeyValuePair<string, string> f in fields)
                write("--" + boundary + "\r\nContent-Disposition: form-data; name=\"" + f.Key + "\"\r\n\r\n" + f.Value + "\r\n");
            if (fileField != null)
            {
                // The file input's full name is found by its suffix in the form; if no such input
                // exists the part is posted with an empty name.
                string full = Regex.Match(form, "name=\"([^\"]*" + Regex.Escape(fileField) + ")\"").Groups[1].Value;
                write("--" + boundary + "\r\nContent-Disposition: form-data; name=\"" + full + "\"; filename=\"" + fileName + "\"\r\nContent-Type: application/octet-stream\r\n\r\n");
                body.Write(file, 0, file.Length);
                write("\r\n");
            }
            write("--" + boundary + "--\r\n");
            // The form is posted back to the address of the page it was read from.
            return Send(s, "POST", s.Url, "multipart/form-data; boundary=" + boundary, body.ToArray());
        }

        public static Result Get(SiteClient s, string path)
        {
            // A relative path resolves against the current page's address;
            // "DownloadFile.aspx?ID=5" on /DownloadList.aspx becomes /DownloadFile.aspx?ID=5.
            return Send(s, "GET", new Uri(s.Url, path), null, null);
        }

        static Result Send(SiteClient s, string method, Uri uri, string contentType, byte[] body)
        {
            HttpWebRequest req = (HttpWebRequest)WebRequest.Create(uri);
            req.Method = method;
            // Sharing SiteClient's cookies sends the request with the logged-in session.
            req.CookieContainer = s.Cookies;
            // With redirects unfollowed, a save's 302 and its Location stay visible to the test.
            req.AllowAutoRedirect = false;
            req.Timeout = 300000;
            if (body != null)
            {
                req.ContentType = contentType;
                req.ContentLength = body.Length;
                using (Stream w = req.GetRequestStream()) w.Write(body, 0, body.Length);
            }
            HttpWebResponse resp;
            // Error statuses such as 404 or 500 throw a WebException that carries the response,
            // and that response is read like any other. A failure with no response still throws.
            try { resp = (HttpWebResponse)req.GetResponse(); }
            catch (WebException e) when (e.Response != null) { resp = (HttpWebResponse)e.Response; }
            using (resp)
            using (MemoryStream m = new MemoryStream())
            {
                resp.GetResponseStream().CopyTo(m);
                return new Result { Status = (int)resp.StatusCode, Location = resp.Headers["Location"], Disposition = resp.Headers["Content-Disposition"] ?? "", Body = m.ToArray() };
            }
        }

        static string Attr(string tag, string name)
        {
            // Only double-quoted attributes are found, and a missing attribute gives null, which
            // callers use to tell "absent" from "empty".
            Match m = Regex.Match(tag, "\\b" + name + "\\s*=\\s*\"([^\"]*)\"", RegexOptions.IgnoreCase);
            return m.Success ? WebUtility.HtmlDecode(m.Groups[1].Value) : null;
        }
    }
}
