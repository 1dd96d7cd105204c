/*
 * Small helpers used by pages: site paths and saving uploads, day-only dates, DataTable-to-JSON,
 * filling form controls from a database row, copying properties between objects, building an OU
 * code list for SQL, and filling the reply mail template. Database access goes through
 * DBHelper.Instance with SqlParameter values. SaveFile, Restore's caller pages and MailHelper
 * depend on HttpContext.Current, so those calls need a live request. Restore formats date cells
 * through DtHelper.GetDay, and SaveFile builds the address it returns with GetAppPath.
 */
using System;
using System.Data;
using System.Data.SqlClient;
using System.IO;
using System.Reflection;
using System.Text;
using System.Web;
using System.Web.UI;
using System.Web.UI.WebControls;
using Newtonsoft.Json;

namespace Helpdesk.BLL
{
    /// <summary>
    /// 站点路径与上传
    /// </summary>
    public class AppHelper
    {
        /// <summary>
        /// 站点的虚拟路径, 以 / 结尾; web.config 的 apppath 优先
        /// </summary>
        public static string GetAppPath()
        {
            // Example: with apppath read as empty and ApplicationPath "/helpdesk", the result is
            // "/helpdesk/". At the site root, "/" is kept as it is.
            string path = Helper.GetWebconfig("apppath");
            if (path == "") path = HttpContext.Current.Request.ApplicationPath;
            if (!path.EndsWith("/")) path += "/";
            return path;
        }

        public static string SaveFile(FileUpload f)
        {
            // Overload for the WebForms FileUpload control; it hands over the control's posted
            // file.
            return SaveFile(f.PostedFile);
        }

        /// <summary>
        /// 保存上传文件到 uploads/yyyy-MM/, 返回其地址
        /// </summary>
        public static string SaveFile(HttpPostedFile f)
        {
            // Uploads are grouped into one folder per year-month under uploads/.
            string folder = "uploads/" + DateTime.Now.ToString("yyyy-MM") + "/";
            string physical = HttpContext.Current.Server.MapPath("~/" + folder);
            // The month folder is created by the first upload of that month.
            if (!Directory.Exists(physical)) Directory.CreateDirectory(physical);
            // The extension is kept and lower-cased. A file name without an extension gives an
            // empty ext.
            string ext = Path.GetExtension(f.FileName).ToLower();
            // The name is a timestamp to the second plus Helper.GetRand(4). Two uploads in the
            // same second differ only by that random part.
            string name = DateTime.Now.ToString("yyyyMMddHHmmss") + Helper.GetRand(4) + ext;
            f.SaveAs(Path.Combine(physical, name));
            // Returns an application-relative URL, not the disk path where the file was saved.
            return GetAppPath() + folder + name;
        }
    }

    public class DtHelper
    {
        /// <summary>
        /// 日期部分 (yyyy-MM-dd); 空值或 1900-01-01 为空串
        /// </summary>
        public static string GetDay(string s)
        {
            DateTime d;
            // Null, empty or unparseable text gives "", and so does any year up to 1900, so
            // 1900-01-01 and earlier dates map to "".
            if (!DateTime.TryParse(s, out d) || d.Year <= 1900) return "";
            return d.ToString("yyyy-MM-dd");
        }
    }

    public class JsonHelper
    {
        /// <summary>
        /// 表转为 JSON 数组, 每行一个对象
        /// </summary>
        public static string DateTableToJson(DataTable dt)
        {
            // Each row becomes an object keyed by column name. DateTime cells use "yyyy-MM-dd
            // HH:mm:ss" instead of the default ISO form.
            return JsonConvert.SerializeObject(dt, new Newtonsoft.Json.Converters.IsoDateTimeConverter { DateTimeFormat = "yyyy-MM-dd HH:mm:ss" });
        }
    }

    public class ORMHelper
    {
        /// <summary>
        /// 读出 table 中 key=id 的行, 按列名填入容器里同名 (不分大小写) 的 TextBox, Label, DropDownList, CheckBox
        /// </summary>
        public static DataRow Restore(Control container, int id, string table, string key)
        {
            // table and key are placed into the SQL text as given; only id is passed as a
            // parameter.
            DataTable dt = DBHelper.Instance.ExeDataSet("select * from " + table + " where " + key + "=@id", new SqlParameter("@id", id)).Tables[0];
            // When no row matches, the controls are left untouched and null is returned.
            if (dt.Rows.Count == 0) return null;
            DataRow dr = dt.Rows[0];
            foreach (DataColumn col in dt.Columns)
            {
                // The column name is matched against control IDs anywhere under container, taking
                // the first match in depth-first order.
                Control c = Find(container, col.ColumnName);
                if (c == null) continue;
                string v = dr[col] == DBNull.Value ? "" : dr[col].ToString();
                // Date cells show only the day: the string passes through GetDay, which drops the
                // time.
                if (dr[col] is DateTime) v = DtHelper.GetDay(v);
                // A TextBox gets the raw text. A Label gets HTML-encoded text because it renders
                // as markup. A CheckBox is checked for "1" or "true" in any case.
                if (c is TextBox) ((TextBox)c).Text = v;
                else if (c is Label) ((Label)c).Text = HttpUtility.HtmlEncode(v);
                else if (c is CheckBox) ((CheckBox)c).Checked = v == "1" || v.ToLower() == "true";
                else if (c is ListControl)
                {
                    ListControl lc = (ListControl)c;
                    // Matches by value first, then by visible text. If neither matches, the
                    // current selection is left as it was.
                    ListItem li = lc.Items.FindByValue(v) ?? lc.Items.FindByText(v);
                    if (li != null)
                    {
                        // Clearing first keeps a single-select list from ending up with two
                        // selected items.
                        lc.ClearSelection();
                        li.Selected = true;
                    }
                }
            }
            return dr;
        }

        private static Control Find(Control parent, string id)
        {
            // Depth-first search: each child is tested and then its subtree, before the next
            // sibling. Controls without an ID are not matched but are still searched inside.
            foreach (Control c in parent.Controls)
            {
                if (c.ID != null && string.Equals(c.ID, id, StringComparison.OrdinalIgnoreCase)) return c;
                Control f = Find(c, id);
                if (f != null) return f;
            }
            return null;
        }
    }

    public class ModelTools
    {
        /// <summary>
        /// 把 source 的属性值抄到 target (主键 id 除外)
        /// </summary>
        public static void CopyModel(object target, object source)
        {
            // Walks the public properties of source. The property named id is skipped, so the key
            // on target is not overwritten.
            foreach (PropertyInfo p in source.GetType().GetProperties())
            {
                if (p.Name == "id" || !p.CanRead) continue;
                // Properties are matched by exact name on target's own type. A target property
                // that is missing, read-only or of an incompatible type is skipped silently; for
                // example, a string source never writes into an int target.
                PropertyInfo t = target.GetType().GetProperty(p.Name);
                if (t != null && t.CanWrite && t.PropertyType.IsAssignableFrom(p.PropertyType))
                {
                    t.SetValue(target, p.GetValue(source, null), null);
                }
            }
        }
    }

    public class ViewHelper
    {
        /// <summary>
        /// 用户所在部门及其下级 OU 的编码, 形如 ('a','b'), 供 "catcode in" 使用
        /// </summary>
        public static string GetMyCode(int uid)
        {
            // A missing user and a null department both lead to the empty list.
            object dept = DBHelper.Instance.ExeScalar("select department from users_users where uid=@uid", new SqlParameter("@uid", uid));
            string d = dept == null || dept == DBNull.Value ? "" : dept.ToString();
            // The list starts with '' so it is never an empty IN list: a user with no department
            // gives ('').
            StringBuilder sb = new StringBuilder("(''");
            if (d != "")
            {
                // Matches the department path itself and every path below it. For d = "IT", this
                // matches "IT" and "IT/Desk" but not "ITX".
                DataTable dt = DBHelper.Instance.ExeDataSet("select catcode from v_ou where fullpath=@d or fullpath like @sub",
                    new SqlParameter("@d", d), new SqlParameter("@sub", d + "/%")).Tables[0];
                foreach (DataRow dr in dt.Rows)
                {
                    // Codes are written as SQL string literals with single quotes doubled, because
                    // the result is spliced into SQL text.
                    sb.Append(",'" + dr["catcode"].ToString().Replace("'", "''") + "'");
                }
            }
            sb.Append(")");
            return sb.ToString();
        }
    }

    public class MailHelper
    {
        /// <summary>
        /// 工单回复邮件: template/Mailtemplate_reply.htm 填入工单与最新回复
        /// </summary>
        public static string GetMailContent(int id)
        {
            DataTable dt = DBHelper.Instance.ExeDataSet("select * from helpdesk_lists where id=@id", new SqlParameter("@id", id)).Tables[0];
            // A missing ticket gives an empty mail body.
            if (dt.Rows.Count == 0) return "";
            DataRow r = dt.Rows[0];
            // The latest reply is the one with the highest id.
            object reply = DBHelper.Instance.ExeScalar("select top 1 contents from helplist_reply where ticketid=@id order by id desc", new SqlParameter("@id", id));
            string url = Helper.GetFullUrl("helpdesk/ticket_view.aspx?id=" + id);
            // The template file is read from disk on every call.
            string t = File.ReadAllText(HttpContext.Current.Server.MapPath("~/template/Mailtemplate_reply.htm"));
            // Placeholders are filled by plain string replacement. Ticket fields are HTML-encoded
            // except $submitdate$ and the reply, which is inserted as stored. With no reply, the
            // ticket's own contents are used, encoded.
            return t.Replace("$url$", url)
                .Replace("$id$", id.ToString())
                .Replace("$title$", HttpUtility.HtmlEncode(r["title"].ToString()))
                .Replace("$displayname$", HttpUtility.HtmlEncode(r["contactname"].ToString()))
                .Replace("$deptname$", HttpUtility.HtmlEncode(r["contactdept"].ToString()))
                .Replace("$tel$", HttpUtility.HtmlEncode(r["contacttel"].ToString()))
                .Replace("$email$", HttpUtility.HtmlEncode(r["contactemail"].ToString()))
                .Replace("$priority$", HttpUtility.HtmlEncode(r["priority"].ToString()))
                .Replace("$submitdate$", r["createdate"].ToString())
                .Replace("$class$", HttpUtility.HtmlEncode(r["category1name"] + " / " + r["category2name"] + " / " + r["category3name"]))
                .Replace("$apploginname$", HttpUtility.HtmlEncode(r["username"].ToString()))
                .Replace("$contents$", reply == null || reply == DBNull.Value ? HttpUtility.HtmlEncode(r["contents"].ToString()) : reply.ToString());
        }
    }
}
