// Stand-in for the AppMovil SOAP web service (SOAP 1.1, namespace http://tempuri.org/WSShowRooms/Clientes)
// that the mobile app reaches through HelpDesk.Droid.ClsMaestros. Its 15 operations work on the state in
// Datos (users, companies, systems, staff, cases with their messages, images and files, notifications),
// seeded from datos.json and kept in memory. Each operation returns its OpResult (bool) and echoes its ref
// parameters: Listado/Num_Caso carry the JSON or the new case number, Mensaje a message.
using System;
using System.Collections.Generic;
using System.Globalization;
using System.IO;
using System.Linq;
using Newtonsoft.Json;
using Newtonsoft.Json.Linq;

namespace AppMovil
{
    public class Resultado
    {
        public bool Ok;
        public Dictionary<string, string> Salida = new Dictionary<string, string>();
    }

    public class Servicio
    {
        public Datos Datos;
        /// <summary>Where uploaded images and files are kept; served under /archivos/.</summary>
        public string CarpetaArchivos;
        /// <summary>Base URL of this service (http://127.0.0.1:port), used for the URLs of stored files.</summary>
        public string UrlBase;
        readonly object gate = new object();
        const string FormatoFecha = "yyyy-MM-dd HH:mm:ss";

        public Servicio(string archivoDatos, string carpetaArchivos, string urlBase)
        {
            Datos = JsonConvert.DeserializeObject<Datos>(File.ReadAllText(archivoDatos));
            CarpetaArchivos = carpetaArchivos;
            UrlBase = urlBase.TrimEnd('/');
            Directory.CreateDirectory(CarpetaArchivos);
            // The seed's art (the ads) lies in the folder archivos beside the seed file.
            var arte = Path.Combine(Path.GetDirectoryName(Path.GetFullPath(archivoDatos)), "archivos");
            if (Directory.Exists(arte))
                foreach (var f in Directory.GetFiles(arte)) File.Copy(f, Path.Combine(CarpetaArchivos, Path.GetFileName(f)), true);
            foreach (var r in Datos.Reglas) r.Texto = r.Texto.Replace("{base}", UrlBase);
            foreach (var p in Datos.Publicidad) p.URL = p.URL.Replace("{base}", UrlBase);
            foreach (var e in Datos.Empresas) if (e.Imagen != null) e.Imagen = e.Imagen.Replace("{base}", UrlBase);
            foreach (var u in Datos.Usuarios) if (u.Imagen != null) u.Imagen = u.Imagen.Replace("{base}", UrlBase);
        }

        static string Ahora() => DateTime.Now.ToString(FormatoFecha, CultureInfo.InvariantCulture);

        static string Json(object o) => JsonConvert.SerializeObject(o);

        static Resultado Bien(params string[] salida)
        {
            var r = new Resultado { Ok = true };
            for (int i = 0; i + 1 < salida.Length; i += 2) r.Salida[salida[i]] = salida[i + 1];
            return r;
        }

        /// <summary>A failure: the message goes both in Mensaje and in the first out value, where the app reads it.</summary>
        static Resultado Error(string primera, string mensaje)
        {
            var r = new Resultado { Ok = false };
            if (primera != null) r.Salida[primera] = mensaje;
            r.Salida["Mensaje"] = mensaje;
            return r;
        }

        /// <summary>Runs one operation by name with its arguments (strings, or byte[] for Archivo).</summary>
        public Resultado Ejecutar(string op, Dictionary<string, object> a)
        {
            string S(string n) => a.TryGetValue(n, out var v) ? v as string ?? "" : "";
            lock (gate)
            {
                switch (op)
                {
                    case "Reglas":
                        return Bien("Listado", Json(new { Reglas = Datos.Reglas }), "Mensaje", "");
                    case "Publicidad":
                        if (!string.IsNullOrEmpty(Datos.AppKey) && S("Mensaje") != Datos.AppKey)
                            return Error("Listado", "Clave de aplicación inválida");
                        return Bien("Listado", Json(new { Publicidad = Datos.Publicidad }), "Mensaje", "");
                }
                var primera = op == "CrearCaso" ? "Num_Caso" : (TieneListado(op) ? "Listado" : null);
                var u = Datos.Usuarios.FirstOrDefault(x => x.Id_Usuario == S("Usuario") && x.Password == S("Password"));
                if (u == null || u.Status == "I")
                    return Error(primera, "Usuario o contraseña incorrectos");
                switch (op)
                {
                    case "Login": return Bien("Listado", Json(new { Usuario = new[] { PublicoConCliente(u) } }), "Mensaje", "");
                    case "Notificacion": return Notificacion(u);
                    case "DatosGenerales": return DatosGenerales(u);
                    case "DatosUsuario":
                        {
                            var b = Datos.Usuarios.FirstOrDefault(x => x.Id_Usuario == S("UsuarioBusq"));
                            if (b == null) return Error("Listado", "No existe el usuario");
                            return Bien("Listado", Json(new { Usuario = new[] { PublicoConCliente(b) } }), "Mensaje", "");
                        }
                    case "CambiarPassword":
                        if (S("PasswordN").Trim().Length == 0) return Error(null, "Debe ingresar la nueva contraseña");
                        u.Password = S("PasswordN");
                        u.ReqCambPwd = "F";
                        return Bien("Mensaje", "La contraseña se ha cambiado");
                    case "ModificarUsuario":
                        if (S("Nombre").Trim().Length == 0) return Error(null, "Debe ingresar el nombre");
                        u.Nombre = S("Nombre").Trim();
                        u.Telefono = S("Telefono");
                        u.Email = S("Mail");
                        return Bien("Mensaje", "Datos actualizados");
                    case "ModificarUsuarioImg":
                        {
                            var bytes = a.TryGetValue("Archivo", out var v) ? v as byte[] : null;
                            if (bytes == null || bytes.Length == 0) return Error(null, "No se recibió la imagen");
                            u.Imagen = Guardar(bytes, ".jpg");
                            return Bien("Mensaje", "Imagen actualizada");
                        }
                    case "CrearCaso": return CrearCaso(u, S("Cod_Cliente"), S("Cod_Proyecto"), S("Asunto"), S("Descripcion"));
                    case "AgregarImgCaso":
                        return AgregarImgCaso(u, S("Num_Caso"), a.TryGetValue("Archivo", out var arch) ? arch as byte[] : null, S("Ext"), S("Mensaje"));
                    case "AgregarDetalleCaso": return AgregarDetalleCaso(u, S("Num_Caso"), S("Cod_Accion"), S("Descripcion"), S("Parametro"));
                    case "ListaCasos": return ListaCasos(u, S("Filtro"));
                    case "DetalleCasos": return DetalleCasos(u, S("Num_Caso"));
                    case "EjecutarFuncion": return EjecutarFuncion(u, S("Funcion"), S("Filtro"));
                }
                return Error(primera, "Operación desconocida: " + op);
            }
        }

        static bool TieneListado(string op) =>
            op == "Notificacion" || op == "DatosGenerales" || op == "Login" || op == "DatosUsuario" ||
            op == "ListaCasos" || op == "DetalleCasos" || op == "EjecutarFuncion";

        static object Publico(UsuarioD u) => new
        {
            u.Id_Usuario, u.Nombre, u.NomImpresion, NomCliente = (string)null, u.Status, u.Email, u.Telefono,
            u.Cod_Perfil, u.ReqCambPwd, u.TipoValid, u.Imagen
        };

        object PublicoConCliente(UsuarioD u)
        {
            var j = JObject.FromObject(Publico(u));
            j["NomCliente"] = Datos.Empresas.FirstOrDefault(e => e.Cod_Cliente == u.Cod_Cliente)?.Nombre ?? "";
            return j;
        }

        string Guardar(byte[] bytes, string ext)
        {
            var nombre = Guid.NewGuid().ToString("N") + ext;
            File.WriteAllBytes(Path.Combine(CarpetaArchivos, nombre), bytes);
            return UrlBase + "/archivos/" + nombre;
        }

        void Notificar(string usuario, string titulo, string mensaje, string caso, string origen)
        {
            int id = Datos.Notificaciones.Select(n => int.TryParse(n.Id_Notificacion, out var x) ? x : 0).DefaultIfEmpty(0).Max() + 1;
            Datos.Notificaciones.Add(new NotificacionD
            {
                Id_Notificacion = id.ToString(), Id_Usuario = usuario, Titulo = titulo, Mensaje = mensaje,
                TipoNotificacion = "C", Status = "P", Fecha = Ahora(), ID_Referencia = caso, Origen = origen
            });
        }

        /// <summary>Notifications not yet pushed to the phone; once given they count as sent.</summary>
        Resultado Notificacion(UsuarioD u)
        {
            var nuevas = Datos.Notificaciones.Where(n => n.Id_Usuario == u.Id_Usuario && n.Status == "P").ToList();
            foreach (var n in nuevas) { n.Status = "E"; n.FechaEnvio = Ahora(); }
            return Bien("Listado", Json(new { Notificacion = nuevas }), "Mensaje", "");
        }

        /// <summary>Staff see every company; a customer's user sees only their own.</summary>
        Resultado DatosGenerales(UsuarioD u)
        {
            var empresas = Datos.Empresas.Where(e => u.EsPersonal || e.Cod_Cliente == u.Cod_Cliente)
                .Select(e => new { e.Cod_Cliente, e.Nombre }).ToList();
            var codigos = new HashSet<string>(empresas.Select(e => e.Cod_Cliente));
            var sistemas = Datos.Sistemas.Where(s => codigos.Contains(s.Cod_Cliente)).Select(s => new
            {
                s.Cod_Proyecto, s.Cod_Software, s.Cod_Cliente,
                NomCliente = Datos.Empresas.First(e => e.Cod_Cliente == s.Cod_Cliente).Nombre, s.Nombre
            }).ToList();
            var personal = Datos.Usuarios.Where(x => x.EsPersonal && x.Status != "I")
                .Select(x => new { x.Id_Usuario, x.Nombre, Nivel = x.Nivel ?? x.Cod_Perfil.ToString() }).ToList();
            return Bien("Listado", Json(new { Empresas = empresas, Sistemas = sistemas, Personal = personal }), "Mensaje", "");
        }

        Resultado CrearCaso(UsuarioD u, string cliente, string proyecto, string asunto, string descripcion)
        {
            if (!u.EsPersonal && cliente != u.Cod_Cliente) return Error("Num_Caso", "Empresa no permitida");
            if (!Datos.Empresas.Any(e => e.Cod_Cliente == cliente)) return Error("Num_Caso", "Debe seleccionar la empresa");
            if (!Datos.Sistemas.Any(s => s.Cod_Proyecto == proyecto && s.Cod_Cliente == cliente)) return Error("Num_Caso", "Debe seleccionar un sistema de la empresa");
            if (asunto.Trim().Length == 0) return Error("Num_Caso", "Debe ingresar un asunto");
            if (descripcion.Trim().Length == 0) return Error("Num_Caso", "Debe ingresar una descripción");
            int num = Datos.Casos.Select(c => int.TryParse(c.Num_Caso, out var x) ? x : 0).DefaultIfEmpty(1000).Max() + 1;
            var caso = new CasoD
            {
                Num_Caso = num.ToString(), Id_Usuario = u.Id_Usuario, Cod_Cliente = cliente, Cod_Proyecto = proyecto,
                Asunto = asunto.Trim(), Descripcion = descripcion, Status = "AB", FechaIngreso = Ahora(), UsuarioAsignado = ""
            };
            Datos.Casos.Add(caso);
            foreach (var p in Datos.Usuarios.Where(x => x.EsPersonal && x.Id_Usuario != u.Id_Usuario))
                Notificar(p.Id_Usuario, "Nuevo caso " + caso.Num_Caso, u.Nombre + ": " + caso.Asunto, caso.Num_Caso, u.Imagen);
            return Bien("Num_Caso", caso.Num_Caso, "Mensaje", "Caso registrado");
        }

        bool PuedeVer(UsuarioD u, CasoD c) => u.EsPersonal || c.Cod_Cliente == u.Cod_Cliente;

        static readonly string[] ExtImagen = { ".jpg", ".jpeg", ".png", ".gif", ".bmp" };

        Resultado AgregarImgCaso(UsuarioD u, string num, byte[] bytes, string ext, string nombre)
        {
            var c = Datos.Casos.FirstOrDefault(x => x.Num_Caso == num);
            if (c == null || !PuedeVer(u, c)) return Error(null, "No existe el caso");
            if (bytes == null || bytes.Length == 0) return Error(null, "El archivo está vacío");
            ext = (ext ?? "").ToLowerInvariant();
            if (!ext.StartsWith(".") || ext.Length < 2) return Error(null, "Extensión inválida");
            var url = Guardar(bytes, ext);
            int cod = Datos.Archivos.Count(x => x.Num_Caso == num) + 1;
            var tipo = ExtImagen.Contains(ext) ? "I" : "A";
            Datos.Archivos.Add(new ArchivoD
            {
                Num_Caso = num, Cod_Imagen = cod.ToString(), Tipo = tipo, Extension = ext, FechaReg = Ahora(),
                NombreArchivo = string.IsNullOrWhiteSpace(nombre) ? "imagen" + cod + ext : nombre, Url = url
            });
            return Bien("Mensaje", tipo == "I" ? "Imagen agregada" : "Archivo agregado");
        }

        static readonly Dictionary<string, string> Acciones = new Dictionary<string, string>
        {
            { "M", "Mensaje" }, { "CE", "Cerrado" }, { "CO", "Confirmado" }, { "RE", "Rechazado" }, { "AS", "Asignado" }
        };

        /// <summary>
        /// "M" adds a message (Mensaje returns the sender's name). The state actions follow the profile:
        /// staff close (CE), reject (RE) and assign (AS, Parametro = staff user); the customer's side confirms (CO).
        /// A closed or confirmed case takes no more actions.
        /// </summary>
        Resultado AgregarDetalleCaso(UsuarioD u, string num, string accion, string descripcion, string parametro)
        {
            var c = Datos.Casos.FirstOrDefault(x => x.Num_Caso == num);
            if (c == null || !PuedeVer(u, c)) return Error(null, "No existe el caso");
            if (!Acciones.ContainsKey(accion)) return Error(null, "Acción desconocida");
            if (c.Status == "CO" || (c.Status == "CE" && accion != "CO" && accion != "M"))
                return Error(null, "El caso ya no admite cambios");
            switch (accion)
            {
                case "M":
                    if (descripcion.Trim().Length == 0) return Error(null, "Debe ingresar un mensaje");
                    break;
                case "CE":
                case "RE":
                    if (!u.EsPersonal) return Error(null, "Su perfil no puede cambiar el estado del caso");
                    c.Status = accion;
                    break;
                case "CO":
                    if (u.EsPersonal) return Error(null, "Solo el cliente puede confirmar el caso");
                    c.Status = "CO";
                    break;
                case "AS":
                    if (!u.EsPersonal) return Error(null, "Su perfil no puede escalar el caso");
                    var p = Datos.Usuarios.FirstOrDefault(x => x.Id_Usuario == parametro && x.EsPersonal);
                    if (p == null) return Error(null, "Debe seleccionar a una persona del personal");
                    c.UsuarioAsignado = p.Id_Usuario;
                    if (c.Status == "RE" || c.Status == "CE") c.Status = "AB";
                    Notificar(p.Id_Usuario, "Caso " + num + " asignado", u.Nombre + " le asignó el caso " + num, num, u.Imagen);
                    break;
            }
            int idx = Datos.Detalles.Where(d => d.Num_Caso == num).Select(d => d.idx).DefaultIfEmpty(0).Max() + 1;
            Datos.Detalles.Add(new DetalleD
            {
                Num_Caso = num, idx = idx, Usuario = u.Id_Usuario, Fecha = Ahora(), Cod_Accion = accion,
                Descripcion = accion == "M" ? descripcion : "Caso " + Acciones[accion].ToLowerInvariant() + (descripcion.Length > 0 ? ": " + descripcion : ""),
                Parametro = parametro
            });
            if (c.Id_Usuario != u.Id_Usuario)
                Notificar(c.Id_Usuario, "Caso " + num, accion == "M" ? u.Nombre + ": " + descripcion : "Caso " + Acciones[accion].ToLowerInvariant(), num, u.Imagen);
            return Bien("Mensaje", u.Nombre);
        }

        object Fila(CasoD c)
        {
            var rep = Datos.Usuarios.FirstOrDefault(x => x.Id_Usuario == c.Id_Usuario);
            var asig = Datos.Usuarios.FirstOrDefault(x => x.Id_Usuario == c.UsuarioAsignado);
            var emp = Datos.Empresas.FirstOrDefault(x => x.Cod_Cliente == c.Cod_Cliente);
            var sis = Datos.Sistemas.FirstOrDefault(x => x.Cod_Proyecto == c.Cod_Proyecto);
            var ult = Datos.Detalles.Where(d => d.Num_Caso == c.Num_Caso).OrderBy(d => d.idx).LastOrDefault();
            var fechaUlt = ult?.Fecha;
            var ref_ = DateTime.ParseExact(fechaUlt ?? c.FechaIngreso, FormatoFecha, CultureInfo.InvariantCulture);
            double dias = (DateTime.Now - ref_).TotalDays;
            bool abierto = c.Status == "AB" || c.Status == "SB";
            return new
            {
                Agrupacion = "", c.Num_Caso, NomUsuario = rep?.Nombre ?? c.Id_Usuario, ImgUsuario = rep?.Imagen,
                NomCliente = emp?.Nombre ?? "", c.Asunto, c.Descripcion, c.Status,
                Alerta = abierto && dias > 3 ? "V" : "F", c.Cod_Proyecto, Nombre = sis?.Nombre ?? "", Cod_Software = sis?.Cod_Software ?? "",
                c.FechaIngreso, FechaUltAct = fechaUlt, ColorUltAct = dias < 1 ? "V" : dias < 3 ? "A" : "R",
                UsuarioAsignado = c.UsuarioAsignado ?? "", NomUsuarioAsignado = asig?.Nombre ?? "", ImgUsuarioAsignado = asig?.Imagen,
                ImgCliente = emp?.Imagen
            };
        }

        /// <summary>
        /// Filtro is the app's JSON array of {Cod_Tipo, Cod_Valor, ModoFiltro}: Empresa, Desde/Hasta (yyyyMMdd),
        /// Status and Sistema ("|"-joined lists) and Asunto (contained text). Empty lists every visible case.
        /// </summary>
        Resultado ListaCasos(UsuarioD u, string filtro)
        {
            IEnumerable<CasoD> casos = Datos.Casos.Where(c => PuedeVer(u, c));
            if (filtro.Trim().Length > 0)
            {
                JArray f;
                try { f = JArray.Parse(filtro); }
                catch (JsonException) { return Error("Listado", "Filtro inválido"); }
                foreach (var e in f)
                {
                    var valor = (string)e["Cod_Valor"] ?? "";
                    switch ((string)e["Cod_Tipo"])
                    {
                        case "Empresa": casos = casos.Where(c => c.Cod_Cliente == valor); break;
                        case "Desde":
                            {
                                var d = DateTime.ParseExact(valor, "yyyyMMdd", CultureInfo.InvariantCulture);
                                casos = casos.Where(c => Fecha(c.FechaIngreso).Date >= d);
                                break;
                            }
                        case "Hasta":
                            {
                                var d = DateTime.ParseExact(valor, "yyyyMMdd", CultureInfo.InvariantCulture);
                                casos = casos.Where(c => Fecha(c.FechaIngreso).Date <= d);
                                break;
                            }
                        case "Status":
                            {
                                var l = valor.Split('|');
                                casos = casos.Where(c => l.Contains(c.Status));
                                break;
                            }
                        case "Sistema":
                            {
                                var l = valor.Split('|');
                                casos = casos.Where(c => l.Contains(c.Cod_Proyecto));
                                break;
                            }
                        case "Asunto":
                            casos = casos.Where(c => c.Asunto.IndexOf(valor, StringComparison.OrdinalIgnoreCase) >= 0);
                            break;
                    }
                }
            }
            var filas = casos.OrderByDescending(c => Fecha(c.FechaIngreso)).Select(Fila).ToList();
            return Bien("Listado", Json(new { ListaCasos = filas }), "Mensaje", "");
        }

        static DateTime Fecha(string s) => DateTime.ParseExact(s, FormatoFecha, CultureInfo.InvariantCulture);

        Resultado DetalleCasos(UsuarioD u, string num)
        {
            var c = Datos.Casos.FirstOrDefault(x => x.Num_Caso == num);
            if (c == null || !PuedeVer(u, c)) return Error("Listado", "No existe el caso");
            var archivos = Datos.Archivos.Where(x => x.Num_Caso == num).ToList();
            var det = Datos.Detalles.Where(d => d.Num_Caso == num).OrderBy(d => d.idx).Select(d =>
            {
                var w = Datos.Usuarios.FirstOrDefault(x => x.Id_Usuario == d.Usuario);
                return new
                {
                    d.Num_Caso, d.idx, d.Usuario, d.Fecha, d.Cod_Accion, d.Descripcion, d.Parametro,
                    NomAccion = Acciones.TryGetValue(d.Cod_Accion, out var n) ? n : "", NomUsuario = w?.Nombre ?? d.Usuario, ImgUsuario = w?.Imagen
                };
            }).ToList();
            return Bien("Listado", Json(new
            {
                Caso = new[] { Fila(c) },
                ImgCaso = archivos.Where(x => x.Tipo == "I"),
                FileCaso = archivos.Where(x => x.Tipo == "A"),
                DetCaso = det
            }), "Mensaje", "");
        }

        Resultado EjecutarFuncion(UsuarioD u, string funcion, string filtro)
        {
            var mias = Datos.Notificaciones.Where(n => n.Id_Usuario == u.Id_Usuario);
            switch (funcion)
            {
                case "CantidadNotificacion":
                    return Bien("Listado", Json(new { ResValores = new[] { new { Nombre = "Notificaciones", Cantidad = mias.Count(n => n.Status != "L") } } }), "Mensaje", "");
                case "ListaNotificacion":
                    return Bien("Listado", Json(new { Notificacion = mias.OrderByDescending(n => n.Fecha).ToList() }), "Mensaje", "");
                case "NotificacionLeida":
                    {
                        JArray f;
                        try { f = JArray.Parse(filtro); }
                        catch (JsonException) { return Error("Listado", "Filtro inválido"); }
                        int marcadas = 0;
                        foreach (var e in f)
                        {
                            var n = mias.FirstOrDefault(x => x.Id_Notificacion == (string)e["Notificacion"]);
                            if (n != null) { n.Status = "L"; n.FechaLec = Ahora(); marcadas++; }
                        }
                        if (marcadas == 0) return Error("Listado", "No existe la notificación");
                        return Bien("Listado", "", "Mensaje", "");
                    }
                case "ValidarVersion":
                    return Bien("Listado", Json(new
                    {
                        ResValidar = Datos.Version.Select(v => new { Cod_Parametro = int.Parse(v.Key), Nombre = NombreParametro(v.Key), Valor = v.Value })
                    }), "Mensaje", "");
            }
            return Error("Listado", "Función desconocida: " + funcion);
        }

        static string NombreParametro(string cod) =>
            cod == "998" ? "Forzar actualización" : cod == "999" ? "Versión Android" : cod == "1000" ? "Versión iOS" : cod;
    }
}
