// Stand-in for the AppMovil SOAP web service: the HTTP side. Listens on 127.0.0.1, reads SOAP 1.1 requests
// (document/literal, wrapped) for the operations in Servicio, answers with <Op>Response, and serves the
// stored images and files under /archivos/ and the home page (rule 0) at /principal.html.
using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Net;
using System.Text;
using System.Threading;
using System.Xml.Linq;

namespace AppMovil
{
    public class Servidor : IDisposable
    {
        public const string Ns = "http://tempuri.org/WSShowRooms/Clientes";
        static readonly XNamespace Soap = "http://schemas.xmlsoap.org/soap/envelope/";
        readonly HttpListener listener = new HttpListener();
        readonly Servicio servicio;
        Thread hilo;

        public Servidor(Servicio servicio, int puerto)
        {
            this.servicio = servicio;
            listener.Prefixes.Add("http://127.0.0.1:" + puerto + "/");
        }

        public Servicio Servicio => servicio;

        public void Iniciar()
        {
            listener.Start();
            hilo = new Thread(Escuchar) { IsBackground = true, Name = "AppMovil" };
            hilo.Start();
        }

        void Escuchar()
        {
            while (listener.IsListening)
            {
                HttpListenerContext ctx;
                try { ctx = listener.GetContext(); }
                catch (Exception) { return; }
                ThreadPool.QueueUserWorkItem(_ => Atender(ctx));
            }
        }

        void Atender(HttpListenerContext ctx)
        {
            try
            {
                if (ctx.Request.HttpMethod == "GET") { Archivo(ctx); return; }
                string cuerpo;
                using (var r = new StreamReader(ctx.Request.InputStream, Encoding.UTF8)) cuerpo = r.ReadToEnd();
                var doc = XDocument.Parse(cuerpo);
                var op = doc.Root.Element(Soap + "Body").Elements().First();
                var args = new Dictionary<string, object>();
                foreach (var e in op.Elements())
                    args[e.Name.LocalName] = e.Name.LocalName == "Archivo" ? (object)Convert.FromBase64String(e.Value) : e.Value;
                var nombre = op.Name.LocalName;
                var res = servicio.Ejecutar(nombre, args);
                XNamespace ns = Ns;
                var resp = new XElement(ns + (nombre + "Response"), new XElement(ns + (nombre + "Result"), res.Ok ? "true" : "false"));
                foreach (var s in Salidas(nombre))
                    resp.Add(new XElement(ns + s, res.Salida.TryGetValue(s, out var v) ? v : ""));
                var env = new XDocument(new XElement(Soap + "Envelope",
                    new XAttribute(XNamespace.Xmlns + "soap", Soap.NamespaceName),
                    new XElement(Soap + "Body", resp)));
                Responder(ctx, 200, "text/xml; charset=utf-8", Encoding.UTF8.GetBytes(env.Declaration + env.ToString(SaveOptions.DisableFormatting)));
            }
            catch (Exception ex)
            {
                var falla = "<?xml version=\"1.0\" encoding=\"utf-8\"?><soap:Envelope xmlns:soap=\"http://schemas.xmlsoap.org/soap/envelope/\"><soap:Body><soap:Fault><faultcode>soap:Server</faultcode><faultstring>"
                    + System.Security.SecurityElement.Escape(ex.Message) + "</faultstring></soap:Fault></soap:Body></soap:Envelope>";
                try { Responder(ctx, 500, "text/xml; charset=utf-8", Encoding.UTF8.GetBytes(falla)); } catch { }
            }
        }

        /// <summary>The ref parameters each operation echoes after its result, in the proxy's order.</summary>
        static string[] Salidas(string op)
        {
            switch (op)
            {
                case "CrearCaso": return new[] { "Num_Caso", "Mensaje" };
                case "CambiarPassword":
                case "ModificarUsuario":
                case "ModificarUsuarioImg":
                case "AgregarImgCaso":
                case "AgregarDetalleCaso": return new[] { "Mensaje" };
                default: return new[] { "Listado", "Mensaje" };
            }
        }

        void Archivo(HttpListenerContext ctx)
        {
            var ruta = ctx.Request.Url.AbsolutePath;
            if (ruta == "/principal.html")
            {
                var id = ctx.Request.QueryString["ID"] ?? "";
                Responder(ctx, 200, "text/html; charset=utf-8", Encoding.UTF8.GetBytes(
                    "<html><body><h1>HelpDesk</h1><p>Bienvenido " + WebUtility.HtmlEncode(id) + "</p></body></html>"));
                return;
            }
            if (ruta.StartsWith("/archivos/"))
            {
                var nombre = Path.GetFileName(ruta);
                var archivo = Path.Combine(servicio.CarpetaArchivos, nombre);
                if (File.Exists(archivo))
                {
                    Responder(ctx, 200, "application/octet-stream", File.ReadAllBytes(archivo));
                    return;
                }
            }
            Responder(ctx, 404, "text/plain", Encoding.UTF8.GetBytes("No encontrado"));
        }

        static void Responder(HttpListenerContext ctx, int estado, string tipo, byte[] datos)
        {
            ctx.Response.StatusCode = estado;
            ctx.Response.ContentType = tipo;
            ctx.Response.ContentLength64 = datos.Length;
            ctx.Response.OutputStream.Write(datos, 0, datos.Length);
            ctx.Response.OutputStream.Close();
        }

        public void Dispose()
        {
            try { listener.Stop(); listener.Close(); } catch { }
        }
    }
}
