/*
 * Calls the site's SOAP web service directly, then checks its effects through the administrator's
 * pages. Soap wraps a method name and a raw XML body in a SOAP 1.1 envelope in the tempuri.org
 * namespace. It posts the envelope to Service.asmx on the test port and returns the response text
 * unparsed. The upload test sends a base64 file for a random computer name, then looks for the
 * ticket listed as "PC [name]" with the file on its page. The report test compares the New count
 * before and after an upload.
 */
using System;
using System.IO;
using System.Net;
using System.Text;
using System.Text.RegularExpressions;
using WebHost;
using Xunit;

namespace ClassicWeb.Tests
{
    // The site's web service (Service.asmx) called over SOAP as the scan client does.
    public class ServiceTests
    {
        static string Soap(string method, string body)
        {
            // The body is inserted verbatim, so callers pass ready-made child elements for the
            // method's parameters.
            string envelope = "<?xml version=\"1.0\" encoding=\"utf-8\"?><soap:Envelope xmlns:soap=\"http://schemas.xmlsoap.org/soap/envelope/\">" +
                "<soap:Body><" + method + " xmlns=\"http://tempuri.org/\">" + body + "</" + method + "></soap:Body></soap:Envelope>";
            // Only Site.Port is used below; the client that Open returns is dropped.
            Site.Open();
            HttpWebRequest req = (HttpWebRequest)WebRequest.Create("http://127.0.0.1:" + Site.Port + "/Service.asmx");
            req.Method = "POST";
            req.ContentType = "text/xml; charset=utf-8";
            // The quoted SOAPAction must name the same namespace and method as the body element
            // for SOAP 1.1 dispatch.
            req.Headers.Add("SOAPAction", "\"http://tempuri.org/" + method + "\"");
            byte[] data = Encoding.UTF8.GetBytes(envelope);
            using (Stream s = req.GetRequestStream()) s.Write(data, 0, data.Length);
            using (WebResponse resp = req.GetResponse())
            using (StreamReader r = new StreamReader(resp.GetResponseStream()))
                return r.ReadToEnd();
        }

        [Fact]
        public void UploadAttachment_MakesATicketForTheUser_WithTheFileAttached()
        {
            // Next yields 100000 to 999998, so the name is always PC plus six digits, e.g.
            // PC482913, and differs between runs.
            string pc = "PC" + new Random().Next(100000, 999999);
            string file = "scan-" + pc + ".txt";
            string answer = Soap("UploadAttachment",
                "<f>" + Convert.ToBase64String(Encoding.UTF8.GetBytes("scan of " + pc)) + "</f><fileName>" + file + "</fileName>" +
                "<description>scan</description><contentID></contentID><computername>" + pc + "</computername><username>user</username>");
            Assert.Contains("<UploadAttachmentResult>OK</UploadAttachmentResult>", answer);

            SiteClient admin = Site.LogIn("admin", "admin");
            admin.Get("TicketList.aspx");
            Match link = Regex.Match(admin.Html, "href=\"(TicketPage\\.aspx\\?ID=\\d+)\">PC \\[" + pc + "\\]</a>");
            Assert.True(link.Success, "the new ticket is listed");
            admin.Get(link.Groups[1].Value);
            Assert.Contains(file, admin.Html);
        }

        static int NewTickets(SiteClient s)
        {
            s.Get("ReportTickets.aspx");
            Match m = Regex.Match(s.Html, "<td>New</td><td>(\\d+)</td>");
            return m.Success ? int.Parse(m.Groups[1].Value) : 0;
        }

        [Fact]
        public void TicketReport_CountsATicketMadeThroughTheService()
        {
            SiteClient admin = Site.LogIn("admin", "admin");
            Assert.Contains("ReportTickets.aspx", admin.Html);
            int before = NewTickets(admin);
            string pc = "PC" + new Random().Next(100000, 999999);
            Soap("UploadAttachment", "<f>" + Convert.ToBase64String(Encoding.UTF8.GetBytes(pc)) + "</f><fileName>" + pc + ".txt</fileName>" +
                "<description></description><contentID></contentID><computername>" + pc + "</computername><username>user</username>");

            // Only a lower bound is checked, so other tickets counted as New in the meantime do
            // not fail the test.
            Assert.True(NewTickets(admin) >= before + 1, "the new ticket is counted under its status");
        }
    }
}
