// Stand-in for the Helpdesk version/download service that the starter asks (setting VersionServiceUrl).
// GET /versions          -> {"jreVersion":..,"helpdeskVersion":..,"updaterUrl":..,"updaterHash":..}
// GET /download/<name>   -> the updater file as it is on disk at the time of the request
// The hash (SHA-256, hex) is computed from the updater file when the server starts, like a published release.
using System;
using System.IO;
using System.Net;
using System.Runtime.Serialization;
using System.Runtime.Serialization.Json;
using System.Security.Cryptography;
using System.Threading;

namespace VersionService
{
    public class VersionServer : IDisposable
    {
        [DataContract]
        class Versions
        {
            [DataMember(Name = "jreVersion")] public string JreVersion;
            [DataMember(Name = "helpdeskVersion")] public string HelpdeskVersion;
            [DataMember(Name = "updaterUrl")] public string UpdaterUrl;
            [DataMember(Name = "updaterHash")] public string UpdaterHash;
        }

        readonly HttpListener listener = new HttpListener();
        readonly Versions versions = new Versions();
        readonly string updaterFile;
        Thread thread;

        public VersionServer(int port, string jreVersion, string helpdeskVersion, string updaterFile)
        {
            Prefix = "http://127.0.0.1:" + port + "/";
            this.updaterFile = updaterFile;
            versions.JreVersion = jreVersion;
            versions.HelpdeskVersion = helpdeskVersion;
            if (updaterFile != null)
            {
                versions.UpdaterUrl = Prefix + "download/" + Path.GetFileName(updaterFile);
                using (var sha = SHA256.Create())
                    versions.UpdaterHash = BitConverter.ToString(sha.ComputeHash(File.ReadAllBytes(updaterFile))).Replace("-", "").ToLowerInvariant();
            }
            listener.Prefixes.Add(Prefix);
        }

        public string Prefix { get; }

        public void Start()
        {
            listener.Start();
            thread = new Thread(Serve) { IsBackground = true };
            thread.Start();
        }

        void Serve()
        {
            while (listener.IsListening)
            {
                HttpListenerContext ctx;
                try { ctx = listener.GetContext(); }
                catch (Exception) { return; }
                try { Answer(ctx); }
                catch (Exception ex) { Console.Error.WriteLine(ex); }
                finally { ctx.Response.Close(); }
            }
        }

        void Answer(HttpListenerContext ctx)
        {
            string path = ctx.Request.Url.AbsolutePath;
            Console.WriteLine(ctx.Request.HttpMethod + " " + path);
            byte[] body;
            if (path == "/versions")
            {
                var ms = new MemoryStream();
                new DataContractJsonSerializer(typeof(Versions)).WriteObject(ms, versions);
                body = ms.ToArray();
                ctx.Response.ContentType = "application/json";
            }
            else if (updaterFile != null && path == "/download/" + Path.GetFileName(updaterFile))
            {
                body = File.ReadAllBytes(updaterFile);
                ctx.Response.ContentType = "application/octet-stream";
            }
            else
            {
                ctx.Response.StatusCode = 404;
                return;
            }
            ctx.Response.ContentLength64 = body.Length;
            ctx.Response.OutputStream.Write(body, 0, body.Length);
        }

        public void Dispose()
        {
            if (listener.IsListening) listener.Stop();
            listener.Close();
        }
    }
}
