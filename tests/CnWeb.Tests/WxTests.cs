using System;
using System.Collections.Generic;
using System.Diagnostics;
using System.IO;
using System.Linq;
using System.Net;
using System.Security.Cryptography;
using System.Text;
using System.Text.RegularExpressions;
using System.Xml.Linq;
using WebHost;
using Xunit;

namespace CnWeb.Tests
{
    /// <summary>
    /// Signing in through WeChat Work, its callback URL check and department tree;
    /// the WeChat Work notice of a ticket reply.
    /// </summary>
    public class WxTests
    {
        /// <summary>Opens GetCode_qywx as the browser does, signs in as <paramref name="userid"/> on the WeChat Work stand-in and lands on the site.</summary>
        internal static void SignIn(SiteClient s, string userid, bool pc = false)
        {
            Outside.Start();
            Uri site = new Uri(s.Url, "/");
            s.Get("/wx/GetCode_qywx.aspx" + (pc ? "?ispc=1" : ""));
            Assert.Equal(5081, s.Url.Port);   // the stand-in's sign-in page, named in app_data/qywx.xml
            Assert.Contains(pc ? "/wwopen/sso/qrConnect" : "/connect/oauth2/authorize", s.Url.AbsolutePath);
            Outside.Return(s, site, userid);
        }

        [Fact]
        public void A_member_signs_in_through_WeChat_Work_and_lands_signed_in_with_the_members_details()
        {
            SiteClient s = Site.Open();
            SignIn(s, "zhangsan");
            Assert.EndsWith("/helpdesk/Default.aspx", s.Url.AbsolutePath);
            Assert.Contains("您好, 张三", Site.Text(s));

            s.Get("/MyProfile.aspx");
            Assert.Equal("zhangsan@localhost", s.Field("email"));
            Assert.Equal("IT", s.Field("department"));   // WeChat Work department 2 is IT in qywx_dept
            Assert.Equal("010-1001", s.Field("tel"));
        }

        [Fact]
        public void On_a_PC_the_QR_sign_in_is_used_and_the_remembered_member_signs_in_again_without_WeChat_Work()
        {
            SiteClient s = Site.Open();
            SignIn(s, "lisi", pc: true);
            Assert.Contains("您好, 李四", Site.Text(s));

            SiteClient again = Site.Open();
            foreach (Cookie c in s.Cookies.GetCookies(new Uri("http://127.0.0.1:" + Site.Port + "/")))
                if (c.Name == "qywxusername") again.Cookies.Add(c);
            again.Get("/wx/AutoLogin_Qywx.aspx");
            Assert.EndsWith("/helpdesk/Default.aspx", again.Url.AbsolutePath);
            Assert.Contains("您好, 李四", Site.Text(again));
        }

        static string CallbackUrl(string page, string token, string signWith, string echo)
        {
            XElement cfg = XElement.Load(Path.Combine(SiteClient.RepoRoot(), "001_Helpdesk", "src", "Helpdesk", "app_data", "qywx.xml"));
            Func<string, string> key = n => cfg.Elements("config").First(e => (string)e.Element("name") == n).Element("value").Value;
            string echostr = Outside.WxEncrypt(key(page == "check_qywx_server" ? "Event_AESKey" : "Msg_AESKey"), key("CorpID"), echo);
            string timestamp = "1700000000", nonce = "n" + Guid.NewGuid().ToString("N").Substring(0, 8);
            string signature = Outside.WxSignature(key(signWith), timestamp, nonce, echostr);
            return "/wx/" + page + ".aspx?msg_signature=" + signature + "&timestamp=" + timestamp + "&nonce=" + nonce + "&echostr=" + Uri.EscapeDataString(echostr);
        }

        [Fact]
        public void The_callback_check_answers_the_echo_of_a_correctly_signed_request_and_nothing_to_a_wrong_signature()
        {
            SiteClient s = Site.Open();
            s.Get(CallbackUrl("check_qywx_server", "Event_Token", "Event_Token", "echo-4711"));
            Assert.Equal("echo-4711", s.Html.Trim());

            string url = CallbackUrl("check_qywx_server", "Event_Token", "Event_Token", "echo-4712");
            s.Get(Regex.Replace(url, "msg_signature=[0-9a-f]+", "msg_signature=" + new string('0', 40)));
            Assert.DoesNotContain("echo-4712", s.Html);
        }

        [Fact]
        public void The_application_callback_checks_with_the_message_token_not_the_event_token()
        {
            SiteClient s = Site.Open();
            s.Get(CallbackUrl("check_qywx_server_app", "Msg_Token", "Msg_Token", "app-echo-1"));
            Assert.Equal("app-echo-1", s.Html.Trim());

            s.Get(CallbackUrl("check_qywx_server_app", "Msg_Token", "Event_Token", "app-echo-2"));
            Assert.DoesNotContain("app-echo-2", s.Html);
        }

        [Fact]
        public void Wx_Dept_shows_the_WeChat_Work_departments_under_the_root()
        {
            SiteClient s = Site.LogIn("admin", "admin");
            s.Get("/admin/Wx_Dept.aspx");
            string text = Site.Text(s);
            Assert.Contains("Root", text);
            Assert.Matches("IT\\(\\d+\\)", text);
            Assert.Matches("财务部\\(\\d+\\)", text);
            Assert.Contains("Qywx_Dept_Users.aspx?root=公司/IT", WebUtility.HtmlDecode(s.Html));
            s.Get("/admin/Qywx_Dept_Users.aspx?root=公司/IT");   // the department's users: the seed's administrator
            Assert.Contains("admin Administrator IT", Site.Text(s));
        }

        [Fact]
        public void A_supporters_reply_reaches_the_ticket_owner_on_WeChat_Work_when_notices_are_on()
        {
            SiteClient user = Outside.SwitchedOn();
            SignIn(user, "zhangsan");
            int id = Outside.NewTicket(user, "Mail of zhangsan " + Guid.NewGuid().ToString("N").Substring(0, 6));

            SiteClient admin = Outside.SwitchedOnAdmin();
            DateTime before = DateTime.UtcNow.AddSeconds(-1);
            admin.Get("/Api/Ticket_Reply_Op.aspx?id=" + id + "&cnt=" + Uri.EscapeDataString("restart it") + "&title=" + Uri.EscapeDataString("Mail"));

            string message = Outside.Messages(Outside.WxMessages, before).FirstOrDefault(m => m.Contains("TicketID:" + id + "】"));
            Assert.NotNull(message);
            Assert.Contains("\"touser\":\"zhangsan\"", message);
            Assert.Contains("\"agentid\":1000002", message);
        }

        [Fact]
        public void No_WeChat_Work_notice_is_sent_while_notices_are_off()
        {
            SiteClient user = Site.Open();
            SignIn(user, "zhangsan");
            int id = Outside.NewTicket(user, "Screen of zhangsan " + Guid.NewGuid().ToString("N").Substring(0, 6));

            SiteClient admin = Site.LogIn("admin", "admin");
            DateTime before = DateTime.UtcNow.AddSeconds(-1);
            admin.Get("/Api/Ticket_Reply_Op.aspx?id=" + id + "&cnt=" + Uri.EscapeDataString("done") + "&title=" + Uri.EscapeDataString("Screen"));
            Assert.Equal(200, admin.Status);

            Assert.DoesNotContain(Outside.Messages(Outside.WxMessages, before), m => m.Contains("TicketID:" + id + "】"));
            Assert.DoesNotContain(Outside.Messages(Outside.DdMessages, before), m => m.Contains("TicketID:" + id + "】"));
        }
    }

    /// <summary>
    /// The outside servers these tests need (the WeChat Work and DingTalk stand-ins, the directory on slapd), and a second
    /// instance of the site on 127.0.0.1:8096 whose settings have directory login and both notices switched on (the keys
    /// isusead, is_qywx_notice and is_dd_notice of web.config, as an administrator sets them), serving the same files and database.
    /// </summary>
    static class Outside
    {
        public const int SwitchedOnPort = 8096;
        static readonly object gate = new object();
        static bool started, switchedOn;

        static string Tmp { get { return Environment.GetEnvironmentVariable("TMPDIR") ?? "/tmp"; } }
        /// <summary>Where the stand-ins started with their defaults keep what the site sends.</summary>
        public static string WxMessages { get { return Path.Combine(Tmp, "wechatwork"); } }
        public static string DdMessages { get { return Path.Combine(Tmp, "dingtalk"); } }

        static void Run(string script, string args, IDictionary<string, string> env = null)
        {
            ProcessStartInfo psi = new ProcessStartInfo("bash", (script == "" ? "" : "\"" + Path.Combine(SiteClient.RepoRoot(), script) + "\" ") + args)
            { UseShellExecute = false, RedirectStandardOutput = true, RedirectStandardError = true };
            if (env != null) foreach (var e in env) psi.EnvironmentVariables[e.Key] = e.Value;
            using (Process p = Process.Start(psi))
            {
                var err = p.StandardError.ReadToEndAsync();
                string output = p.StandardOutput.ReadToEnd() + err.Result;
                p.WaitForExit();
                if (p.ExitCode != 0) throw new InvalidOperationException(script + " failed: " + output);
            }
        }

        public static void Start()
        {
            lock (gate)
            {
                if (started) return;
                Run("stubs/WeChatWork/start.sh", "");
                Run("stubs/DingTalk/start.sh", "");
                Run("stubs/Ldap/start-ldap.sh", "3389");   // the port app_data/ad.xml names
                started = true;
            }
        }

        public static SiteClient SwitchedOn()
        {
            Start();
            lock (gate)
            {
                if (!switchedOn)
                {
                    string site = Path.Combine(SiteClient.RepoRoot(), "001_Helpdesk", "src", "Helpdesk");
                    string run = Path.Combine(SiteClient.RepoRoot(), ".run", "cn-switched-on");
                    string root = Path.Combine(run, "root");
                    Directory.CreateDirectory(root);
                    // the site's files as links, its web.config as a copy with the three settings on
                    Run("", "-c 'for f in \"$0\"/*; do n=\"${f##*/}\"; [ \"$n\" = web.config ] || ln -sfn \"$f\" \"$1/$n\"; done' \"" + site + "\" \"" + root + "\"");
                    string config = File.ReadAllText(Path.Combine(site, "web.config"));
                    foreach (string key in new[] { "isusead", "is_qywx_notice", "is_dd_notice" })
                        config = Regex.Replace(config, "(key=\"" + key + "\"\\s+value=\")[^\"]*\"", "${1}1\"");
                    File.WriteAllText(Path.Combine(root, "web.config"), config);
                    Run("stubs/WebHost/start-site.sh", "cn " + SwitchedOnPort, new Dictionary<string, string> { { "SITE_ROOT", root }, { "WEBHOST_RUN", run } });
                    switchedOn = true;
                }
            }
            return new SiteClient("http://127.0.0.1:" + SwitchedOnPort + "/");
        }

        /// <summary>The administrator, signed in on the switched-on instance with the directory password.</summary>
        public static SiteClient SwitchedOnAdmin()
        {
            SiteClient s = SwitchedOn();
            s.Get("/login.aspx");
            s.Submit(new Dictionary<string, string> { { "txt_username", "admin" }, { "txt_pwd", "Admin1" } }, "Button1");
            Assert.EndsWith("/helpdesk/Default.aspx", s.Url.AbsolutePath);
            return s;
        }

        /// <summary>On a stand-in's sign-in page (the last page of <paramref name="s"/>), picks the member; the stand-in hands
        /// the browser back to the address of the site's settings with a code, which the browser takes to <paramref name="site"/>
        /// (the address in the settings names the README's port).</summary>
        public static void Return(SiteClient s, Uri site, string userid)
        {
            Match link = Regex.Match(s.Html, "href=\"([^\"]*userid=" + Regex.Escape(userid) + ")\"");
            Assert.True(link.Success, "the sign-in page offers " + userid);
            HttpWebRequest req = (HttpWebRequest)WebRequest.Create(new Uri(s.Url, WebUtility.HtmlDecode(link.Groups[1].Value)));
            req.AllowAutoRedirect = false;
            string location;
            using (HttpWebResponse resp = (HttpWebResponse)req.GetResponse()) location = resp.Headers["Location"];
            Assert.NotNull(location);
            Assert.Contains("code=", location);
            s.Get(new Uri(site, new Uri(location).PathAndQuery).AbsoluteUri);
        }

        /// <summary>Files a ticket on the new-ticket page as the signed-in user and returns its id from my tickets.</summary>
        public static int NewTicket(SiteClient s, string title)
        {
            s.Get("/helpdesk/ticket_new.aspx");
            s.Submit(new Dictionary<string, string> { { "txt_title", title }, { "txt_contents", "details of " + title }, { "txt_contacttel", "555" } }, "Button1");
            Assert.Contains("提交成功", Site.Alerts(s));
            s.Get("/helpdesk/Ticket_my.aspx");
            Match m = Regex.Match(s.Html, "ticket_view\\.aspx\\?id=(\\d+)\">" + Regex.Escape(title) + "<");
            Assert.True(m.Success, "the new ticket is listed in my tickets");
            return int.Parse(m.Groups[1].Value);
        }

        /// <summary>The messages a stand-in stored since <paramref name="since"/>.</summary>
        public static List<string> Messages(string folder, DateTime since)
        {
            if (!Directory.Exists(folder)) return new List<string>();
            return Directory.GetFiles(folder, "*.json").Where(f => File.GetLastWriteTimeUtc(f) >= since)
                .Select(f => File.ReadAllText(f, Encoding.UTF8)).ToList();
        }

        /// <summary>The callback's signature as WeChat Work computes it: SHA1 over the sorted token, timestamp, nonce and text.</summary>
        public static string WxSignature(string token, string timestamp, string nonce, string encrypted)
        {
            string[] parts = { token, timestamp, nonce, encrypted };
            Array.Sort(parts, StringComparer.Ordinal);
            using (SHA1 sha = SHA1.Create())
                return string.Concat(sha.ComputeHash(Encoding.ASCII.GetBytes(string.Concat(parts))).Select(b => b.ToString("x2")));
        }

        /// <summary>What WeChat Work sends as echostr: AES-256-CBC (key from the EncodingAESKey, IV its first 16 bytes, PKCS#7 to 32 bytes)
        /// of 16 random bytes, the message length (4 bytes, big-endian), the message and the corp id.</summary>
        public static string WxEncrypt(string encodingAesKey, string corpId, string text)
        {
            byte[] key = Convert.FromBase64String(encodingAesKey + "=");
            byte[] msg = Encoding.UTF8.GetBytes(text), corp = Encoding.UTF8.GetBytes(corpId);
            List<byte> plain = new List<byte>(Guid.NewGuid().ToByteArray());
            plain.AddRange(new[] { (byte)(msg.Length >> 24), (byte)(msg.Length >> 16), (byte)(msg.Length >> 8), (byte)msg.Length });
            plain.AddRange(msg);
            plain.AddRange(corp);
            int pad = 32 - plain.Count % 32;
            plain.AddRange(Enumerable.Repeat((byte)pad, pad));
            using (Aes aes = Aes.Create())
            {
                aes.Mode = CipherMode.CBC;
                aes.Padding = PaddingMode.None;
                aes.Key = key;
                aes.IV = key.Take(16).ToArray();
                using (ICryptoTransform enc = aes.CreateEncryptor())
                    return Convert.ToBase64String(enc.TransformFinalBlock(plain.ToArray(), 0, plain.Count));
            }
        }
    }
}
