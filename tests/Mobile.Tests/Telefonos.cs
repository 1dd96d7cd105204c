using System;
using System.IO;
using System.Linq;
using AppMovil;
using MobileHost;
using Xunit;

[assembly: CollectionBehavior(DisableTestParallelization = true)]

namespace Mobile.Tests
{
    /// <summary>
    /// Starts the AppMovil stand-in once (in this process, on the port of Mobile.Tests.dll.config) and
    /// opens the app on the host platform as a phone would, on a fresh user profile.
    /// </summary>
    public static class Telefonos
    {
        static Servidor servidor;
        public static Servicio Servicio => Servidor().Servicio;

        static Servidor Servidor()
        {
            if (servidor == null)
            {
                var dir = AppDomain.CurrentDomain.BaseDirectory;
                var archivos = Path.Combine(Path.GetTempPath(), "mobile-tests-" + Guid.NewGuid().ToString("N"));
                servidor = new Servidor(new Servicio(Path.Combine(dir, "datos.json"), archivos, "http://127.0.0.1:18431"), 18431);
                servidor.Iniciar();
            }
            return servidor;
        }

        /// <summary>Runs a user's command; a command the screen cannot take fails the test.</summary>
        public static string Hacer(Telefono t, string orden)
        {
            var r = t.Ejecutar(orden);
            Assert.False(r.StartsWith("[error"), orden + " -> " + r);
            return r;
        }

        public static Telefono Abrir()
        {
            Servidor();
            Environment.SetEnvironmentVariable("XDG_DATA_HOME", Path.Combine(Path.GetTempPath(), "mobile-tests-home-" + Guid.NewGuid().ToString("N")));
            return Telefono.Iniciar();
        }

        /// <summary>From the app's start: skips the tutorial and logs in; ends on the home page.</summary>
        public static Telefono Entrar(string usuario, string clave)
        {
            var t = Abrir();
            Hacer(t, "tap CmdOmitir");
            Hacer(t, "type TxtUsuario " + usuario);
            Hacer(t, "type TxtPassword " + clave);
            Hacer(t, "tap CmdIngresar");
            Assert.True(t.Esperar("WebPrincipal"), t.Pantalla());
            return t;
        }

        /// <summary>Opens an entry of the side menu.</summary>
        public static void Menu(Telefono t, string opcion)
        {
            Hacer(t, "tap Menu");
            Hacer(t, "pick navigationDrawerList " + opcion);
        }

        /// <summary>The address of the item of a list whose line "&lt;item&gt;.&lt;campo&gt; [...]: texto" is on screen.</summary>
        public static string Item(Telefono t, string campo, string texto)
        {
            var linea = t.Pantalla().Split('\n').First(l => l.Contains("." + campo + " [") && l.TrimEnd().EndsWith(": " + texto));
            return linea.Trim().Split(' ')[0].Replace("." + campo, "");
        }

        public static string ArchivoDePrueba(string nombre, byte[] contenido)
        {
            var f = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString("N") + "-" + nombre);
            File.WriteAllBytes(f, contenido);
            return f;
        }

        /// <summary>What the user answers when the phone asks for a photo or file (see the picker stand-ins).</summary>
        public static void ResponderSelector(string ruta) => Console.SetIn(new StringReader(ruta + "\n"));
    }
}
