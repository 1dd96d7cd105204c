// Stand-in for the DingTalk servers that the cn site calls: the sign-in page, the new API host
// (user access token from a sign-in code, the signed-in user's own record) and the old API
// host (app access token, union id -> user id, user details, work notices). Listens on
// 127.0.0.1; the site's settings point the sign-in, new and old API hosts at it.
// Usage: mono DingTalk.exe <port> <folder> [seed file]
//   <folder> receives each work notice the site sends, as dingtalk-<n>.json (the request body).
//   The seed file (default: seed.txt beside the exe) names the app key, secret, agent id and members.
// Endpoints:
//   GET  /oauth2/auth?client_id=&redirect_uri=&state=[&userid=]    sign-in page / redirect with ?code=&authCode=&state=
//   POST /v1.0/oauth2/userAccessToken  {clientId, clientSecret, code, grantType}  -> {accessToken, refreshToken, expireIn}
//   GET  /v1.0/contact/users/me   (x-acs-dingtalk-access-token header or query)   -> {nick, unionid, openId, mobile, email}
//   GET  /gettoken?appkey=&appsecret=                                  -> {errcode, errmsg, access_token, expires_in}
//   POST /topapi/user/getbyunionid?access_token=   {unionid}           -> {errcode, errmsg, result: {contact_type, userid}}
//   POST /topapi/v2/user/get?access_token=   {userid}                  -> {errcode, errmsg, result: {userid, unionid, name, email, mobile, dept_id_list}}
//   POST /topapi/message/corpconversation/asyncsend_v2?access_token=  {agent_id, userid_list, msg}  -> {errcode, errmsg, task_id, request_id}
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

static class DingTalk
{
    class Member
    {
        public string UserId, Name, Mobile, Email, UnionId;
        public string[] Department;
    }

    static string appKey, appSecret, agentId, corpId, folder;
    static readonly Dictionary<string, Member> members = new Dictionary<string, Member>(StringComparer.Ordinal);
    static readonly Dictionary<string, DateTime> appTokens = new Dictionary<string, DateTime>();
    static readonly Dictionary<string, Tuple<string, DateTime>> userTokens = new Dictionary<string, Tuple<string, DateTime>>();
    static readonly Dictionary<string, Tuple<string, DateTime>> codes = new Dictionary<string, Tuple<string, DateTime>>();
    static readonly object sync = new object();
    static int noticeCount;
    static readonly JavaScriptSerializer json = new JavaScriptSerializer();

    static void Main(string[] args)
    {
        int port = args.Length > 0 ? int.Parse(args[0]) : 5082;
        folder = args.Length > 1 ? args[1] : "dingtalk";
        string seed = args.Length > 2 ? args[2] : Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "seed.txt");
        LoadSeed(seed);
        Directory.CreateDirectory(folder);
        noticeCount = Directory.GetFiles(folder, "dingtalk-*.json").Length;

        var listener = new HttpListener();
        // This is plain HTTP on the loopback address, while the real DingTalk hosts are served
        // over HTTPS.
        listener.Prefixes.Add("http://127.0.0.1:" + port + "/");
        listener.Start();
        Console.WriteLine("DingTalk stand-in on 127.0.0.1:" + port + ", notices in " + Path.GetFullPath(folder));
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
                case "appkey": appKey = value; break;
                case "appsecret": appSecret = value; break;
                case "agentid": agentId = value; break;
                case "corpid": corpId = value; break;
                case "user":
                    string[] f = value.Split('|');
                    var m = new Member
                    {
                        UserId = f[0],
                        Name = f.Length > 1 ? f[1] : "",
                        Department = (f.Length > 2 ? f[2] : "").Split(new[] { ',' }, StringSplitOptions.RemoveEmptyEntries),
                        Mobile = f.Length > 3 ? f[3] : "",
                        Email = f.Length > 4 ? f[4] : "",
                        UnionId = f.Length > 5 ? f[5] : f[0]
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
                case "/oauth2/auth": SignIn(ctx, q); break;
                case "/v1.0/oauth2/userAccessToken": UserAccessToken(ctx); break;
                case "/v1.0/contact/users/me": Me(ctx, q); break;
                case "/gettoken": GetToken(ctx, q); break;
                case "/topapi/user/getbyunionid": GetByUnionId(ctx, q); break;
                case "/topapi/v2/user/get": GetUser(ctx, q); break;
                case "/topapi/message/corpconversation/asyncsend_v2": SendNotice(ctx, q); break;
                default: Reply(ctx, 404, "text/plain", "not found"); break;
            }
        }
        catch (Exception ex)
        {
            try { Reply(ctx, 500, "text/plain", ex.Message); } catch { }
        }
    }

    // The sign-in page: the person picks who they are (a real client would know); then the
    // browser goes back to redirect_uri with a one-time code for that member.
    static void SignIn(HttpListenerContext ctx, System.Collections.Specialized.NameValueCollection q)
    {
        string redirect = q["redirect_uri"];
        // The real sign-in page has the person authenticate before the redirect; here anyone may
        // choose a listed member, and the redirect carries a code for that member.
        if (q["client_id"] != appKey) { Reply(ctx, 400, "text/plain; charset=utf-8", "invalid client_id"); return; }
        if (string.IsNullOrEmpty(redirect)) { Reply(ctx, 400, "text/plain; charset=utf-8", "redirect_uri missing"); return; }
        string userid = q["userid"];
        if (string.IsNullOrEmpty(userid))
        {
            var page = new StringBuilder("<!DOCTYPE html><html><head><meta charset=\"utf-8\"><title>DingTalk sign-in</title></head><body><h3>Sign in as</h3><ul>");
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
        string target = redirect + (redirect.Contains("?") ? "&" : "?") + "code=" + code + "&authCode=" + code + "&state=" + HttpUtility.UrlEncode(q["state"] ?? "");
        ctx.Response.Redirect(target);
        ctx.Response.Close();
    }

    static void UserAccessToken(HttpListenerContext ctx)
    {
        Dictionary<string, object> req = ReadJson(ctx);
        if (req == null) { Fail(ctx, 400, "InvalidParameter", "body is not JSON"); return; }
        if (Str(req, "clientId") != appKey || Str(req, "clientSecret") != appSecret) { Fail(ctx, 400, "InvalidAuthentication", "clientId or clientSecret is wrong"); return; }
        // Only authorization_code is accepted, and the refreshToken returned below is never
        // stored, so a refresh_token grant, which the real endpoint accepts, fails here with
        // InvalidParameter.
        if (Str(req, "grantType") != "authorization_code") { Fail(ctx, 400, "InvalidParameter", "grantType"); return; }
        string code = Str(req, "code");
        Tuple<string, DateTime> entry;
        lock (sync)
        {
            if (codes.TryGetValue(code, out entry)) codes.Remove(code);  // a code is good once
        }
        if (entry == null || entry.Item2 < DateTime.UtcNow) { Fail(ctx, 400, "InvalidAuthCode", "code is invalid or used"); return; }
        string token = NewSecret();
        lock (sync) userTokens[token] = Tuple.Create(entry.Item1, DateTime.UtcNow.AddSeconds(7200));
        Json(ctx, new Dictionary<string, object> { { "accessToken", token }, { "refreshToken", NewSecret() }, { "expireIn", 7200 }, { "corpId", corpId } });
    }

    static void Me(HttpListenerContext ctx, System.Collections.Specialized.NameValueCollection q)
    {
        string token = ctx.Request.Headers["x-acs-dingtalk-access-token"] ?? q["x-acs-dingtalk-access-token"];
        Tuple<string, DateTime> entry = null;
        lock (sync)
        {
            if (token != null) userTokens.TryGetValue(token, out entry);
        }
        if (entry == null || entry.Item2 < DateTime.UtcNow) { Fail(ctx, 401, "InvalidAuthentication", "access token is invalid"); return; }
        Member m = members[entry.Item1];
        Json(ctx, new Dictionary<string, object> { { "nick", m.Name }, { "unionid", m.UnionId }, { "openId", "open" + m.UserId }, { "mobile", m.Mobile }, { "email", m.Email } });
    }

    static void GetToken(HttpListenerContext ctx, System.Collections.Specialized.NameValueCollection q)
    {
        if (q["appkey"] != appKey || q["appsecret"] != appSecret) { Error(ctx, 40089, "invalid appkey or appsecret"); return; }
        string token = NewSecret();
        lock (sync) appTokens[token] = DateTime.UtcNow.AddSeconds(7200);
        Json(ctx, new Dictionary<string, object> { { "errcode", 0 }, { "errmsg", "ok" }, { "access_token", token }, { "expires_in", 7200 } });
    }

    static bool CheckAppToken(HttpListenerContext ctx, string token)
    {
        DateTime expires;
        bool known;
        lock (sync) known = token != null && appTokens.TryGetValue(token, out expires) && expires > DateTime.UtcNow;
        if (!known) Error(ctx, 40014, "invalid access_token");
        return known;
    }

    static void GetByUnionId(HttpListenerContext ctx, System.Collections.Specialized.NameValueCollection q)
    {
        if (!CheckAppToken(ctx, q["access_token"])) return;
        Dictionary<string, object> req = ReadJson(ctx);
        string unionid = req == null ? "" : Str(req, "unionid");
        Member m = members.Values.FirstOrDefault(x => x.UnionId == unionid);
        if (m == null) { Error(ctx, 60121, "user not found"); return; }
        Json(ctx, new Dictionary<string, object>
        {
            { "errcode", 0 }, { "errmsg", "ok" },
            { "result", new Dictionary<string, object> { { "contact_type", 0 }, { "userid", m.UserId } } }
        });
    }

    static void GetUser(HttpListenerContext ctx, System.Collections.Specialized.NameValueCollection q)
    {
        if (!CheckAppToken(ctx, q["access_token"])) return;
        Dictionary<string, object> req = ReadJson(ctx);
        Member m;
        if (req == null || !members.TryGetValue(Str(req, "userid"), out m)) { Error(ctx, 60121, "user not found"); return; }
        // The result carries only these six fields; the real user/get reply has many more.
        Json(ctx, new Dictionary<string, object>
        {
            { "errcode", 0 }, { "errmsg", "ok" },
            { "result", new Dictionary<string, object>
                {
                    { "userid", m.UserId }, { "unionid", m.UnionId }, { "name", m.Name }, { "email", m.Email },
                    { "mobile", m.Mobile }, { "dept_id_list", m.Department.Select(long.Parse).ToArray() }
                } }
        });
    }

    static void SendNotice(HttpListenerContext ctx, System.Collections.Specialized.NameValueCollection q)
    {
        if (!CheckAppToken(ctx, q["access_token"])) return;
        string body;
        using (var reader = new StreamReader(ctx.Request.InputStream, Encoding.UTF8)) body = reader.ReadToEnd();
        Dictionary<string, object> req;
        try { req = json.Deserialize<Dictionary<string, object>>(body); }
        catch (Exception) { Error(ctx, 40035, "invalid JSON"); return; }
        if (req == null || Str(req, "agent_id") != agentId) { Error(ctx, 40056, "invalid agent_id"); return; }
        string[] users = Str(req, "userid_list").Split(new[] { ',' }, StringSplitOptions.RemoveEmptyEntries);
        if (users.Length == 0 || users.All(u => !members.ContainsKey(u))) { Error(ctx, 40031, "invalid userid_list"); return; }
        object msg;
        if (!req.TryGetValue("msg", out msg) || !(msg is Dictionary<string, object>) || Str((Dictionary<string, object>)msg, "msgtype") == "")
        { Error(ctx, 40035, "msg.msgtype missing"); return; }

        // Nothing is delivered to anyone, unlike the real service, which sends the notice to the
        // listed users. The accepted body is saved as the next numbered file in the folder, and
        // task_id is that file number.
        int n = Interlocked.Increment(ref noticeCount);
        File.WriteAllText(Path.Combine(folder, "dingtalk-" + n.ToString("D5") + ".json"), body, new UTF8Encoding(false));
        Json(ctx, new Dictionary<string, object> { { "errcode", 0 }, { "errmsg", "ok" }, { "task_id", n }, { "request_id", NewSecret() } });
    }

    static Dictionary<string, object> ReadJson(HttpListenerContext ctx)
    {
        using (var reader = new StreamReader(ctx.Request.InputStream, Encoding.UTF8))
        {
            try { return json.Deserialize<Dictionary<string, object>>(reader.ReadToEnd()); }
            catch (Exception) { return null; }
        }
    }

    static string Str(Dictionary<string, object> d, string key)
    {
        object v;
        return d.TryGetValue(key, out v) && v != null ? Convert.ToString(v) : "";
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

    // The new API answers errors with an HTTP status and {code, message}.
    static void Fail(HttpListenerContext ctx, int status, string code, string message)
    {
        Reply(ctx, status, "application/json; charset=utf-8", json.Serialize(new Dictionary<string, object> { { "code", code }, { "message", message } }));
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
