/*
 * Covers parts of assets: a part bound to a PC, unbound on the PC's parts page, bound again
 * through the picker, and a part imported with an empty main device and purchase date. Save posts
 * JSON in obj1 to an asset handler with a session's cookies, and the tests take its reply as the
 * new record's id. Links that the pages' scripts would call are read from the HTML and requested
 * directly, first by a plain registered user and then by the admin. The checks show the binding
 * changes only on the admin's request. The import builds an xlsx in memory and posts it as
 * multipart form data.
 */
using System;
using System.Collections.Generic;
using System.IO;
using System.IO.Compression;
using System.Net;
using System.Text;
using System.Text.RegularExpressions;
using WebHost;
using Xunit;

namespace CnWeb.Tests
{
    /// <summary>A part unbound from its PC on the PC's parts page, and a part imported without a main device or purchase date:
    /// both store '' in the part's number column pcid (and the import in its date column buydate), which SQL Server takes as 0 (1900-01-01).</summary>
    public class AssetPartTests
    {
        /// <summary>
        /// Eight hex characters of a fresh GUID after the prefix keep codes and tags unique across
        /// runs.
        /// </summary>
        static string Unique(string prefix) { return prefix + Guid.NewGuid().ToString("N").Substring(0, 8); }

        /// <summary>What the asset forms send: their fields as JSON in obj1.</summary>
        static string Save(SiteClient s, string handler, string json)
        {
            HttpWebRequest r = (HttpWebRequest)WebRequest.Create("http://127.0.0.1:" + Site.Port + "/helpdesk/PC/" + handler + "?t=add");
            r.Method = "POST";
            // Sharing the session's cookie container sends its sign-in along, so the handler runs
            // as that user.
            r.CookieContainer = s.Cookies;
            r.ContentType = "application/x-www-form-urlencoded";
            // The JSON is escaped as one form value, so &, = or + inside it cannot split or change
            // the field.
            byte[] body = Encoding.UTF8.GetBytes("obj1=" + Uri.EscapeDataString(json));
            using (Stream w = r.GetRequestStream()) w.Write(body, 0, body.Length);
            using (WebResponse resp = r.GetResponse())
            using (StreamReader rd = new StreamReader(resp.GetResponseStream(), Encoding.UTF8)) return rd.ReadToEnd();
        }

        [Fact]
        public void A_part_unbound_on_the_PC_s_parts_page_leaves_the_list_is_logged_and_is_bound_again_by_the_picker()
        {
            SiteClient admin = Site.LogIn("admin", "admin");
            string pcCode = Unique("U-"), tag = Unique("PJ-");
            // The handler's reply is the new PC's id, checked to be all digits before it is used
            // below.
            string pcid = Save(admin, "asset_new_handle.aspx", "{\"name\":\"" + Unique("PC-") + "\",\"code\":\"" + pcCode + "\",\"dept\":\"IT\",\"usestatus\":\"在用\"}");
            Assert.Matches("^\\d+$", pcid);
            // The part is tied to the PC by both its id and its code.
            string pj = Save(admin, "asset_pj_new_handle.aspx", "{\"assetname\":\"RAM " + tag + "\",\"assettag\":\"" + tag + "\",\"pcid\":\"" + pcid + "\",\"pcassettag\":\"" + pcCode + "\"}");
            Assert.Matches("^\\d+$", pj);

            admin.Get("/helpdesk/Asset_New_PjList.aspx?id=" + pcid);
            Assert.Contains(tag, admin.Html);
            // its script calls the unbind link, then shows the parts page again
            Match unbind = Regex.Match(admin.Html, "href=\"(Asset_New_PjList\\.aspx\\?t=unbind[^\"]*)\" onclick=\"return unbind\\(this.href\\)\"");
            Assert.True(unbind.Success);
            Assert.Contains("location.href = \"Asset_New_PjList.aspx?id=" + pcid + "\"", admin.Html);
            // the same link asked by a plain user leaves the part bound
            string user;
            SiteClient plain = Site.Register("pj", out user);
            // The href in the page encodes & as &amp;, so it is decoded before being requested.
            plain.Get("/helpdesk/" + WebUtility.HtmlDecode(unbind.Groups[1].Value));
            admin.Get("/helpdesk/Asset_New_PjList.aspx?id=" + pcid);
            Assert.Contains(tag, admin.Html);
            // The admin's request is the one that unbinds the part.
            admin.Get("/helpdesk/" + WebUtility.HtmlDecode(unbind.Groups[1].Value));
            Assert.Equal(200, admin.Status);
            // asked again from the page left open, it logs no second unbinding
            admin.Get("/helpdesk/" + WebUtility.HtmlDecode(unbind.Groups[1].Value));

            admin.Get("/helpdesk/Asset_New_PjList.aspx?id=" + pcid);
            Assert.DoesNotContain(tag, admin.Html);
            admin.Get("/helpdesk/Asset_New_Log.aspx?id=" + pcid);
            // Exactly one log entry, so the repeated request after the unbinding logged nothing.
            Assert.Equal(1, Regex.Matches(admin.Html, Regex.Escape("解除了对配件RAM " + tag)).Count);

            // bound again by the parts page's picker: its script calls the bind link, then shows the parts page
            admin.Get("/helpdesk/Asset_New_PjList.aspx?id=" + pcid);
            // The picker's link carries the PC's id, which the bind link found below is built for.
            admin.Get("/helpdesk/" + Regex.Match(admin.Html, "href=\"(Pop_SelectPj\\.aspx\\?pcid=\\d+)\"").Groups[1].Value);
            admin.Submit(new Dictionary<string, string> { { "txt_key", tag } }, "txt_search");
            Match bind = Regex.Match(admin.Html, "href=\"(Pop_SelectPj\\.aspx\\?t=add[^\"]*)\" onclick=\"return bind\\(this.href\\)\"");
            Assert.True(bind.Success);
            Assert.Contains("location.href = \"Asset_New_PjList.aspx?id=" + pcid + "\"", admin.Html);
            // the same link asked by a plain user leaves the part unbound
            plain.Get("/helpdesk/" + WebUtility.HtmlDecode(bind.Groups[1].Value));
            // Read from the table: coalesce turns a null pcid into 0, and a stored '' also reads
            // as 0, so 0 means the part is still unbound.
            Assert.Equal("0", HttpExtras.Sql("select coalesce(pcid, 0) from helpdesk_asset_pj where id=" + pj));
            admin.Get("/helpdesk/" + WebUtility.HtmlDecode(bind.Groups[1].Value));
            admin.Get("/helpdesk/Asset_New_PjList.aspx?id=" + pcid);
            Assert.Contains(tag, admin.Html);
        }

        [Fact]
        public void A_part_imported_without_a_main_device_is_listed()
        {
            SiteClient admin = Site.LogIn("admin", "admin");
            string tag = Unique("PJ-");
            admin.Get("/helpdesk/Asset_Pj_Import.aspx");
            // A GUID without dashes is used as the multipart boundary, text that is not expected
            // to occur inside the parts.
            string boundary = Guid.NewGuid().ToString("N");
            MemoryStream body = new MemoryStream();
            Action<string> write = text => { byte[] b = Encoding.UTF8.GetBytes(text); body.Write(b, 0, b.Length); };
            // The view state from the page just loaded lets the page accept the post as its own
            // postback. The Button1 field makes it run that button's import.
            write("--" + boundary + "\r\nContent-Disposition: form-data; name=\"__VIEWSTATE\"\r\n\r\n" + admin.Field("__VIEWSTATE") + "\r\n");
            write("--" + boundary + "\r\nContent-Disposition: form-data; name=\"Button1\"\r\n\r\nImport\r\n");
            write("--" + boundary + "\r\nContent-Disposition: form-data; name=\"FileUpload1\"; filename=\"parts.xlsx\"\r\nContent-Type: application/octet-stream\r\n\r\n");
            // A header row and one data row. The main device number and purchase date cells are
            // empty, and the fourth column holds the tag that the list below filters on.
            byte[] xlsx = Xlsx(new[] { "配件资产编号", "归属主设备编号", "配件名称", "归属", "购买日期" }, new[] { tag, "", "Disk " + tag, tag, "" });
            body.Write(xlsx, 0, xlsx.Length);
            // The closing boundary ends with -- after the file's bytes.
            write("\r\n--" + boundary + "--\r\n");
            HttpWebRequest r = (HttpWebRequest)WebRequest.Create("http://127.0.0.1:" + Site.Port + "/helpdesk/Asset_Pj_Import.aspx");
            r.Method = "POST";
            r.CookieContainer = admin.Cookies;
            r.ContentType = "multipart/form-data; boundary=" + boundary;
            using (Stream w = r.GetRequestStream()) body.WriteTo(w);
            using (WebResponse resp = r.GetResponse())
            using (StreamReader rd = new StreamReader(resp.GetResponseStream(), Encoding.UTF8)) Assert.Contains("导入成功", rd.ReadToEnd());

            // The list handler pages by start and length and filters by belongto, the value the
            // import stored from the fourth column.
            admin.Get("/helpdesk/ajax_pc/Data_Pj_List.aspx?draw=1&start=0&length=50&belongto=" + tag);
            Assert.Contains("Disk " + tag, admin.Html);
        }

        /// <summary>A one-sheet xlsx with inline strings.</summary>
        static byte[] Xlsx(params string[][] rows)
        {
            // Cells use inline strings, so the package needs no shared-strings part.
            StringBuilder sheet = new StringBuilder("<worksheet xmlns=\"http://schemas.openxmlformats.org/spreadsheetml/2006/main\"><sheetData>");
            for (int i = 0; i < rows.Length; i++)
            {
                // Row numbers and cell references are 1-based: the first row's cells are A1, B1
                // and so on.
                sheet.Append("<row r=\"" + (i + 1) + "\">");
                for (int c = 0; c < rows[i].Length; c++)
                    sheet.Append("<c r=\"" + (char)('A' + c) + (i + 1) + "\" t=\"inlineStr\"><is><t>" + WebUtility.HtmlEncode(rows[i][c]) + "</t></is></c>");
                sheet.Append("</row>");
            }
            sheet.Append("</sheetData></worksheet>");
            const string rel = "http://schemas.openxmlformats.org/officeDocument/2006/relationships";
            MemoryStream ms = new MemoryStream();
            // leaveOpen true keeps ms usable after the archive is disposed; disposing writes the
            // zip's directory before ToArray reads the bytes.
            using (ZipArchive zip = new ZipArchive(ms, ZipArchiveMode.Create, true))
            {
                // Each entry's writer is closed before the next entry is created, since an archive
                // in Create mode allows only one open entry at a time.
                Action<string, string> add = (n, t) => { using (StreamWriter w = new StreamWriter(zip.CreateEntry(n).Open())) w.Write(t); };
                // The package holds content types, the root relationship to the workbook, and the
                // workbook with its one sheet. rId1 links the sheet element to the relationship
                // whose target is sheet1.xml.
                add("[Content_Types].xml", "<Types xmlns=\"http://schemas.openxmlformats.org/package/2006/content-types\"><Default Extension=\"rels\" ContentType=\"application/vnd.openxmlformats-package.relationships+xml\"/><Default Extension=\"xml\" ContentType=\"application/xml\"/><Override PartName=\"/xl/workbook.xml\" ContentType=\"application/vnd.openxmlformats-officedocument.spreadsheetml.sheet.main+xml\"/><Override PartName=\"/xl/worksheets/sheet1.xml\" ContentType=\"application/vnd.openxmlformats-officedocument.spreadsheetml.worksheet+xml\"/></Types>");
                add("_rels/.rels", "<Relationships xmlns=\"http://schemas.openxmlformats.org/package/2006/relationships\"><Relationship Id=\"rId1\" Type=\"" + rel + "/officeDocument\" Target=\"xl/workbook.xml\"/></Relationships>");
                add("xl/workbook.xml", "<workbook xmlns=\"http://schemas.openxmlformats.org/spreadsheetml/2006/main\" xmlns:r=\"" + rel + "\"><sheets><sheet name=\"Sheet1\" sheetId=\"1\" r:id=\"rId1\"/></sheets></workbook>");
                add("xl/_rels/workbook.xml.rels", "<Relationships xmlns=\"http://schemas.openxmlformats.org/package/2006/relationships\"><Relationship Id=\"rId1\" Type=\"" + rel + "/worksheet\" Target=\"worksheets/sheet1.xml\"/></Relationships>");
                add("xl/worksheets/sheet1.xml", sheet.ToString());
            }
            return ms.ToArray();
        }
    }
}
