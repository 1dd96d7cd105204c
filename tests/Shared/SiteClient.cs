// Test helper for the web sites (stands in for a browser): asks a site served by
// stubs/WebHost/start-site.sh for its pages on 127.0.0.1, keeps the cookies, and posts WebForms
// forms back with their hidden fields (__VIEWSTATE, __EVENTVALIDATION ...) as a browser does.
// A site test project compiles this file in: <Compile Include="../Shared/SiteClient.cs" />
using System;
using System.Collections.Generic;
using System.Diagnostics;
using System.IO;
using System.Net;
using System.Net.Sockets;
using System.Text;
using System.Text.RegularExpressions;

namespace WebHost
{
    public sealed class SiteClient
    {
        readonly Uri baseUri;
        public CookieContainer Cookies { get; private set; } = new CookieContainer();
        /// <summary>The last page: its text, address and HTTP status.</summary>
        public string Html { get; private set; } = "";
        public Uri Url { get; private set; }
        public int Status { get; private set; }

        public SiteClient(string baseUrl)
        {
            baseUri = new Uri(baseUrl.TrimEnd('/') + "/");
            Url = baseUri;
        }

        /// <summary>A client for a site on 127.0.0.1:port, started with start-site.sh when nothing answers there.</summary>
        public static SiteClient ForSite(string site, int port)
        {
            if (!PortOpen(port))
            {
                string script = Path.Combine(RepoRoot(), "stubs", "WebHost", "start-site.sh");
                ProcessStartInfo psi = new ProcessStartInfo("bash", "\"" + script + "\" " + site + " " + port) { UseShellExecute = false, RedirectStandardOutput = true, RedirectStandardError = true };
                using (Process p = Process.Start(psi))
                {
                    string output = p.StandardOutput.ReadToEnd() + p.StandardError.ReadToEnd();
                    p.WaitForExit();
                    if (p.ExitCode != 0) throw new InvalidOperationException("start-site.sh failed: " + output);
                }
            }
            return new SiteClient("http://127.0.0.1:" + port + "/");
        }

        /// <summary>The folder that holds stubs/WebHost, found upwards from this assembly or the current folder.</summary>
        public static string RepoRoot()
        {
            foreach (string start in new[] { AppDomain.CurrentDomain.BaseDirectory, Directory.GetCurrentDirectory() })
                for (DirectoryInfo d = new DirectoryInfo(start); d != null; d = d.Parent)
                    if (File.Exists(Path.Combine(d.FullName, "stubs", "WebHost", "start-site.sh"))) return d.FullName;
            throw new DirectoryNotFoundException("stubs/WebHost not found above " + AppDomain.CurrentDomain.BaseDirectory);
        }

        static bool PortOpen(int port)
        {
            try { using (TcpClient c = new TcpClient()) { c.Connect(IPAddress.Loopback, port); return true; } }
            catch (SocketException) { return false; }
        }

        public string Get(string path)
        {
            return Send("GET", new Uri(Url, path), null);
        }

        /// <summary>Posts the first form of the last page: its fields as the page gave them, then the given
        /// values (by name, or by the end of an ASP.NET UniqueID: "UserName" finds "ctl00$Main$UserName"; null leaves it out),
        /// and the button pressed (a submit button's name, sent with its value).</summary>
        public string Submit(IDictionary<string, string> values, string button)
        {
            return Post(values, button, null, null);
        }

        /// <summary>What a LinkButton or an AutoPostBack control does: __doPostBack(target, argument).</summary>
        public string PostBack(string eventTarget, string eventArgument, IDictionary<string, string> values)
        {
            return Post(values, null, eventTarget, eventArgument ?? "");
        }

        string Post(IDictionary<string, string> values, string button, string target, string argument)
        {
            Match form = Regex.Match(Html, "<form\\b([^>]*)>(.*?)</form>", RegexOptions.Singleline | RegexOptions.IgnoreCase);
            if (!form.Success) throw new InvalidOperationException("no form on " + Url);
            string action = Attr(form.Groups[1].Value, "action");
            List<KeyValuePair<string, string>> fields = Fields(form.Groups[2].Value);
            if (values != null)
                foreach (KeyValuePair<string, string> v in values)
                {
                    // a null value leaves the field out, as a browser does with an unchecked box
                    if (v.Value == null) fields.RemoveAll(f => f.Key == FullName(fields, v.Key));
                    else Set(fields, FullName(fields, v.Key), v.Value);
                }
            if (target != null)
            {
                Set(fields, "__EVENTTARGET", target);
                Set(fields, "__EVENTARGUMENT", argument);
            }
            if (button != null)
            {
                string name = button, value = "";
                bool image = false;
                foreach (Match m in Regex.Matches(form.Groups[2].Value, Input, RegexOptions.IgnoreCase))
                {
                    string n = Attr(m.Value, "name");
                    if (n != null && (n == button || n.EndsWith("$" + button, StringComparison.Ordinal)))
                    {
                        name = n;
                        value = Attr(m.Value, "value") ?? "";
                        image = string.Equals(Attr(m.Value, "type"), "image", StringComparison.OrdinalIgnoreCase);
                    }
                }
                if (image)
                {
                    // an image button sends where it was clicked
                    Set(fields, name + ".x", "1");
                    Set(fields, name + ".y", "1");
                }
                else Set(fields, name, value);
            }
            StringBuilder body = new StringBuilder();
            foreach (KeyValuePair<string, string> f in fields)
            {
                if (body.Length > 0) body.Append('&');
                body.Append(WebUtility.UrlEncode(f.Key)).Append('=').Append(WebUtility.UrlEncode(f.Value ?? ""));
            }
            Uri to = string.IsNullOrEmpty(action) ? Url : new Uri(Url, WebUtility.HtmlDecode(action));
            return Send("POST", to, body.ToString());
        }

        /// <summary>The value of a field of the last page's form (by name or by the end of its UniqueID), or null.</summary>
        public string Field(string name)
        {
            List<KeyValuePair<string, string>> fields = Fields(Html, false);
            string full = FullName(fields, name);
            foreach (KeyValuePair<string, string> f in fields) if (f.Key == full) return f.Value;
            return null;
        }

        static string FullName(List<KeyValuePair<string, string>> fields, string name)
        {
            foreach (KeyValuePair<string, string> f in fields) if (f.Key == name) return name;
            foreach (KeyValuePair<string, string> f in fields)
                if (f.Key.EndsWith("$" + name, StringComparison.Ordinal) || f.Key.EndsWith(":" + name, StringComparison.Ordinal)) return f.Key;
            return name;
        }

        static void Set(List<KeyValuePair<string, string>> fields, string name, string value)
        {
            fields.RemoveAll(f => f.Key == name);
            fields.Add(new KeyValuePair<string, string>(name, value));
        }

        /// <summary>The fields a browser sends: inputs (not buttons, checked boxes only, not disabled), selects, textareas.</summary>
        static List<KeyValuePair<string, string>> Fields(string html, bool posting = true)
        {
            List<KeyValuePair<string, string>> list = new List<KeyValuePair<string, string>>();
            foreach (Match m in Regex.Matches(html, Input, RegexOptions.IgnoreCase))
            {
                string name = Attr(m.Value, "name");
                if (name == null) continue;
                string type = (Attr(m.Value, "type") ?? "text").ToLowerInvariant();
                if (type == "submit" || type == "button" || type == "image" || type == "reset" || type == "file") continue;
                if ((type == "checkbox" || type == "radio") && !Regex.IsMatch(m.Value, "\\bchecked\\b", RegexOptions.IgnoreCase)) continue;
                if (posting && Attr(m.Value, "disabled") != null) continue;   // a browser sends no disabled field
                list.Add(new KeyValuePair<string, string>(name, Attr(m.Value, "value") ?? (type == "checkbox" ? "on" : "")));
            }
            foreach (Match m in Regex.Matches(html, "<select\\b([^>]*)>(.*?)</select>", RegexOptions.Singleline | RegexOptions.IgnoreCase))
            {
                string name = Attr(m.Groups[1].Value, "name");
                if (name == null) continue;
                MatchCollection options = Regex.Matches(m.Groups[2].Value, "<option\\b([^>]*)>(.*?)</option>", RegexOptions.Singleline | RegexOptions.IgnoreCase);
                Match chosen = null;
                foreach (Match o in options) if (Regex.IsMatch(o.Groups[1].Value, "\\bselected\\b", RegexOptions.IgnoreCase)) chosen = o;
                if (chosen == null && options.Count > 0) chosen = options[0];
                if (chosen != null) list.Add(new KeyValuePair<string, string>(name, Attr(chosen.Groups[1].Value, "value") ?? WebUtility.HtmlDecode(chosen.Groups[2].Value.Trim())));
            }
            foreach (Match m in Regex.Matches(html, "<textarea\\b([^>]*)>(.*?)</textarea>", RegexOptions.Singleline | RegexOptions.IgnoreCase))
            {
                string name = Attr(m.Groups[1].Value, "name");
                if (name != null) list.Add(new KeyValuePair<string, string>(name, WebUtility.HtmlDecode(m.Groups[2].Value.TrimStart('\r', '\n'))));
            }
            return list;
        }

        // an input tag; a quoted attribute value may hold '>' (ASP.NET leaves it unencoded)
        const string Input = "<input\\b(?:[^>\"']|\"[^\"]*\"|'[^']*')*>";

        static string Attr(string tag, string name)
        {
            Match m = Regex.Match(tag, "\\b" + name + "\\s*=\\s*(\"([^\"]*)\"|'([^']*)'|([^\\s>]+))", RegexOptions.IgnoreCase);
            if (!m.Success) return null;
            string v = m.Groups[2].Success ? m.Groups[2].Value : m.Groups[3].Success ? m.Groups[3].Value : m.Groups[4].Value;
            return WebUtility.HtmlDecode(v);
        }

        string Send(string method, Uri uri, string body)
        {
            for (int hop = 0; hop < 10; hop++)
            {
                HttpWebRequest req = (HttpWebRequest)WebRequest.Create(uri);
                req.Method = method;
                req.CookieContainer = Cookies;
                req.AllowAutoRedirect = false;
                req.Timeout = 300000;
                req.ReadWriteTimeout = 300000;
                req.UserAgent = "Mozilla/5.0 (X11; Linux x86_64) SiteClient";
                if (body != null)
                {
                    byte[] bytes = Encoding.UTF8.GetBytes(body);
                    req.ContentType = "application/x-www-form-urlencoded";
                    req.ContentLength = bytes.Length;
                    using (Stream s = req.GetRequestStream()) s.Write(bytes, 0, bytes.Length);
                }
                HttpWebResponse resp;
                try { resp = (HttpWebResponse)req.GetResponse(); }
                catch (WebException e) when (e.Response != null) { resp = (HttpWebResponse)e.Response; }
                using (resp)
                {
                    Status = (int)resp.StatusCode;
                    Url = uri;
                    using (StreamReader r = new StreamReader(resp.GetResponseStream(), Encoding.UTF8)) Html = r.ReadToEnd();
                    string location = resp.Headers["Location"];
                    if (Status >= 300 && Status < 400 && location != null)
                    {
                        uri = new Uri(uri, location);
                        if (Status != 307 && Status != 308) { method = "GET"; body = null; }
                        continue;
                    }
                    return Html;
                }
            }
            throw new WebException("too many redirects from " + uri);
        }
    }
}
