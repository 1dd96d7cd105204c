// Stand-in for the WeChat Work (enterprise WeChat) servers that the cn site calls: the API
// host (access token, send an app message, OAuth code -> user id, member details) and the two
// OAuth sign-in pages (mobile authorize and PC QR-code sign-in). Listens on 127.0.0.1; the
// site's settings point the API and sign-in hosts at it.
// Usage: mono WeChatWork.exe <port> <folder> [seed file]
//   <folder> receives each message the site sends, as wechatwork-<n>.json (the request body).
//   The seed file (default: seed.txt beside the exe) names the corp id, secret, agent id and members.
// Endpoints:
//   GET  /cgi-bin/gettoken?corpid=&corpsecret=           -> {errcode, errmsg, access_token, expires_in}
//   POST /cgi-bin/message/send?access_token=             -> {errcode, errmsg, invaliduser}
//   GET  /cgi-bin/user/getuserinfo?access_token=&code=   -> {errcode, errmsg, UserId, DeviceId}
//   GET  /cgi-bin/user/get?access_token=&userid=         -> {errcode, errmsg, userid, name, department, position, mobile, telephone, email}
//   GET  /connect/oauth2/authorize?appid=&redirect_uri=&state=[&userid=]   sign-in page / redirect with ?code=&state=
//   GET  /wwopen/sso/qrConnect?appid=&agentid=&redirect_uri=&state=[&userid=]   the same for PCs
using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Net;
using System.Security.Cryptography;
using System.Text;
using System.Threading;
using System.Web;
using System.Web.Script.Serialization;

static class WeChatWork
{
    class Member
    {
        public string UserId, Name, Position, Mobile, Telephone, Email;
        public int[] Department;
    }

    static string corpId, corpSecret, agentId, folder;
    static readonly Dictionary<string, Member> members = new Dictionary<string, Member>(StringComparer.Ordinal);
    static readonly Dictionary<string, DateTime> tokens = new Dictionary<string, DateTime>();
    static readonly Dictionary<string, Tuple<string, DateTime>> codes = new Dictionary<string, Tuple<string, DateTime>>();
    static readonly object sync = new object();
    static int messageCount;
    static readonly JavaScriptSerializer json = new JavaScriptSerializer();

    static void Main(string[] args)
    {
        int port = args.Length > 0 ? int.Parse(args[0]) : 5081;
        folder = args.Length > 1 ? args[1] : "wechatwork";
        string seed = args.Length > 2 ? args[2] : Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "seed.txt");
        LoadSeed(seed);
        Directory.CreateDirectory(folder);
        messageCount = Directory.GetFiles(folder, "wechatwork-*.json").Length;

        var listener = new HttpListener();
        listener.Prefixes.Add("http://127.0.0.1:" + port + "/");
        listener.Start();
        Console.WriteLine("WeChat Work stand-in on 127.0.0.1:" + port + ", messages in " + Path.GetFullPath(folder));
        while (true)
        {
            HttpListenerContext ctx = listener.GetContext();
            ThreadPool.QueueUserWorkItem(_ => Serve(ctx));
        }
    }

    static void LoadSeed(string path)
    {
        foreach (string raw in File.ReadAllLines(path, Encoding.UTF8))
        {
            string line = raw.Trim();
            if (line == "" || line.StartsWith("#")) continue;
            int eq = line.IndexOf('=');
            if (eq < 0) continue;
            string key = line.Substring(0, eq).Trim(), value = line.Substring(eq + 1).Trim();
            switch (key)
            {
                case "corpid": corpId = value; break;
                case "corpsecret": corpSecret = value; break;
                case "agentid": agentId = value; break;
                case "user":
                    string[] f = value.Split('|');
                    var m = new Member
                    {
                        UserId = f[0],
                        Name = f.Length > 1 ? f[1] : "",
                        Department = (f.Length > 2 ? f[2] : "").Split(new[] { ',' }, StringSplitOptions.RemoveEmptyEntries).Select(int.Parse).ToArray(),
                        Position = f.Length > 3 ? f[3] : "",
                        Mobile = f.Length > 4 ? f[4] : "",
                        Telephone = f.Length > 5 ? f[5] : "",
                        Email = f.Length > 6 ? f[6] : ""
                    };
                    members[m.UserId] = m;
                    break;
            }
        }
    }

    static void Serve(HttpListenerContext ctx)
    {
        try
        {
            var q = ctx.Request.QueryString;
            switch (ctx.Request.Url.AbsolutePath)
            {
                case "/cgi-bin/gettoken": GetToken(ctx, q); break;
                case "/cgi-bin/message/send": SendMessage(ctx, q); break;
                case "/cgi-bin/user/getuserinfo": GetUserInfo(ctx, q); break;
                case "/cgi-bin/user/get": GetUser(ctx, q); break;
                case "/connect/oauth2/authorize":
                case "/wwopen/sso/qrConnect": SignIn(ctx, q); break;
                default: Reply(ctx, 404, "text/plain", "not found"); break;
            }
        }
        catch (Exception ex)
        {
            try { Reply(ctx, 500, "text/plain", ex.Message); } catch { }
        }
    }

    static void GetToken(HttpListenerContext ctx, System.Collections.Specialized.NameValueCollection q)
    {
        if (q["corpid"] != corpId) { Error(ctx, 40013, "invalid corpid"); return; }
        if (q["corpsecret"] != corpSecret) { Error(ctx, 40001, "invalid credential"); return; }
        string token = NewSecret();
        lock (sync) tokens[token] = DateTime.UtcNow.AddSeconds(7200);
        Json(ctx, new Dictionary<string, object> { { "errcode", 0 }, { "errmsg", "ok" }, { "access_token", token }, { "expires_in", 7200 } });
    }

    static bool CheckToken(HttpListenerContext ctx, string token)
    {
        DateTime expires;
        bool known;
        lock (sync) known = token != null && tokens.TryGetValue(token, out expires) && expires > DateTime.UtcNow;
        if (!known) Error(ctx, token == null ? 41001 : 40014, token == null ? "access_token missing" : "invalid access_token");
        return known;
    }

    /// <summary>
    /// Only touser is read, so toparty and totag are ignored: a message sent only to departments or
    /// tags gets 81013 here, while the real API delivers it. Any msgtype is accepted as long as the
    /// body has a key of that name, whereas the real API accepts only its defined message types.
    /// </summary>
    static void SendMessage(HttpListenerContext ctx, System.Collections.Specialized.NameValueCollection q)
    {
        if (!CheckToken(ctx, q["access_token"])) return;
        string body;
        using (var reader = new StreamReader(ctx.Request.InputStream, Encoding.UTF8)) body = reader.ReadToEnd();
        Dictionary<string, object> msg;
        try { msg = json.Deserialize<Dictionary<string, object>>(body); }
        catch (Exception) { Error(ctx, 47001, "data format error"); return; }
        if (msg == null || Convert.ToString(Get(msg, "agentid")) != agentId) { Error(ctx, 40056, "invalid agentid"); return; }
        string touser = Convert.ToString(Get(msg, "touser") ?? "");
        string[] users = touser.Split(new[] { '|' }, StringSplitOptions.RemoveEmptyEntries);
        string[] invalid = users.Where(u => !members.ContainsKey(u)).ToArray();
        if (users.Length == 0 || invalid.Length == users.Length) { Error(ctx, 81013, "user & party & tag all invalid"); return; }
        string msgtype = Convert.ToString(Get(msg, "msgtype") ?? "");
        if (msgtype == "" || !msg.ContainsKey(msgtype)) { Error(ctx, 40008, "invalid message type"); return; }

        int n = Interlocked.Increment(ref messageCount);
        File.WriteAllText(Path.Combine(folder, "wechatwork-" + n.ToString("D5") + ".json"), body, new UTF8Encoding(false));
        Json(ctx, new Dictionary<string, object> { { "errcode", 0 }, { "errmsg", "ok" }, { "invaliduser", string.Join("|", invalid) } });
    }

    static void GetUserInfo(HttpListenerContext ctx, System.Collections.Specialized.NameValueCollection q)
    {
        if (!CheckToken(ctx, q["access_token"])) return;
        string code = q["code"] ?? "";
        Tuple<string, DateTime> entry;
        lock (sync)
        {
            if (codes.TryGetValue(code, out entry)) codes.Remove(code);  // a code is good once
        }
        if (entry == null || entry.Item2 < DateTime.UtcNow) { Error(ctx, 40029, "invalid code"); return; }
        Json(ctx, new Dictionary<string, object> { { "errcode", 0 }, { "errmsg", "ok" }, { "UserId", entry.Item1 }, { "DeviceId", "" } });
    }

    static void GetUser(HttpListenerContext ctx, System.Collections.Specialized.NameValueCollection q)
    {
        if (!CheckToken(ctx, q["access_token"])) return;
        Member m;
        if (!members.TryGetValue(q["userid"] ?? "", out m)) { Error(ctx, 60111, "userid not found"); return; }
        // Only these fields come back, and status is fixed at 1 for every member. The real API
        // reports each member's actual state, such as disabled or not yet activated, and returns
        // more fields, such as gender and avatar.
        Json(ctx, new Dictionary<string, object>
        {
            { "errcode", 0 }, { "errmsg", "ok" }, { "userid", m.UserId }, { "name", m.Name },
            { "department", m.Department }, { "position", m.Position }, { "mobile", m.Mobile },
            { "telephone", m.Telephone }, { "email", m.Email }, { "status", 1 }
        });
    }

    // The sign-in page: the person picks who they are (a real client would know); then the
    // browser goes back to redirect_uri with a one-time code for that member.
    static void SignIn(HttpListenerContext ctx, System.Collections.Specialized.NameValueCollection q)
    {
        string redirect = q["redirect_uri"];
        // redirect_uri is used as given, without the real service's check against the app's
        // trusted domain, and agentid and scope are ignored.
        if (q["appid"] != corpId) { Reply(ctx, 400, "text/plain; charset=utf-8", "invalid appid"); return; }
        if (string.IsNullOrEmpty(redirect)) { Reply(ctx, 400, "text/plain; charset=utf-8", "redirect_uri missing"); return; }
        string userid = q["userid"];
        if (string.IsNullOrEmpty(userid))
        {
            var page = new StringBuilder("<!DOCTYPE html><html><head><meta charset=\"utf-8\"><title>WeChat Work sign-in</title></head><body><h3>Sign in as</h3><ul>");
            foreach (Member m in members.Values)
            {
                string url = ctx.Request.Url.PathAndQuery + "&userid=" + HttpUtility.UrlEncode(m.UserId);
                page.Append("<li><a href=\"" + HttpUtility.HtmlAttributeEncode(url) + "\">" + HttpUtility.HtmlEncode(m.Name + " (" + m.UserId + ")") + "</a></li>");
            }
            page.Append("</ul></body></html>");
            Reply(ctx, 200, "text/html; charset=utf-8", page.ToString());
            return;
        }
        if (!members.ContainsKey(userid)) { Reply(ctx, 404, "text/plain; charset=utf-8", "no such member"); return; }
        string code = NewSecret();
        lock (sync) codes[code] = Tuple.Create(userid, DateTime.UtcNow.AddMinutes(5));
        string target = redirect + (redirect.Contains("?") ? "&" : "?") + "code=" + code + "&state=" + HttpUtility.UrlEncode(q["state"] ?? "");
        ctx.Response.Redirect(target);
        ctx.Response.Close();
    }

    static object Get(Dictionary<string, object> d, string key)
    {
        object v;
        return d.TryGetValue(key, out v) ? v : null;
    }

    static string NewSecret()
    {
        byte[] b = new byte[24];
        using (var rng = RandomNumberGenerator.Create()) rng.GetBytes(b);
        return BitConverter.ToString(b).Replace("-", "").ToLowerInvariant();
    }

    static void Error(HttpListenerContext ctx, int errcode, string errmsg)
    {
        Json(ctx, new Dictionary<string, object> { { "errcode", errcode }, { "errmsg", errmsg } });
    }

    static void Json(HttpListenerContext ctx, object value)
    {
        Reply(ctx, 200, "application/json; charset=utf-8", json.Serialize(value));
    }

    static void Reply(HttpListenerContext ctx, int status, string contentType, string text)
    {
        byte[] data = Encoding.UTF8.GetBytes(text);
        ctx.Response.StatusCode = status;
        ctx.Response.ContentType = contentType;
        ctx.Response.ContentLength64 = data.Length;
        ctx.Response.OutputStream.Write(data, 0, data.Length);
        ctx.Response.Close();
    }
}
