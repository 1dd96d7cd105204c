/*
 * Tests exporting and deleting weekly reports, whose rows are inserted straight into the database.
 * NewReport inserts a report with two worklog details and one plan detail through HttpExtras.Sql
 * and returns its id. Export presses the export button and downloads the xlsx the site lands on.
 * It reads the first sheet's rows with ZipEntry, replacing shared-string indexes with their text.
 * One test checks the rows and that a re-export shows changed contents. The other deletes through
 * ajax_delete with a messy id list and counts what remains.
 */
using System;
using System.Collections.Generic;
using System.IO;
using System.IO.Compression;
using System.Text;
using System.Linq;
using System.Text.RegularExpressions;
using System.Xml.Linq;
using WebHost;
using Xunit;

namespace CnWeb.Tests
{
    /// <summary>
    /// Weekly reports (Worklog/Export to xlsx with NPOI, Worklog/Worklog/ajax_delete). The site has no page
    /// that writes reports, so the tests enter them in the database.
    /// </summary>
    public class WorklogTests
    {
        static string NewReport(string subject, string contents)
        {
            // \gset stores the returned id in the psql variable :id, which the detail inserts use;
            // the final select prints it as the result.
            return HttpExtras.Sql(@"insert into helpdesk_report (uid, username, types, subject, contents, reportstart, reportend, planstart, planend)
values (1, 'Administrator', '周报', :'subject', :'contents', '2026-03-02', '2026-03-06', '2026-03-09', '2026-03-13') returning id \gset
insert into helpdesk_reportdetail (rid, types, contents, per) values (:id, 'worklog', 'Printers replaced', '80'), (:id, 'worklog', 'Backup checked', '100'), (:id, 'plan', 'Move the server room', '');
select :id;", new Dictionary<string, string> { { "subject", subject }, { "contents", contents } });
        }

        /// <summary>Exports the report through the page's button; returns the sheet's rows (first and second cell).</summary>
        static List<string[]> Export(SiteClient s, string id)
        {
            s.Get("/Worklog/Export.aspx?id=" + id);
            s.Submit(null, "Button1");
            // After the button, the client has been sent to the generated file under /temp/.
            Assert.EndsWith("/temp/weeklyreport_" + id + ".xlsx", s.Url.AbsolutePath);
            byte[] xlsx = HttpExtras.Download(s, s.Url.AbsolutePath);
            XNamespace ns = "http://schemas.openxmlformats.org/spreadsheetml/2006/main";
            // A shared string can be split into several t runs, so they are concatenated.
            List<string> strings = XDocument.Parse(ZipEntry(xlsx, "xl/sharedStrings.xml")).Descendants(ns + "si")
                .Select(si => string.Concat(si.Descendants(ns + "t").Select(t => t.Value))).ToList();
            XDocument sheet = XDocument.Parse(ZipEntry(xlsx, "xl/worksheets/sheet1.xml"));
            // Cells with t="s" hold an index into the shared strings, and other cells hold their
            // value. A row's array has one entry per c element written.
            return sheet.Descendants(ns + "row").Select(r => r.Elements(ns + "c").Select(c =>
                (string)c.Attribute("t") == "s" ? strings[int.Parse(c.Element(ns + "v").Value)] : (string)c.Element(ns + "v")).ToArray()).ToList();
        }

        /// <summary>A file of a zip archive (found through its central directory) as text.</summary>
        static string ZipEntry(byte[] zip, string name)
        {
            // The end-of-central-directory record is 22 bytes without a comment; the loop steps
            // back over any archive comment until its signature is found.
            int end = zip.Length - 22;
            while (BitConverter.ToInt32(zip, end) != 0x06054b50) end--;
            // The total entry count is at offset 10 and the central directory's offset is at 16.
            int entries = BitConverter.ToUInt16(zip, end + 10), at = BitConverter.ToInt32(zip, end + 16);
            for (int i = 0; i < entries; i++)
            {
                Assert.Equal(0x02014b50, BitConverter.ToInt32(zip, at));
                int method = BitConverter.ToUInt16(zip, at + 10), size = BitConverter.ToInt32(zip, at + 20);
                int nameLength = BitConverter.ToUInt16(zip, at + 28), local = BitConverter.ToInt32(zip, at + 42);
                if (Encoding.UTF8.GetString(zip, at + 46, nameLength) == name)
                {
                    // Local headers have 30 fixed bytes plus their own name and extra lengths,
                    // which can differ from the central header's.
                    int data = local + 30 + BitConverter.ToUInt16(zip, local + 26) + BitConverter.ToUInt16(zip, local + 28);
                    Stream s = new MemoryStream(zip, data, size);
                    // Method 8 is raw deflate, which DeflateStream reads; stored entries are read
                    // as they are.
                    if (method == 8) s = new DeflateStream(s, CompressionMode.Decompress);
                    using (StreamReader r = new StreamReader(s, Encoding.UTF8)) return r.ReadToEnd();
                }
                // Each central header is 46 fixed bytes plus its name, extra field and comment.
                at += 46 + nameLength + BitConverter.ToUInt16(zip, at + 30) + BitConverter.ToUInt16(zip, at + 32);
            }
            throw new FileNotFoundException(name + " not in the archive");
        }

        [Fact]
        public void A_weekly_report_exports_to_an_xlsx_with_its_rows_and_a_second_export_replaces_the_first()
        {
            string subject = "Week 10 " + Guid.NewGuid().ToString("N").Substring(0, 6);
            string id = NewReport(subject, "<p>All <b>tickets</b> closed, and a long summary that the second export no longer has.</p>");
            SiteClient s = Site.LogIn("admin", "admin");

            List<string[]> rows = Export(s, id);
            Assert.Equal(9, rows.Count);
            Assert.Equal(new[] { "报告编写人", "Administrator" }, rows[0]);
            Assert.Equal(new[] { "报告主题", subject }, rows[3]);
            Assert.Equal(new[] { "报告时间范围", "2026-03-02~2026-03-06" }, rows[4]);
            // The plan row on 207 has no percentage because its per is empty.
            Assert.Equal("Printers replaced(80%)  \nBackup checked(100%)  \n", rows[5][1]);   // line ends as the XML reader gives them
            // The export is expected to drop the HTML tags of contents.
            Assert.Equal("All tickets closed, and a long summary that the second export no longer has.", rows[6][1]);
            Assert.Equal(new[] { "计划时间", "2026-03-09~2026-03-13" }, rows[7]);
            Assert.Equal("Move the server room \n", rows[8][1]);

            // The re-export writes the same file name, so the test checks that the shorter text
            // replaced the long one.
            HttpExtras.Sql("update helpdesk_report set contents = 'Short.' where id = :'id';", new Dictionary<string, string> { { "id", id } });
            rows = Export(s, id);
            Assert.Equal("Short.", rows[6][1]);
        }

        [Fact]
        public void Two_reports_are_deleted_with_their_details_and_other_ids_are_left()
        {
            string a = NewReport("delete a", ""), b = NewReport("delete b", ""), c = NewReport("keep c", "");
            SiteClient s = Site.LogIn("admin", "admin");
            // The list has empty entries and a non-numeric x;1, yet reports a and b must be
            // deleted.
            s.Get("/Worklog/Worklog/ajax_delete.aspx?ids=," + a + ",x;1," + b + ",");
            Assert.Equal(200, s.Status);

            Dictionary<string, string> ids = new Dictionary<string, string> { { "a", a }, { "b", b }, { "c", c } };
            // The four counts are joined with | for a single comparison: a gone, details of a and
            // b gone, c kept with its 3 details.
            Assert.Equal("0|0|1|3", HttpExtras.Sql(@"select (select count(*) from helpdesk_report where id = :'a') || '|' || (select count(*) from helpdesk_reportdetail where rid in (:'a', :'b'))
 || '|' || (select count(*) from helpdesk_report where id = :'c') || '|' || (select count(*) from helpdesk_reportdetail where rid = :'c');", ids));
            Assert.Equal("0", HttpExtras.Sql("select count(*) from helpdesk_report where id = :'b';", ids));
        }
    }
}
