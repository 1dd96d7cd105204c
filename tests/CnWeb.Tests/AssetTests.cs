using System;
using System.Collections.Generic;
using System.IO;
using System.IO.Compression;
using System.Linq;
using System.Net;
using System.Text;
using System.Text.RegularExpressions;
using WebHost;
using Xunit;

namespace CnWeb.Tests
{
    /// <summary>
    /// Assets through the asset module's save handler, list and log; inventory checks; parts import and export; labels.
    /// </summary>
    public class AssetTests
    {
        /// <summary>
        /// Eight hex characters of a fresh GUID keep names and codes apart between tests and runs
        /// that share one database, so duplicate-name refusals and record counts see only this
        /// test's rows; Unique("PC-") gives "PC-" followed by eight hex digits.
        /// </summary>
        static string Unique(string prefix) { return prefix + Guid.NewGuid().ToString("N").Substring(0, 8); }

        /// <summary>What the asset form sends: its fields as JSON in obj1.</summary>
        static string SaveAsset(SiteClient admin, string name, string code, string dept = "IT")
        {
            // The values are spliced into the JSON unescaped, so callers pass names, codes and
            // departments without quotes or backslashes, as Unique's hex values are.
            string json = "{\"name\":\"" + name + "\",\"code\":\"" + code + "\",\"fincode\":\"\",\"dept\":\"" + dept + "\",\"usestatus\":\"在用\",\"usetype\":\"台式机\",\"enduser\":\"admin\",\"displayname\":\"Administrator\",\"purchasedate\":\"2024-01-02\",\"amount\":\"4999\"}";
            // On success the handler answers with the new asset's id as bare digits, which callers
            // then use in page URLs; otherwise it answers with a refusal text.
            return Post(admin, "/helpdesk/PC/asset_new_handle.aspx?t=add", "obj1=" + Uri.EscapeDataString(json));
        }

        static string Post(SiteClient s, string path, string body)
        {
            using (CookieWebClient wc = new CookieWebClient(s.Cookies))
            {
                // UTF-8 decoding is needed so that Chinese answers from the handlers compare equal
                // to the test's literals.
                wc.Encoding = Encoding.UTF8;
                wc.Headers[HttpRequestHeader.ContentType] = "application/x-www-form-urlencoded";
                return wc.UploadString("http://127.0.0.1:" + Site.Port + path, body);
            }
        }

        /// <summary>What a page's save button does: its script posts the form to the form's page (a handler that answers no page), then opens that page again.</summary>
        static void SaveByScript(SiteClient s, Dictionary<string, string> values)
        {
            // These asserts tie the emulation to the page's script, so a change in how the script
            // saves fails here instead of the test posting differently from the browser.
            Assert.Contains("onclick=\"return save(this.form)\"", s.Html);
            Assert.Contains("xhr.send(new URLSearchParams(new FormData(form)));", s.Html);
            Assert.Contains("location.href = form.action;", s.Html);
            // The action is read from the first form in the page and is HTML-decoded because
            // markup encodes '&' in query strings as an entity.
            string page = WebUtility.HtmlDecode(Regex.Match(s.Html, "<form[^>]* action=\"([^\"]+)\"").Groups[1].Value);
            // No button is named because FormData(form) without a submitter carries only the
            // form's fields, as the script posts them.
            s.Submit(values, null);
            // The handler answers no page, so the form's page is fetched again, as location.href
            // does, and the saved values can be checked on it.
            s.Get(page);
        }

        static string GetText(SiteClient s, string path)
        {
            using (CookieWebClient wc = new CookieWebClient(s.Cookies))
            {
                wc.Encoding = Encoding.UTF8;
                return wc.DownloadString("http://127.0.0.1:" + Site.Port + path);
            }
        }

        [Fact]
        public void An_asset_saved_by_the_asset_form_is_listed_logged_and_a_second_one_with_its_name_is_refused()
        {
            // Each test signs in anew, so tests do not depend on one another's sessions.
            SiteClient admin = Site.LogIn("admin", "admin");
            string name = Unique("PC-"), code = Unique("A-");
            string id = SaveAsset(admin, name, code);
            // Bare digits show that the save succeeded and returned an id.
            Assert.Matches("^\\d+$", id);
            // The second save uses a new code but the same name and gets the conflict text back,
            // so the name alone triggers the refusal.
            Assert.Equal("机器名冲突", SaveAsset(admin, name, Unique("A-")));

            // The list takes DataTables-style paging (draw, start, length) plus a name filter;
            // because the name is unique, exactly one record is expected.
            string list = GetText(admin, "/helpdesk/ajax_pc/Data_Pc_List.aspx?draw=1&start=0&length=50&name=" + Uri.EscapeDataString(name));
            Assert.Contains("\"recordsTotal\":1", list);
            Assert.Contains("\"code\":\"" + code + "\"", list);

            // the asset's own pages, linked from its row in the assets of the inventory plan (asset menu → 计划)
            admin.Get("/helpdesk/Asset_Schedule.aspx");
            // Takes the first inventory plan link on the schedule page, so at least one plan must
            // already exist.
            admin.Get("/helpdesk/" + Regex.Match(admin.Html, "Pc_Pd\\.aspx\\?sid=\\d+").Value);
            // Searching by the unique name narrows the plan's rows to this asset, whose row must
            // link to its five sub-pages with its id.
            admin.Submit(new Dictionary<string, string> { { "txt_key", name } }, "btn_search");
            foreach (string page in new[] { "Log", "InOut", "Purchase", "Scan", "PjList" })
                Assert.Contains("href=\"Asset_New_" + page + ".aspx?id=" + id + "\"", admin.Html);

            admin.Get("/helpdesk/Asset_New_Log.aspx?id=" + id);
            // The log already holds the entry written by the save itself, before any manual entry
            // is added.
            Assert.Contains("新增资产", admin.Html);
            admin.Submit(new Dictionary<string, string> { { "txt_contents", "moved to room 3" } }, "btn_add");
            // The log is fetched again after the postback so that the check reads the stored
            // entry.
            admin.Get("/helpdesk/Asset_New_Log.aspx?id=" + id);
            Assert.Contains("moved to room 3", admin.Html);

            // its purchase record keeps each saved entry
            admin.Get("/helpdesk/Asset_New_Purchase.aspx?id=" + id);
            SaveByScript(admin, new Dictionary<string, string> { { "supplyname", "Dell" }, { "amount", "5000" } });
            // The purchase log field accumulates the supplier of each saved entry.
            Assert.Contains("供应商 Dell", admin.Field("purchaselogs"));

            admin.Get("/helpdesk/Asset_Intro.aspx");
            Assert.Contains("资产概况", admin.Html);
        }

        [Fact]
        public void Inventory_checks_from_the_desktop_and_the_phone_are_kept_on_the_asset()
        {
            SiteClient admin = Site.LogIn("admin", "admin");
            string name = Unique("PD-"), code = Unique("C-");
            string id = SaveAsset(admin, name, code);

            // Creates a fresh asset first, so its inventory fields start empty and only the saves
            // below fill them.
            admin.Get("/helpdesk/Asset_New_Pd.aspx?id=" + id);
            SaveByScript(admin, new Dictionary<string, string> { { "lastpddate", "2026-11-30" }, { "lastpdusername", "admin" }, { "lastpdresult", "不相符" }, { "lastpdnote", "wrong room" } });
            // After SaveByScript reloads the page, the note and the chosen result show what the
            // desktop save stored.
            Assert.Equal("wrong room", admin.Field("lastpdnote"));
            Assert.Contains("<option selected=\"selected\" value=\"不相符\">", admin.Html);

            // the asset added to the current inventory plan on its page (asset menu → 计划), as its script asks pd_action, and the phone's check counted there
            admin.Get("/helpdesk/Asset_Schedule.aspx");
            // Uses the first plan's sid; the plan then receives this asset and is totalled before
            // and after.
            string sid = Regex.Match(admin.Html, "Pc_Pd\\.aspx\\?sid=(\\d+)").Groups[1].Value;
            admin.Get("/helpdesk/Pc_Pd.aspx?sid=" + sid);
            Assert.Contains("\"ajax_asset/pd_action.aspx\"", admin.Html);
            // These asserts pin the request the page's script sends, so the posts below mirror it.
            Assert.Contains("\"t=\" + t + \"&sid=" + sid + "&ids=\"", admin.Html);
            // The total answers with '$'-separated numbers; only the first two are compared.
            string[] before = Post(admin, "/helpdesk/ajax_asset/pd_action.aspx", "t=total&sid=" + sid).Split('$');
            // Adds this asset to plan sid with an empty key and use-status filter, as the page's
            // add button sends them.
            Post(admin, "/helpdesk/ajax_asset/pd_action.aspx", "t=add_page&sid=" + sid + "&ids=" + id + "&key=&usestatus=");

            // The phone page finds the asset by its code, so the code must be unique.
            admin.Get("/m/pcpd.aspx?code=" + code);
            Assert.Contains(name, admin.Html);
            SaveByScript(admin, new Dictionary<string, string> { { "lastpddate", "2026-12-01" }, { "lastpdusername", "phone" }, { "lastpdresult", "相符" }, { "lastpdnote", "found it" } });
            Assert.Contains(name, admin.Html);
            string[] after = Post(admin, "/helpdesk/ajax_asset/pd_action.aspx", "t=total&sid=" + sid).Split('$');
            // Adding one asset and checking it once must raise each of the first two totals by
            // one; for example 5 and 3 before become 6 and 4 after.
            Assert.Equal(int.Parse(before[0]) + 1, int.Parse(after[0]));
            Assert.Equal(int.Parse(before[1]) + 1, int.Parse(after[1]));
            admin.Get("/helpdesk/Asset_New_Pd.aspx?id=" + id);
            // The phone's later check overwrites the desktop's note and checker on the asset.
            Assert.Equal("found it", admin.Field("lastpdnote"));
            Assert.Equal("phone", admin.Field("lastpdusername"));
        }

        [Fact]
        public void A_change_of_user_on_the_phone_is_logged_with_the_address_of_the_assets_log()
        {
            SiteClient admin = Site.LogIn("admin", "admin");
            string code = Unique("U-");
            string id = SaveAsset(admin, Unique("PC-"), code);
            // The phone's info page looks the asset up by the code it was saved with.
            admin.Get("/m/pcinfo.aspx?assettag=" + code);
            // Posts back event target "s" with a new user name and display name, changing the
            // asset's user.
            admin.PostBack("s", "", new Dictionary<string, string> { { "enduser", "jdoe" }, { "displayname", "John Doe" } });

            admin.Get("/helpdesk/Asset_New_Log.aspx?id=" + id);
            // The log entry contains an absolute link, and the test follows the first URL after
            // that marker text.
            admin.Get(Regex.Match(admin.Html, "详细请点击 (http[^<\\s]+)").Groups[1].Value);
            // The expected text runs the department (IT, SaveAsset's default), the new display
            // name and the user name together with no separators, as the page renders them.
            Assert.Contains("变更为 ITJohn Doejdoe", admin.Html);
        }

        [Fact]
        public void Parts_imported_from_an_xlsx_are_exported_again_with_their_rows()
        {
            SiteClient admin = Site.LogIn("admin", "admin");
            string tag = Unique("PJ-"), code = Unique("M-");
            // The main device's code links both imported parts to it.
            SaveAsset(admin, Unique("PC-"), code);   // the part's main device
            // The header row comes first; the first part belongs to IT and the second to another
            // department, which the later export by a plain user must leave out.
            byte[] xlsx = Xlsx(new[] { new[] { "配件资产编号", "归属主设备编号", "配件名称", "序列号", "部门", "状态" }, new[] { tag, code, "Memory " + tag, "SN-" + tag, "IT", "在用" },
                new[] { tag + "B", code, "Disk " + tag, "SN-" + tag + "B", "行政部", "在用" } });

            // The import page is fetched first so that its __VIEWSTATE can be posted back with the
            // file; the Button1 field makes the postback run the import.
            admin.Get("/helpdesk/Asset_Pj_Import.aspx");
            string answer = Upload(admin, "/helpdesk/Asset_Pj_Import.aspx", "FileUpload1", xlsx,
                new Dictionary<string, string> { { "__VIEWSTATE", admin.Field("__VIEWSTATE") }, { "Button1", "导入" } });
            Assert.Contains("导入成功", answer);

            // An admin's export contains both parts and the assettag header.
            string cells = Export(admin, "/helpdesk/PC/pj_export.aspx");
            Assert.Contains("assettag", cells);
            Assert.Contains(tag, cells);
            Assert.Contains("Memory " + tag, cells);
            Assert.Contains("Disk " + tag, cells);

            // a plain user of IT exports IT's parts and software, but not another department's
            string user, soft = Unique("SW-");
            // Register signs up a new plain user whose department is taken to be IT, as the checks
            // below rely on.
            SiteClient plain = Site.Register("ex", out user);
            cells = Export(plain, "/helpdesk/PC/pj_export.aspx");
            Assert.Contains("Memory " + tag, cells);
            Assert.DoesNotContain("Disk " + tag, cells);
            // Software is added in both departments by the admin, so that the plain user's export
            // shows its department filter.
            foreach (string dept in new[] { "IT", "行政部" })
                Post(admin, "/helpdesk/PC/asset_software_new_handle.aspx?t=add", "obj1=" + Uri.EscapeDataString("{\"softwarename\":\"" + soft + dept + "\",\"dept\":\"" + dept + "\",\"buydate\":\"2024-01-01\"}"));
            cells = Export(plain, "/helpdesk/PC/software_Export.aspx");
            Assert.Contains(soft + "IT", cells);
            Assert.DoesNotContain(soft + "行政部", cells);
        }

        /// <summary>An export page's button (all states, all departments): the cell texts of the xlsx it redirects to.</summary>
        static string Export(SiteClient s, string page)
        {
            // Opening the export page first is needed so that Submit posts its form.
            s.Get(page);
            // Empty values for both radio lists select all use states and all use types.
            s.Submit(new Dictionary<string, string> { { "rbl_usestatus", "" }, { "rbl_usetype", "" } }, "Button1");
            // The client followed the redirect, so its final URL is the generated xlsx file.
            Assert.EndsWith(".xlsx", s.Url.AbsolutePath);
            // The site redirects to temp/<name>.xlsx with the UTF-8 name unescaped in Location; HttpWebRequest read it as Latin-1.
            string file = Encoding.UTF8.GetString(Encoding.GetEncoding(28591).GetBytes(Uri.UnescapeDataString(s.Url.AbsolutePath)));
            // The recovered name is escaped again so that Download can request it as a URL.
            return CellTexts(Download(s, Uri.EscapeUriString(file)));
        }

        [Fact]
        public void A_part_bound_to_a_PC_and_a_software_licence_are_saved_listed_and_the_binding_logged()
        {
            SiteClient admin = Site.LogIn("admin", "admin");
            string pcName = Unique("PC-"), pcCode = Unique("B-");
            string pcid = SaveAsset(admin, pcName, pcCode);
            string tag = Unique("PJ-"), soft = Unique("Office-");

            // the part form's picker lists what its t=getdata gives and fills the form's pcid and pcassettag
            admin.Get("/helpdesk/Asset_PJ_New.aspx");
            // Follows the picker link that the part form itself carries.
            admin.Get("/helpdesk/" + Regex.Match(admin.Html, "href=\"(Pop_Asset2\\.aspx)\"").Groups[1].Value);
            // These asserts pin the picker's data URL and how it fills the form's pcassettag from
            // a row's code.
            Assert.Contains("\"Pop_Asset2.aspx?t=getdata&limit=20&page=\"", admin.Html);
            Assert.Contains("opener.document.getElementById(\"pcassettag\").value = rows[i].code", admin.Html);
            // each answer is the JSON alone, which the picker's JSON.parse takes
            for (int i = 0; i < 50; i++)
            {
                // Each of fifty identical requests must return the PC's row and end at the JSON's
                // closing "]}", so no extra output after the JSON reaches the picker's JSON.parse.
                string data = GetText(admin, "/helpdesk/Pop_Asset2.aspx?t=getdata&limit=20&page=1&key=" + pcCode + "&usestatus=");
                Assert.Contains("\"id\":" + pcid + ",\"name\":\"" + pcName + "\",\"code\":\"" + pcCode + "\"", data);
                Assert.EndsWith("]}", data);
            }

            // The part is bound by pcid and pcassettag, the PC's id and code, the values the
            // picker fills in.
            string pj = Post(admin, "/helpdesk/PC/asset_pj_new_handle.aspx?t=add", "obj1=" + Uri.EscapeDataString(
                "{\"assetname\":\"SSD " + tag + "\",\"assettag\":\"" + tag + "\",\"usestatus\":\"在用\",\"pcid\":\"" + pcid + "\",\"pcassettag\":\"" + pcCode + "\"}"));
            Assert.Matches("^\\d+$", pj);
            string sw = Post(admin, "/helpdesk/PC/asset_software_new_handle.aspx?t=add", "obj1=" + Uri.EscapeDataString(
                "{\"softwarename\":\"" + soft + "\",\"version\":\"2021\",\"limitedusers\":\"10\",\"buydate\":\"2024-01-01\"}"));
            Assert.Matches("^\\d+$", sw);

            // Filtering each list by the id the save returned shows that the saved part and
            // software are listed.
            Assert.Contains(tag, GetText(admin, "/helpdesk/ajax_pc/Data_Pj_List.aspx?draw=1&start=0&length=50&id=" + pj));
            Assert.Contains(soft, GetText(admin, "/helpdesk/ajax_pc/Data_Software_List.aspx?draw=1&start=0&length=50&id=" + sw));
            // the list pages ask the rows as their script does: all 11 parts of a department, not the first 10
            string q = Regex.Match(GetText(admin, "/js/assetlist.js"), "var q = \"([^\"]+)\"").Groups[1].Value, many = Unique("D-");
            for (int i = 0; i < 11; i++)
                Post(admin, "/helpdesk/PC/asset_pj_new_handle.aspx?t=add", "obj1=" + Uri.EscapeDataString("{\"assetname\":\"P" + i + "\",\"assettag\":\"" + Unique("PJ-") + "\",\"dept\":\"" + many + "\"}"));
            // Eleven parts in one fresh department must all come back, showing that the script's
            // query does not cut the list at ten.
            Assert.Equal(11, Regex.Matches(GetText(admin, "/helpdesk/ajax_pc/Data_Pj_List.aspx?" + q + "&dept=" + many), "\"assettag\":").Count);

            // a plain user of IT lists IT's PC, but none of another department's PC, part or software, whatever department it names
            string otherName = Unique("PC-"), user;
            // This PC, part and software belong to another department, so the plain user must not
            // see them.
            SaveAsset(admin, otherName, Unique("B-"), "行政部");
            string opj = Post(admin, "/helpdesk/PC/asset_pj_new_handle.aspx?t=add", "obj1=" + Uri.EscapeDataString("{\"assetname\":\"HDD " + tag + "\",\"assettag\":\"" + Unique("PJ-") + "\",\"dept\":\"行政部\"}"));
            string osw = Post(admin, "/helpdesk/PC/asset_software_new_handle.aspx?t=add", "obj1=" + Uri.EscapeDataString("{\"softwarename\":\"" + soft + "\",\"dept\":\"行政部\",\"buydate\":\"2024-01-01\"}"));
            SiteClient plain = Site.Register("as", out user);
            Assert.Contains("\"code\":\"" + pcCode + "\"", GetText(plain, "/helpdesk/ajax_pc/Data_Pc_List.aspx?draw=1&start=0&length=50&dept=IT&name=" + pcName));
            // "%" is tried besides a real department name so that neither a named department nor
            // the wildcard widens a plain user's rows.
            foreach (string dept in new[] { "行政部", "%" })
            {
                string d = "&dept=" + Uri.EscapeDataString(dept);
                Assert.Contains("\"recordsTotal\":0", GetText(plain, "/helpdesk/ajax_pc/Data_Pc_List.aspx?draw=1&start=0&length=50&name=" + otherName + d));
                Assert.Contains("\"recordsTotal\":0", GetText(plain, "/helpdesk/ajax_pc/Data_Pj_List.aspx?draw=1&start=0&length=50&id=" + opj + d));
                Assert.Contains("\"recordsTotal\":0", GetText(plain, "/helpdesk/ajax_pc/Data_Software_List.aspx?draw=1&start=0&length=50&id=" + osw + d));
            }
            // the parts' bulk change asked by a plain user leaves the part as it was; a supporter's sets it
            foreach (SiteClient s in new[] { plain, admin })
            {
                // The plain user goes first; if the admin went first, the part would already be
                // changed and the plain user's check could not tell.
                s.Get("/helpdesk/ajax_pc/Asset_pjlist_op.aspx?t=usestatus&ids=" + pj);
                s.Submit(new Dictionary<string, string> { { "ddl_oplist", "调拨" } }, "btnsubmit");
                // The stored use status is read from the database directly rather than from a
                // page.
                Assert.Equal(s == plain ? "在用" : "调拨", HttpExtras.Sql("select usestatus from helpdesk_asset_pj where id=" + pj));
            }

            admin.Get("/helpdesk/Asset_New_Log.aspx?id=" + pcid);
            // Binding the part wrote an entry into the PC's own log.
            Assert.Contains("新配件绑定", admin.Html);
            admin.Get("/helpdesk/Asset_PJ_New.aspx?id=" + pj);
            // The part's form reloads with the saved name.
            Assert.Equal("SSD " + tag, admin.Field("assetname"));
        }

        [Fact]
        public void The_statistics_record_the_number_of_assets_in_use()
        {
            SiteClient admin = Site.LogIn("admin", "admin");
            SaveAsset(admin, Unique("ST-"), Unique("S-"));
            // from=exe runs the statistics update, which must report success before the statistics
            // page is read.
            admin.Get("/helpdesk/Asset_Stat_Op.aspx?from=exe");
            Assert.Contains("更新成功", admin.Html);
            admin.Get("/helpdesk/Asset_Stat.aspx");
            string text = Site.Text(admin);
            Assert.DoesNotContain("没有统计记录", text);
            // The date pattern turns M/d/yyyy's slashes into \D so that any separator matches; as
            // an alternative, the current year alone is enough.
            Assert.Matches(DateTime.Now.ToString("M/d/yyyy").Replace("/", "\\D") + "|" + DateTime.Now.ToString("yyyy"), text);
        }

        [Fact]
        public void The_label_page_shows_the_asset_with_a_QR_code_image()
        {
            SiteClient admin = Site.LogIn("admin", "admin");
            string name = Unique("QR-"), code = Unique("Q-");
            string id = SaveAsset(admin, name, code);
            admin.Get("/helpdesk/barcode.aspx?id=" + id);
            Assert.Contains(name, admin.Html);
            // The label page embeds the QR image by the asset's code.
            Assert.Contains("qrcoder.aspx?assettag=" + code, admin.Html);
            byte[] jpeg = Download(admin, "/helpdesk/qrcoder.aspx?assettag=" + code);
            Assert.True(jpeg.Length > 500);
            // A JPEG starts with the bytes FF D8; the length check rules out an empty or error
            // answer.
            Assert.Equal(new byte[] { 0xFF, 0xD8 }, jpeg.Take(2).ToArray());
        }

        static byte[] Download(SiteClient s, string path)
        {
            using (CookieWebClient wc = new CookieWebClient(s.Cookies))
                return wc.DownloadData(new Uri(new Uri("http://127.0.0.1:" + Site.Port + "/"), path));
        }

        static string Upload(SiteClient s, string path, string field, byte[] file, Dictionary<string, string> fields)
        {
            // A GUID boundary cannot appear in the text fields or be mistaken for them.
            string boundary = Guid.NewGuid().ToString("N");
            MemoryStream body = new MemoryStream();
            // Writes UTF-8 bytes straight into the body, so text parts and the binary file share
            // one stream.
            Action<string> write = text => { byte[] b = Encoding.UTF8.GetBytes(text); body.Write(b, 0, b.Length); };
            foreach (KeyValuePair<string, string> f in fields)
                write("--" + boundary + "\r\nContent-Disposition: form-data; name=\"" + f.Key + "\"\r\n\r\n" + f.Value + "\r\n");
            // The file part's headers are written, then its raw bytes unchanged.
            write("--" + boundary + "\r\nContent-Disposition: form-data; name=\"" + field + "\"; filename=\"import.xlsx\"\r\nContent-Type: application/octet-stream\r\n\r\n");
            body.Write(file, 0, file.Length);
            // The leading CRLF ends the file data, and the boundary followed by "--" closes the
            // body.
            write("\r\n--" + boundary + "--\r\n");
            using (CookieWebClient wc = new CookieWebClient(s.Cookies))
            {
                wc.Headers[HttpRequestHeader.ContentType] = "multipart/form-data; boundary=" + boundary;
                return Encoding.UTF8.GetString(wc.UploadData("http://127.0.0.1:" + Site.Port + path, body.ToArray()));
            }
        }

        /// <summary>A one-sheet xlsx with inline strings.</summary>
        static byte[] Xlsx(string[][] rows)
        {
            // Builds the one worksheet as XML; inline-string cells mean no shared-strings part is
            // needed.
            StringBuilder sheet = new StringBuilder("<?xml version=\"1.0\" encoding=\"UTF-8\"?><worksheet xmlns=\"http://schemas.openxmlformats.org/spreadsheetml/2006/main\"><sheetData>");
            for (int r = 0; r < rows.Length; r++)
            {
                sheet.Append("<row r=\"" + (r + 1) + "\">");
                for (int c = 0; c < rows[r].Length; c++)
                    sheet.Append("<c r=\"" + (char)('A' + c) + (r + 1) + "\" t=\"inlineStr\"><is><t>" + WebUtility.HtmlEncode(rows[r][c]) + "</t></is></c>");
                sheet.Append("</row>");
            }
            sheet.Append("</sheetData></worksheet>");
            MemoryStream ms = new MemoryStream();
            // leaveOpen keeps ms usable after the archive is disposed, because disposing writes
            // the zip's central directory and ToArray must come after that.
            using (ZipArchive zip = new ZipArchive(ms, ZipArchiveMode.Create, true))
            {
                // Each call writes one entry's text and closes it before the next entry is
                // created.
                Action<string, string> add = (n, t) => { using (StreamWriter w = new StreamWriter(zip.CreateEntry(n).Open())) w.Write(t); };
                // The five parts chain together: the content types, the package rels to the
                // workbook, the workbook to its rels, and those to sheet1.
                add("[Content_Types].xml", "<?xml version=\"1.0\" encoding=\"UTF-8\"?><Types xmlns=\"http://schemas.openxmlformats.org/package/2006/content-types\"><Default Extension=\"rels\" ContentType=\"application/vnd.openxmlformats-package.relationships+xml\"/><Default Extension=\"xml\" ContentType=\"application/xml\"/><Override PartName=\"/xl/workbook.xml\" ContentType=\"application/vnd.openxmlformats-officedocument.spreadsheetml.sheet.main+xml\"/><Override PartName=\"/xl/worksheets/sheet1.xml\" ContentType=\"application/vnd.openxmlformats-officedocument.spreadsheetml.worksheet+xml\"/></Types>");
                add("_rels/.rels", "<?xml version=\"1.0\" encoding=\"UTF-8\"?><Relationships xmlns=\"http://schemas.openxmlformats.org/package/2006/relationships\"><Relationship Id=\"rId1\" Type=\"http://schemas.openxmlformats.org/officeDocument/2006/relationships/officeDocument\" Target=\"xl/workbook.xml\"/></Relationships>");
                add("xl/workbook.xml", "<?xml version=\"1.0\" encoding=\"UTF-8\"?><workbook xmlns=\"http://schemas.openxmlformats.org/spreadsheetml/2006/main\" xmlns:r=\"http://schemas.openxmlformats.org/officeDocument/2006/relationships\"><sheets><sheet name=\"Sheet1\" sheetId=\"1\" r:id=\"rId1\"/></sheets></workbook>");
                add("xl/_rels/workbook.xml.rels", "<?xml version=\"1.0\" encoding=\"UTF-8\"?><Relationships xmlns=\"http://schemas.openxmlformats.org/package/2006/relationships\"><Relationship Id=\"rId1\" Type=\"http://schemas.openxmlformats.org/officeDocument/2006/relationships/worksheet\" Target=\"worksheets/sheet1.xml\"/></Relationships>");
                add("xl/worksheets/sheet1.xml", sheet.ToString());
            }
            return ms.ToArray();
        }

        /// <summary>The texts of an xlsx's cells (shared strings and inline strings).</summary>
        static string CellTexts(byte[] xlsx)
        {
            // Collects the text of every <t> element in the shared strings and the worksheets,
            // decodes the entities and ends each one with '|', so callers can only test for
            // containment, not position.
            StringBuilder sb = new StringBuilder();
            using (ZipArchive zip = new ZipArchive(new MemoryStream(xlsx)))
                foreach (ZipArchiveEntry e in zip.Entries.Where(e => e.FullName.Contains("sharedStrings") || e.FullName.Contains("worksheets/")))
                    using (StreamReader r = new StreamReader(e.Open()))
                        foreach (Match m in Regex.Matches(r.ReadToEnd(), "<t[^>]*>([^<]*)</t>")) sb.Append(WebUtility.HtmlDecode(m.Groups[1].Value)).Append('|');
            return sb.ToString();
        }

        /// <summary>
        /// WebClient keeps no cookies of its own, so each request is given the SiteClient's
        /// container; responses then update the same session.
        /// </summary>
        sealed class CookieWebClient : WebClient
        {
            readonly CookieContainer cookies;
            public CookieWebClient(CookieContainer cookies) { this.cookies = cookies; }
            protected override WebRequest GetWebRequest(Uri address)
            {
                HttpWebRequest r = (HttpWebRequest)base.GetWebRequest(address);
                r.CookieContainer = cookies;
                return r;
            }
        }
    }
}
