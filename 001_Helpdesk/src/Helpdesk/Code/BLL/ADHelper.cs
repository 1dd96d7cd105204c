/*
 * Reads the directory connection settings from the first non-blank line of app_data/ad.xml. It
 * runs subtree searches against that directory and turns the results into user records, computer
 * records or rows of the ad_ou table. Every query is built by Searcher and read to the end by
 * Find, which closes the connection before returning, so callers get plain lists rather than live
 * result collections. Login finds an account's DN through the configured query account, then binds
 * again as that DN with the given password. InsertOuToDb rebuilds ad_ou from the directory's OU
 * tree, and GenDeptFullPath recomputes its fullpath column from the stored parent links.
 */
using System;
using System.Collections.Generic;
using System.Data;
using System.Data.SqlClient;
using System.DirectoryServices;
using System.IO;
using System.Linq;
using System.Reflection;
using System.Web;

namespace Helpdesk.BLL
{
    /// <summary>
    /// User record filled by ToUser; every attribute property holds the first value of the matching
    /// attribute, or an empty string when none of its fallback attributes is present.
    /// </summary>
    public class ADUserInfo
    {
        public string Username { get; set; }
        public string DisplayName { get; set; }
        public string Email { get; set; }
        public string Tel { get; set; }
        public string Fax { get; set; }
        public string Mobile { get; set; }
        public string Office { get; set; }
        public string City { get; set; }
        public string Title { get; set; }
        public string Department { get; set; }
        public string Company { get; set; }
        public string ADPath { get; set; }
    }

    /// <summary>
    /// Computer record filled by GetAllAdPcs; whencreated and Lastlogon are the text produced by
    /// Time, so they are null when the value is absent, non-positive or unparseable.
    /// </summary>
    public class ADPCInfo
    {
        public string Pcname { get; set; }
        public string OS { get; set; }
        public string whencreated { get; set; }
        public string Lastlogon { get; set; }
        public string AdPath { get; set; }
    }

    public class ADLogs
    {
        /// <summary>
        /// Writes through HelpdeskHelper.InsertLog with "AD" as its first argument for every entry
        /// from this class.
        /// </summary>
        public static void AddLogs(string title, string contents)
        {
            HelpdeskHelper.InsertLog("AD", title, contents);
        }
    }

    /// <summary>
    /// 域 (LDAP) 访问. app_data/ad.xml 每行: LDAP 路径;区域名;查询账户;密码 (首行为所用的域)
    /// </summary>
    public class ADHelper
    {
        private static string[] Config()
        {
            string file = HttpContext.Current.Server.MapPath("~/app_data/ad.xml");
            foreach (string line in File.ReadAllLines(file))
            {
                if (line.Trim() != "")
                {
                    string[] a = line.Split(';');
                    Array.Resize(ref a, 4);
                    // Array.Resize fills the padded slots with null, which this turns into "".
                    for (int i = 0; i < a.Length; i++) a[i] = (a[i] ?? "").Trim();
                    return a;
                }
            }
            throw new Exception("app_data/ad.xml 未配置");
        }

        /// <summary>
        /// With no query account, the entry carries only the path and the library's default
        /// credentials. Otherwise it binds with the account and password from fields three and
        /// four, using AuthenticationTypes.None, a simple bind.
        /// </summary>
        public static DirectoryEntry getRootDe()
        {
            string[] c = Config();
            if (c[2] == "") return new DirectoryEntry(c[0]);
            return new DirectoryEntry(c[0], c[2], c[3], AuthenticationTypes.None);
        }

        /// <summary>
        /// A nonzero PageSize turns on paged searching, so FindAll keeps requesting pages of 500
        /// and can return more entries than the server's per-query limit. The searcher owns its
        /// connection, so its result must go through Find or Close.
        /// </summary>
        private static DirectorySearcher Searcher(string filter)
        {
            DirectorySearcher ds = new DirectorySearcher(getRootDe());
            ds.Filter = filter;
            ds.PageSize = 500;
            ds.SearchScope = SearchScope.Subtree;
            return ds;
        }

        /// <summary>
        /// 执行查询, 取出全部结果后关闭其连接 (Mono 的 LDAP 客户端: 未关闭的连接留给终结器关闭, 在终结器线程上出错即结束进程)
        /// </summary>
        private static List<SearchResult> Find(DirectorySearcher ds)
        {
            try
            {
                // ToList reads every page before the finally block closes the connection; a lazily
                // enumerated result would be read after Close.
                return ds.FindAll().Cast<SearchResult>().ToList();
            }
            finally
            {
                Close(ds);
            }
        }

        /// <summary>
        /// 关闭查询的连接. Mono 关闭以账户绑定的连接时先发 unbind 并关闭流, 与其读线程的退出相竞争
        /// (NullReferenceException, 读线程上的 ObjectDisposedException); 先以匿名重新绑定, 关闭便不发 unbind
        /// </summary>
        public static void Close(DirectorySearcher ds)
        {
            FieldInfo f = typeof(DirectorySearcher).GetField("_conn", BindingFlags.NonPublic | BindingFlags.Instance);   // 仅 Mono 有
            // On runtimes without the _conn field, f is null, so conn stays null and only Dispose
            // runs.
            object conn = f == null ? null : f.GetValue(ds);
            try
            {
                if (conn != null && (bool)conn.GetType().GetProperty("Connected").GetValue(conn, null))
                    conn.GetType().GetMethod("Bind", new Type[] { typeof(string), typeof(string) }).Invoke(conn, new object[] { null, null });
            }
            catch (TargetInvocationException) { }   // 连接已断开
            ds.Dispose();
        }

        /// <summary>
        /// Escapes LDAP filter metacharacters so user text is matched literally. The backslash is
        /// replaced first; otherwise the backslashes added by the later replacements would be
        /// escaped again. Example: "a*(b)" becomes "a\2a\28b\29", and null becomes "".
        /// </summary>
        public static string Escape(string value)
        {
            return (value ?? "").Replace("\\", "\\5c").Replace("*", "\\2a").Replace("(", "\\28").Replace(")", "\\29").Replace("\0", "\\00");
        }

        /// <summary>
        /// Tries the attribute names in order and returns the first value of the first one present
        /// as text; multi-valued attributes yield only their first value, and "" comes back when
        /// none matches. Prop(r, "displayName", "cn") falls back to cn when displayName is missing.
        /// </summary>
        private static string Prop(SearchResult r, params string[] names)
        {
            foreach (string n in names)
            {
                if (r.Properties.Contains(n) && r.Properties[n].Count > 0 && r.Properties[n][0] != null)
                {
                    return r.Properties[n][0].ToString();
                }
            }
            return "";
        }

        /// <summary>
        /// 域中的时间 (通用时间 20240105100000Z 或 lastLogon 的 FILETIME 数值) 写成 yyyy-MM-dd HH:mm:ss, 本地时间
        /// </summary>
        public static string Time(string value)
        {
            value = (value ?? "").Trim();
            long filetime;
            DateTime t;
            // A purely numeric value is taken as a FILETIME, a count of 100-ns ticks since 1601
            // UTC, and FromFileTime converts it to local time.
            if (long.TryParse(value, out filetime))
            {
                // Zero is what the attribute holds when no time was recorded, so non-positive
                // values give null instead of the year 1601.
                if (filetime <= 0) return null;
                t = DateTime.FromFileTime(filetime);
            }
            else if (DateTime.TryParseExact(value.Replace(".0Z", "Z"), new string[] { "yyyyMMddHHmmss'Z'", "yyyyMMddHHmmss" },
                System.Globalization.CultureInfo.InvariantCulture,
                System.Globalization.DateTimeStyles.AssumeUniversal | System.Globalization.DateTimeStyles.AdjustToUniversal, out t))
            {
                // A trailing ".0Z" is removed before matching, so both "yyyyMMddHHmmssZ" and
                // "yyyyMMddHHmmss.0Z" forms parse. AssumeUniversal with AdjustToUniversal leaves t
                // in UTC, and only this line shifts it to local time.
                t = t.ToLocalTime();
            }
            else if (!DateTime.TryParse(value, out t))
            {
                // Falls back to a culture-dependent general parse; anything still unreadable gives
                // null.
                return null;
            }
            return t.ToString("yyyy-MM-dd HH:mm:ss");
        }

        /// <summary>
        /// Matches entries of either object class, which is why lookups below test both
        /// sAMAccountName and uid.
        /// </summary>
        const string UserFilter = "(|(objectClass=user)(objectClass=inetOrgPerson))";

        /// <summary>
        /// 以域账户验证: 先查出账户的 DN, 再以 DN 和密码绑定
        /// </summary>
        public static bool Login(string username, string password)
        {
            // An empty password is refused before any bind; in LDAP, a simple bind with a DN and
            // an empty password is an unauthenticated bind and can succeed.
            if (string.IsNullOrEmpty(username) || string.IsNullOrEmpty(password)) return false;
            try
            {
                string name = username.Contains("\\") ? username.Substring(username.LastIndexOf('\\') + 1) : username;
                // The name is escaped so characters such as * cannot widen the match; if several
                // entries match, only the first is checked.
                SearchResult r = Find(Searcher("(&" + UserFilter + "(|(sAMAccountName=" + Escape(name) + ")(uid=" + Escape(name) + ")))")).FirstOrDefault();
                if (r == null) return false;
                string dn = Prop(r, "distinguishedName", "dn");
                if (dn == "") dn = r.Path.Substring(r.Path.LastIndexOf('/') + 1);
                // Constructing the entry does not contact the server; the bind happens on the
                // search below.
                DirectoryEntry de = new DirectoryEntry(Config()[0], dn, password, AuthenticationTypes.None);
                // 以该账户读一次根条目: 密码错误时绑定失败, 抛出异常
                Find(new DirectorySearcher(de, "(objectClass=*)", new string[] { "objectClass" }, SearchScope.Base));
                return true;
            }
            catch
            {
                // Any failure, including a missing account, a failed bind, missing configuration
                // or a network error, is reported as false.
                return false;
            }
        }

        /// <summary>
        /// Each field falls back across attribute names used by the two object classes: displayName
        /// to cn, department to departmentNumber to ou, company to o.
        /// </summary>
        private static ADUserInfo ToUser(SearchResult r)
        {
            ADUserInfo u = new ADUserInfo();
            u.Username = Prop(r, "sAMAccountName", "uid");
            u.DisplayName = Prop(r, "displayName", "cn");
            u.Email = Prop(r, "mail");
            u.Tel = Prop(r, "telephoneNumber");
            u.Fax = Prop(r, "facsimileTelephoneNumber");
            u.Mobile = Prop(r, "mobile");
            u.Office = Prop(r, "physicalDeliveryOfficeName");
            u.City = Prop(r, "l");
            u.Title = Prop(r, "title");
            u.Department = Prop(r, "department", "departmentNumber", "ou");
            u.Company = Prop(r, "company", "o");
            u.ADPath = r.Path;
            return u;
        }

        /// <summary>
        /// Matches the escaped text as a substring of four name attributes. Unlike GetAllAdUsers,
        /// it keeps entries whose username is empty.
        /// </summary>
        public static List<ADUserInfo> SearchAdUsers(string search)
        {
            string s = Escape(search);
            List<ADUserInfo> list = new List<ADUserInfo>();
            foreach (SearchResult r in Find(Searcher("(&" + UserFilter + "(|(sAMAccountName=*" + s + "*)(uid=*" + s + "*)(cn=*" + s + "*)(displayName=*" + s + "*)))")))
            {
                list.Add(ToUser(r));
            }
            return list;
        }

        public static List<ADUserInfo> GetAllAdUsers()
        {
            List<ADUserInfo> list = new List<ADUserInfo>();
            foreach (SearchResult r in Find(Searcher(UserFilter)))
            {
                ADUserInfo u = ToUser(r);
                // Entries with neither sAMAccountName nor uid are skipped.
                if (u.Username != "") list.Add(u);
            }
            return list;
        }

        public static List<ADPCInfo> GetAllAdPcs()
        {
            List<ADPCInfo> list = new List<ADPCInfo>();
            // OS falls back to description, the creation time to createTimestamp, and the last
            // logon to modifyTimestamp when the first attribute is missing.
            foreach (SearchResult r in Find(Searcher("(|(objectClass=computer)(objectClass=device))")))
            {
                ADPCInfo p = new ADPCInfo();
                p.Pcname = Prop(r, "cn");
                p.OS = Prop(r, "operatingSystem", "description");
                p.whencreated = Time(Prop(r, "whenCreated", "createTimestamp"));
                p.Lastlogon = Time(Prop(r, "lastLogon", "modifyTimestamp"));
                p.AdPath = r.Path;
                list.Add(p);
            }
            return list;
        }

        /// <summary>
        /// 由 DN (或 LDAP 路径) 取出 OU 路径, 自上而下以 / 连接: CN=a,OU=IT,OU=HQ,DC=x 得 HQ/IT
        /// </summary>
        public static string ParseOUFromDN(string dn)
        {
            // Text up to the last "/" is removed, so an LDAP path works as well as a bare DN. A
            // null input gives "", and so does a DN with no OU parts.
            dn = dn ?? "";
            int slash = dn.LastIndexOf('/');
            if (slash >= 0) dn = dn.Substring(slash + 1);
            List<string> ous = new List<string>();
            foreach (string part in dn.Split(','))
            {
                string p = part.Trim();
                if (p.StartsWith("OU=", StringComparison.OrdinalIgnoreCase))
                {
                    // A DN lists the leaf first, so inserting each OU at the front reverses the
                    // order into a top-down path. The "OU=" test ignores case.
                    ous.Insert(0, p.Substring(3));
                }
            }
            return string.Join("/", ous.ToArray());
        }

        /// <summary>
        /// 把域中的 OU 写入 ad_ou (catcode, 上级 pcatcode, 名称, 全路径)
        /// </summary>
        public static void InsertOuToDb()
        {
            List<string> paths = new List<string>();
            foreach (SearchResult r in Find(Searcher("(objectClass=organizationalUnit)")))
            {
                string full = ParseOUFromDN(r.Path);
                // Duplicate paths are added once, and entries that yield no OU path are skipped.
                if (full != "" && !paths.Contains(full)) paths.Add(full);
            }
            // Sorting by depth, then ordinally, inserts every parent before its children, so its
            // code is already in codes when a child looks it up: "HQ" (depth 1) comes before
            // "HQ/IT" (depth 2).
            paths.Sort((a, b) => a.Split('/').Length != b.Split('/').Length ? a.Split('/').Length - b.Split('/').Length : string.CompareOrdinal(a, b));

            Dictionary<string, string> codes = new Dictionary<string, string>();
            // The table is emptied first, and every run gives each OU a new GUID as its catcode.
            DBHelper.Instance.ExeNonquery("delete from ad_ou");
            foreach (string full in paths)
            {
                string code = Guid.NewGuid().ToString();
                int i = full.LastIndexOf('/');
                // Top-level OUs, and any OU whose parent path has no row, get Guid.Empty as
                // pcatcode, the same value as AssetHelper.ROOT.
                string parent = i < 0 ? Guid.Empty.ToString() : (codes.ContainsKey(full.Substring(0, i)) ? codes[full.Substring(0, i)] : Guid.Empty.ToString());
                string name = i < 0 ? full : full.Substring(i + 1);
                codes[full] = code;
                DBHelper.Instance.ExeNonquery("insert into ad_ou(catcode,pcatcode,deptname,fullpath) values(@catcode,@pcatcode,@deptname,@fullpath)",
                    new SqlParameter("@catcode", code), new SqlParameter("@pcatcode", parent),
                    new SqlParameter("@deptname", name), new SqlParameter("@fullpath", full));
            }
        }

        /// <summary>
        /// 按上级链重算 ad_ou 的全路径
        /// </summary>
        public void GenDeptFullPath()
        {
            // Walks pcatcode links upward, putting each ancestor's name in front of the path,
            // until it reaches a code that is not in the table, such as Guid.Empty. IT under HQ
            // under the root gives "HQ/IT". The guard stops after 100 steps, so a cycle in the
            // parent links cannot loop forever. One update is issued per row.
            DataTable dt = DBHelper.Instance.ExeDataSet("select catcode,pcatcode,deptname from ad_ou").Tables[0];
            Dictionary<string, DataRow> byCode = new Dictionary<string, DataRow>();
            foreach (DataRow dr in dt.Rows) byCode[dr["catcode"].ToString()] = dr;
            foreach (DataRow dr in dt.Rows)
            {
                string path = dr["deptname"].ToString();
                DataRow cur = dr;
                int guard = 0;
                while (byCode.ContainsKey(cur["pcatcode"].ToString()) && guard++ < 100)
                {
                    cur = byCode[cur["pcatcode"].ToString()];
                    path = cur["deptname"] + "/" + path;
                }
                DBHelper.Instance.ExeNonquery("update ad_ou set fullpath=@fullpath where catcode=@catcode",
                    new SqlParameter("@fullpath", path), new SqlParameter("@catcode", dr["catcode"].ToString()));
            }
        }
    }
}
