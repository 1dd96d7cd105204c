/*
 * Gathers static helpers for Web Forms pages: alert-and-redirect scripts, a query result cache in
 * the application cache, settings from web.config and key/value XML files, SMTP mail, paging links
 * and small string utilities. Settings are read from disk on each call rather than held in memory,
 * so values saved through UpdateWebconfig or UpdateConfigValue show up on the next read. Sendmail
 * ties the config parts together: it reads SMTP settings through ReadConfigXml and
 * ReadConfigValue, and the blind-copy list through GetWebconfig. The cache pair works by key:
 * GetCache stores under a caller-chosen key, and Refresh drops every key starting with a given
 * prefix.
 */
using System;
using System.Collections;
using System.Configuration;
using System.Data;
using System.Net;
using System.Net.Mail;
using System.Text;
using System.Text.RegularExpressions;
using System.Web;
using System.Web.Caching;
using System.Web.Configuration;
using System.Web.Security;
using System.Web.UI;
using System.Web.UI.WebControls;

namespace Helpdesk.BLL
{
    /// <summary>
    /// 公用方法: 提示, 缓存, 配置 (web.config 与 app_data 下的 xml), 邮件, 分页
    /// </summary>
    public class Helper
    {
        #region 提示

        /// <summary>
        /// 弹出提示
        /// </summary>
        public static void Result(Control page, string msg)
        {
            Script(page, "alert(" + Js(msg) + ");");
        }

        /// <summary>
        /// 弹出提示后转到 url
        /// </summary>
        public static void Result(Control page, string msg, string url)
        {
            // The redirect runs only after the alert is dismissed, since alert blocks the script.
            Script(page, "alert(" + Js(msg) + ");window.location.href=" + Js(url) + ";");
        }

        /// <summary>
        /// 弹出提示后刷新本页
        /// </summary>
        public static void ResultRefresh(Control page, string msg)
        {
            // Reassigning href to itself reloads the current address with a GET rather than
            // repeating the postback.
            Script(page, "alert(" + Js(msg) + ");window.location.href=window.location.href;");
        }

        private static void Script(Control c, string script)
        {
            // Accepts either the page itself or any control placed on it.
            Page page = c as Page ?? c.Page;
            // A fresh key per call lets several messages in one request all register; a repeated
            // type and key pair would be kept only once.
            string key = "helper_result_" + Guid.NewGuid().ToString("N");
            page.ClientScript.RegisterStartupScript(page.GetType(), key, script, true);
        }

        private static string Js(string s)
        {
            // The encoder adds the surrounding double quotes, so the result is a complete
            // JavaScript string literal in which quotes or line breaks cannot end the string
            // early; null becomes "".
            return HttpUtility.JavaScriptStringEncode(s ?? "", true);
        }

        #endregion

        #region 缓存

        /// <summary>
        /// 按 sign 缓存 sql 的结果
        /// </summary>
        public static object GetCache(string sign, string sql)
        {
            Cache cache = HttpRuntime.Cache;
            // Entries expire 30 minutes after insertion regardless of use. Until then the sql
            // argument is ignored for a key already present, so one sign must always stand for the
            // same query.
            object o = cache[sign];
            if (o == null)
            {
                o = DBHelper.Instance.ExeDataSet(sql);
                cache.Insert(sign, o, null, DateTime.Now.AddMinutes(30), Cache.NoSlidingExpiration);
            }
            return o;
        }

        /// <summary>
        /// 清除以 prefix 开头的缓存
        /// </summary>
        public static void Refresh(string prefix)
        {
            Cache cache = HttpRuntime.Cache;
            ArrayList keys = new ArrayList();
            // Matching keys are gathered first and removed after the walk, so the cache is not
            // changed while it is being enumerated; the prefix comparison ignores case.
            IDictionaryEnumerator e = cache.GetEnumerator();
            while (e.MoveNext())
            {
                string key = e.Key.ToString();
                if (key.StartsWith(prefix, StringComparison.OrdinalIgnoreCase))
                {
                    keys.Add(key);
                }
            }
            foreach (string key in keys)
            {
                cache.Remove(key);
            }
        }

        #endregion

        #region 配置

        public static string GetCon()
        {
            return ConfigurationManager.ConnectionStrings["helpdesk_enterpriseConnectionString"].ConnectionString;
        }

        public static string GetWebconfig(string key)
        {
            // 从 web.config 读 (管理页保存后即生效; Mono 保存 web.config 时不重启应用, AppSettings 一直是旧值)
            KeyValueConfigurationElement e = WebConfigurationManager.OpenWebConfiguration("~").AppSettings.Settings[key];
            // A missing key or a null value both read as "".
            return e == null ? "" : (e.Value ?? "");
        }

        public static void UpdateWebconfig(string key, string value)
        {
            System.Configuration.Configuration config = WebConfigurationManager.OpenWebConfiguration("~");
            AppSettingsSection app = config.AppSettings;
            // Adds the key when web.config lacks it, otherwise overwrites its value.
            if (app.Settings[key] == null)
            {
                app.Settings.Add(key, value);
            }
            else
            {
                app.Settings[key].Value = value;
            }
            // Only changed sections are written; the refresh makes
            // ConfigurationManager.AppSettings reread appSettings instead of keeping its earlier
            // copy.
            config.Save(ConfigurationSaveMode.Modified);
            ConfigurationManager.RefreshSection("appSettings");
        }

        public static bool IsUseAd
        {
            // Only the exact value "1" turns the feature on; a missing key reads "" and counts as
            // off.
            get { return GetWebconfig("isusead") == "1"; }
        }

        public static bool IsSendmail
        {
            get { return GetWebconfig("issendmail") == "1"; }
        }

        private static string MapPath(string path)
        {
            // Paths starting with "~" or "/" are treated as virtual and mapped; any other string
            // is taken as a physical path.
            return path.StartsWith("~") || path.StartsWith("/") ? HttpContext.Current.Server.MapPath(path) : path;
        }

        /// <summary>
        /// 读取 app_data 下的 xml 文件
        /// </summary>
        public static DataSet Readxml(string xmlpath)
        {
            DataSet ds = new DataSet();
            ds.ReadXml(MapPath(xmlpath));
            return ds;
        }

        /// <summary>
        /// 读取配置 xml: 每行 (键, 值)
        /// </summary>
        public static DataTable ReadConfigXml(string xmlpath)
        {
            // Uses the first table in the file; ReadConfigValue and UpdateConfigValue treat its
            // first column as key and second as value.
            return Readxml(xmlpath).Tables[0];
        }

        public static object ReadConfigValue(DataTable dt, string key)
        {
            foreach (DataRow dr in dt.Rows)
            {
                // Keys compare ignoring case, and the first match wins; an absent key yields "",
                // so callers can call ToString without a null check.
                if (string.Equals(dr[0].ToString(), key, StringComparison.OrdinalIgnoreCase))
                {
                    return dr[1];
                }
            }
            return "";
        }

        /// <summary>
        /// keylist and valuelist are parallel arrays, and valuelist needs at least as many items.
        /// dt must belong to a DataSet, as tables from ReadConfigXml do, because the whole set is
        /// written back.
        /// </summary>
        public static void UpdateConfigValue(string xmlpath, DataTable dt, string[] keylist, string[] valuelist)
        {
            for (int i = 0; i < keylist.Length; i++)
            {
                DataRow found = null;
                foreach (DataRow dr in dt.Rows)
                {
                    if (string.Equals(dr[0].ToString(), keylist[i], StringComparison.OrdinalIgnoreCase))
                    {
                        found = dr;
                        break;
                    }
                }
                if (found == null)
                {
                    // Unknown keys are appended as new rows rather than skipped.
                    found = dt.NewRow();
                    found[0] = keylist[i];
                    dt.Rows.Add(found);
                }
                found[1] = valuelist[i];
            }
            // The file is rewritten with every table of the DataSet, not just the changed rows.
            dt.DataSet.WriteXml(MapPath(xmlpath));
        }

        #endregion

        #region 邮件

        /// <summary>
        /// 通过 app_data/email.xml 的 SMTP 服务器发送邮件, 多个收件人以 ; 或 , 分隔
        /// </summary>
        public static void Sendmail(string mailto, string title, string body)
        {
            // Settings are reread from email.xml on each send.
            DataTable dt = ReadConfigXml("~/app_data/email.xml");
            string server = ReadConfigValue(dt, "smtpserver").ToString();
            string port = ReadConfigValue(dt, "smtpport").ToString();
            string username = ReadConfigValue(dt, "smtpusername").ToString();
            string password = ReadConfigValue(dt, "smtppassword").ToString();
            string from = ReadConfigValue(dt, "mailfrom").ToString();
            string displayname = ReadConfigValue(dt, "displayname").ToString();

            MailMessage mail = new MailMessage();
            mail.From = new MailAddress(from, displayname, Encoding.UTF8);
            // Addresses split on ";" or ",", e.g. "a; b" gives two To entries after trimming.
            foreach (string to in (mailto ?? "").Split(new char[] { ';', ',' }, StringSplitOptions.RemoveEmptyEntries))
            {
                if (to.Trim() != "") mail.To.Add(to.Trim());
            }
            string always = GetWebconfig("alwaysentto");
            // The alwaysentto web.config value is added to every message as blind copies.
            foreach (string cc in always.Split(new char[] { ';', ',' }, StringSplitOptions.RemoveEmptyEntries))
            {
                if (cc.Trim() != "") mail.Bcc.Add(cc.Trim());
            }
            // Nothing is sent when neither list holds an address.
            if (mail.To.Count == 0 && mail.Bcc.Count == 0)
            {
                return;
            }
            mail.Subject = title;
            mail.SubjectEncoding = Encoding.UTF8;
            mail.Body = body;
            mail.BodyEncoding = Encoding.UTF8;
            mail.IsBodyHtml = true;

            // An empty port means 25; a non-numeric one makes int.Parse throw.
            SmtpClient client = new SmtpClient(server, port == "" ? 25 : int.Parse(port));
            client.EnableSsl = ReadConfigValue(dt, "enablessl").ToString() == "1";
            if (username != "")
            {
                // Credentials are set only when a user name is configured; otherwise the client
                // sends without logging in.
                client.Credentials = new NetworkCredential(username, password);
            }
            client.Send(mail);
        }

        /// <summary>
        /// Exchange Web Services 不可用: 邮件走 SMTP 的同一条路
        /// </summary>
        public static void SendmailViaEWS(string mailto, string title, string body)
        {
            Sendmail(mailto, title, body);
        }

        #endregion

        #region 其他

        public static string GetFullUrl(string url)
        {
            HttpRequest req = HttpContext.Current.Request;
            string path = AppHelper.GetAppPath();
            // Authority carries the port when it is not the scheme default, so the link points
            // back to the host and port the request came in on, followed by the application path.
            return req.Url.Scheme + "://" + req.Url.Authority + path + url;
        }

        /// <summary>
        /// 把 "1,2,3" 之类的编号串清理为只含数字和逗号
        /// </summary>
        public static string FormatIds(string ids)
        {
            StringBuilder sb = new StringBuilder();
            foreach (string s in (ids ?? "").Split(','))
            {
                int i;
                if (int.TryParse(s.Trim(), out i))
                {
                    if (sb.Length > 0) sb.Append(",");
                    sb.Append(i);
                }
            }
            // Non-numeric pieces are dropped and numbers are re-printed, e.g. " 1, x,03" gives
            // "1,3"; when nothing is left the result is "0".
            return sb.Length == 0 ? "0" : sb.ToString();
        }

        public static void PagedList(SiteUtils.CollectionPager cp, Control list, DataSet ds)
        {
            // The first table's view becomes the pager's source, and list is the control it
            // renders into.
            cp.DataSource = ds.Tables[0].DefaultView;
            cp.BindToControl = list;
            cp.DataBind();
        }

        /// <summary>
        /// 分页链接, url 为页码参数之前的部分 (如 "?id=1&")
        /// </summary>
        public static string Pagination(int totalcount, int pagesize, int currentpage, string url)
        {
            // Pages round up: 45 rows at 10 per page give (45+9)/10 = 5. A pagesize of 0 or less
            // counts as one page, and one page or fewer returns "".
            int pages = pagesize <= 0 ? 1 : (totalcount + pagesize - 1) / pagesize;
            if (pages <= 1) return "";
            StringBuilder sb = new StringBuilder("<div class=\"pagination\">");
            for (int i = 1; i <= pages; i++)
            {
                // The current page is shown in bold without a link; others link to url plus
                // currentpage=i, e.g. "?id=1&currentpage=3".
                if (i == currentpage)
                    sb.Append("<b>" + i + "</b> ");
                else
                    sb.Append("<a href=\"" + url + "currentpage=" + i + "\">" + i + "</a> ");
            }
            sb.Append("</div>");
            return sb.ToString();
        }

        private const string Purpose = "Helper.SimpleEncryptStr";

        public static string SimpleEncryptStr(string s)
        {
            // MachineKey ties the protected bytes to Purpose, so only SimpleDecryptStr with the
            // same purpose and machine key can read them back.
            return Convert.ToBase64String(MachineKey.Protect(Encoding.UTF8.GetBytes(s ?? ""), Purpose));
        }

        public static string SimpleDecryptStr(string s)
        {
            // Bad Base64, altered data or a different key all end in "" rather than an exception.
            try
            {
                return Encoding.UTF8.GetString(MachineKey.Unprotect(Convert.FromBase64String(s ?? ""), Purpose));
            }
            catch
            {
                return "";
            }
        }

        public static string GetCheckBoxListText(CheckBoxList cbl)
        {
            StringBuilder sb = new StringBuilder();
            // Texts of checked items are joined with commas in list order; none checked gives "".
            foreach (ListItem li in cbl.Items)
            {
                if (li.Selected)
                {
                    if (sb.Length > 0) sb.Append(",");
                    sb.Append(li.Text);
                }
            }
            return sb.ToString();
        }

        /// <summary>
        /// One shared generator; GetRand locks it because Random is not thread-safe.
        /// </summary>
        private static readonly Random rand = new Random();

        /// <summary>
        /// n 位随机数字 (首位不为 0)
        /// </summary>
        public static string GetRand(int n)
        {
            lock (rand)
            {
                StringBuilder sb = new StringBuilder();
                // The first digit is 1-9 and the rest 0-9, e.g. n=4 gives 1000-9999; n of 0 or
                // less still returns one digit.
                sb.Append(rand.Next(1, 10));
                for (int i = 1; i < n; i++) sb.Append(rand.Next(0, 10));
                return sb.ToString();
            }
        }

        #endregion
    }
}
