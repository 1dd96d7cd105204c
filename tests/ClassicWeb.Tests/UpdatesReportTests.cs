/*
 * Checks that one call to GetProductsLibrary adds exactly one row to the updates report, and that
 * ticking that row and pressing delete removes it again. Counts are compared with the count taken
 * before the call, so rows left by other runs do not matter. Rows counts the selection boxes, one
 * per listed row.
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
    // The add-in updates report (Report.aspx, menu Add-ins / Updates): each product library the
    // add-in fetches from Service.asmx GetProductsLibrary is listed, and ticked rows are deleted.
    public class UpdatesReportTests
    {
        static int Rows(SiteClient s)
        {
            return Regex.Matches(s.Html, "name=\"([^\"]*\\$chkSelect)\"").Count;
        }

        [Fact]
        public void ProductLibraryFetch_IsListed_AndDeletedWhenTicked()
        {
            SiteClient s = Site.LogIn("admin", "admin");
            Assert.Contains("href=\"Report.aspx\"", s.Html);
            s.Get("Report.aspx");
            int before = Rows(s);

            HttpWebRequest req = (HttpWebRequest)WebRequest.Create(new Uri(s.Url, "Service.asmx/GetProductsLibrary"));
            req.Method = "POST";
            req.ContentType = "application/x-www-form-urlencoded";
            // A random key makes each call distinct, and the body is form-encoded to match the
            // content type.
            byte[] body = Encoding.ASCII.GetBytes("key=K" + Guid.NewGuid().ToString("N").Substring(0, 8));
            using (Stream o = req.GetRequestStream()) o.Write(body, 0, body.Length);
            using (StreamReader r = new StreamReader(req.GetResponse().GetResponseStream()))
                Assert.Contains(">OK<", r.ReadToEnd());

            s.Get("Report.aspx");
            Assert.Equal(before + 1, Rows(s));
            // Tabs and line breaks are stripped because the cell markup may be split across lines;
            // the new row shows the caller's address.
            Assert.Contains("<td>127.0.0.1</td>", s.Html.Replace("\r", "").Replace("\n", "").Replace("\t", ""));

            MatchCollection boxes = Regex.Matches(s.Html, "name=\"([^\"]*\\$chkSelect)\"");
            // The new row is taken to be the one with the last selection box in the page.
            s.Submit(new Dictionary<string, string> { { boxes[boxes.Count - 1].Groups[1].Value, "on" } }, "Button_Delete");
            Assert.EndsWith("/Report.aspx", s.Url.AbsolutePath);
            Assert.Equal(before, Rows(s));
        }
    }
}
