/*
 * Posts multipart uploads to the editor's save_file page and to the simple upload dialog as a
 * logged-in administrator. For each upload it finds the stored file's address, downloads it and
 * compares the bytes, then checks that a disallowed name is refused. HttpExtras builds each
 * multipart body by hand and sends it with HttpWebRequest on the SiteClient's cookie container, so
 * the login session carries over. FormFields copies the hidden fields that a postback needs from
 * the last fetched page. Sql runs psql as a child process for rows that no page writes.
 */
using System;
using System.Collections.Generic;
using System.Diagnostics;
using System.IO;
using System.Net;
using System.Text;
using System.Text.RegularExpressions;
using WebHost;
using Xunit;

namespace CnWeb.Tests
{
    /// <summary>
    /// Files uploaded for the knowledge base editor (Kbase/admin/Ajax/save_file) and through the simple
    /// upload dialog (BRARITOR/HelpDesk/SimlpeUploadFile, extensions checked against app_data/allow_ext.xml).
    /// </summary>
    public class UploadTests
    {
        [Fact]
        public void The_editor_upload_stores_the_file_under_uploads_of_the_month_and_refuses_a_server_page()
        {
            SiteClient s = Site.LogIn("admin", "admin");
            // The random Guid makes the body unique, so the downloaded bytes can only match this
            // upload.
            byte[] body = Encoding.UTF8.GetBytes("notes " + Guid.NewGuid());
            string url = HttpExtras.PostMultipart(s, "/Kbase/admin/Ajax/save_file.aspx", new Dictionary<string, string>(), "myfile", "notes.txt", body).Trim();

            // The address must be /uploads/, the year-month from the local clock, 36 hex digits
            // and dashes (a Guid's default form) and .txt.
            Assert.Matches("^/uploads/" + DateTime.Now.ToString("yyyy-MM") + "/[0-9a-f-]{36}\\.txt$", url);
            Assert.Equal(body, HttpExtras.Download(s, url));

            // The same body named .aspx must get an empty answer once whitespace is trimmed.
            Assert.Equal("", HttpExtras.PostMultipart(s, "/Kbase/admin/Ajax/save_file.aspx", new Dictionary<string, string>(), "myfile", "page.aspx", body).Trim());
        }

        [Fact]
        public void The_upload_dialog_saves_an_allowed_file_and_refuses_a_forbidden_extension()
        {
            SiteClient s = Site.LogIn("admin", "admin");
            byte[] body = Encoding.UTF8.GetBytes("report " + Guid.NewGuid());
            // The GET leaves the dialog's form in s.Html so that FormFields can copy its hidden
            // fields into the post.
            s.Get("/BRARITOR/HelpDesk/SimlpeUploadFile.aspx");
            string html = HttpExtras.PostMultipart(s, "/BRARITOR/HelpDesk/SimlpeUploadFile.aspx", HttpExtras.FormFields(s.Html, "Button1"), "f", "report.pdf", body);
            Match link = Regex.Match(html, "tinyMCE\\.execCommand\\('mceReplaceContent',false,' \\\\u003ca href=\\\\\"(/uploads/" + DateTime.Now.ToString("yyyy-MM") + "/\\d+\\.pdf)\\\\\"\\\\u003ereport\\.pdf\\\\u003c/a\\\\u003e");
            Assert.True(link.Success, "the editor gets a link to the stored file: " + html);
            Assert.Equal(body, HttpExtras.Download(s, link.Groups[1].Value));

            s.Get("/BRARITOR/HelpDesk/SimlpeUploadFile.aspx");
            // The content is irrelevant here; the refusal depends only on the .exe name.
            html = HttpExtras.PostMultipart(s, "/BRARITOR/HelpDesk/SimlpeUploadFile.aspx", HttpExtras.FormFields(s.Html, "Button1"), "f", "tool.exe", new byte[] { 77, 90 });
            Assert.Contains("禁止上传.exe类型的文件", html);
            Assert.DoesNotContain("tinyMCE", html);
        }
    }

    /// <summary>What the tests need beyond SiteClient: file uploads, binary downloads, and rows the site has no entry page for.</summary>
    static class HttpExtras
    {
        /// <summary>The hidden fields of the page's form and the pressed button.</summary>
        public static Dictionary<string, string> FormFields(string html, string button)
        {
            Dictionary<string, string> f = new Dictionary<string, string>();
            // The match needs the attributes in exactly the order type, name, id, value. Values
            // are HTML-decoded because the page encodes them.
            foreach (Match m in Regex.Matches(html, "<input type=\"hidden\" name=\"([^\"]+)\" id=\"[^\"]*\" value=\"([^\"]*)\""))
                f[m.Groups[1].Value] = WebUtility.HtmlDecode(m.Groups[2].Value);
            // The name is matched by its ending, so a naming-container prefix such as ctl00$ in
            // front of Button1 still matches.
            Match b = Regex.Match(html, "<input type=\"submit\" name=\"([^\"]*" + button + ")\" value=\"([^\"]*)\"");
            if (b.Success) f[b.Groups[1].Value] = WebUtility.HtmlDecode(b.Groups[2].Value);
            return f;
        }

        public static string PostMultipart(SiteClient s, string path, Dictionary<string, string> fields, string fileField, string fileName, byte[] content)
        {
            // A random boundary cannot occur inside the uploaded content.
            string boundary = "----p13" + Guid.NewGuid().ToString("N");
            MemoryStream ms = new MemoryStream();
            // w appends text as UTF-8 to the same stream that takes the file's raw bytes at the
            // next step.
            Action<string> w = t => { byte[] b = Encoding.UTF8.GetBytes(t); ms.Write(b, 0, b.Length); };
            foreach (KeyValuePair<string, string> f in fields)
                w("--" + boundary + "\r\nContent-Disposition: form-data; name=\"" + f.Key + "\"\r\n\r\n" + f.Value + "\r\n");
            w("--" + boundary + "\r\nContent-Disposition: form-data; name=\"" + fileField + "\"; filename=\"" + fileName + "\"\r\nContent-Type: application/octet-stream\r\n\r\n");
            ms.Write(content, 0, content.Length);
            // The leading CRLF ends the file part, and the trailing -- closes the body.
            w("\r\n--" + boundary + "--\r\n");
            byte[] body = ms.ToArray();

            HttpWebRequest req = (HttpWebRequest)WebRequest.Create(new Uri(new Uri("http://127.0.0.1:" + Site.Port + "/"), path));
            req.Method = "POST";
            // Sharing the cookie container sends the session cookie, and stores any cookie the
            // response sets back into s.
            req.CookieContainer = s.Cookies;
            req.ContentType = "multipart/form-data; boundary=" + boundary;
            req.ContentLength = body.Length;
            using (Stream rs = req.GetRequestStream()) rs.Write(body, 0, body.Length);
            // GetResponse throws WebException on an error status, so a failed post fails the test.
            using (HttpWebResponse resp = (HttpWebResponse)req.GetResponse())
            using (StreamReader r = new StreamReader(resp.GetResponseStream(), Encoding.UTF8))
                return r.ReadToEnd();
        }

        public static byte[] Download(SiteClient s, string url)
        {
            HttpWebRequest req = (HttpWebRequest)WebRequest.Create(new Uri(new Uri("http://127.0.0.1:" + Site.Port + "/"), url));
            req.CookieContainer = s.Cookies;
            using (HttpWebResponse resp = (HttpWebResponse)req.GetResponse())
            using (MemoryStream ms = new MemoryStream())
            {
                // The bytes are copied undecoded so they can be compared exactly with what was
                // uploaded.
                resp.GetResponseStream().CopyTo(ms);
                return ms.ToArray();
            }
        }

        /// <summary>Runs SQL on the site's database with psql; :'name' in the SQL takes the value of vars[name].
        /// For rows that no page of the site enters (weekly reports, tickets of past months).</summary>
        public static string Sql(string sql, Dictionary<string, string> vars = null)
        {
            // -X skips psqlrc, -q -t -A print bare unaligned values, and ON_ERROR_STOP makes psql
            // exit non-zero on the first error, which leads to the throw below.
            StringBuilder args = new StringBuilder("-h 127.0.0.1 -U helpdesk -d helpdesk_cn -X -q -t -A -v ON_ERROR_STOP=1");
            if (vars != null)
                foreach (KeyValuePair<string, string> v in vars) args.Append(" -v \"" + v.Key + "=" + v.Value.Replace("\"", "\\\"") + "\"");
            ProcessStartInfo psi = new ProcessStartInfo("psql", args.ToString())
            {
                UseShellExecute = false, RedirectStandardInput = true, RedirectStandardOutput = true, RedirectStandardError = true
            };
            psi.EnvironmentVariables["PGPASSWORD"] = "helpdesk";
            psi.EnvironmentVariables["PGPORT"] = Environment.GetEnvironmentVariable("PGPORT") ?? "5432";
            using (Process p = Process.Start(psi))
            {
                // Closing stdin tells psql the script has ended so that it exits.
                p.StandardInput.Write(sql);
                p.StandardInput.Close();
                string output = p.StandardOutput.ReadToEnd();
                string error = p.StandardError.ReadToEnd();
                p.WaitForExit();
                if (p.ExitCode != 0) throw new InvalidOperationException("psql: " + error);
                // With -t -A, a single selected value comes back as bare text, for example 42.
                return output.Trim();
            }
        }
    }
}
