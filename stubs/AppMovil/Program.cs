// Stand-in for the AppMovil SOAP web service: start command.
// Usage: mono AppMovil.exe [--puerto 18430] [--datos datos.json] [--archivos folder]
using System;
using System.IO;
using System.Threading;

namespace AppMovil
{
    static class Program
    {
        static int Main(string[] args)
        {
            int puerto = 18430;
            string datos = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "datos.json");
            string archivos = Path.Combine(Path.GetTempPath(), "appmovil-archivos");
            for (int i = 0; i + 1 < args.Length; i += 2)
            {
                switch (args[i])
                {
                    case "--puerto": puerto = int.Parse(args[i + 1]); break;
                    case "--datos": datos = args[i + 1]; break;
                    case "--archivos": archivos = args[i + 1]; break;
                    default: Console.Error.WriteLine("Opción desconocida: " + args[i]); return 2;
                }
            }
            var url = "http://127.0.0.1:" + puerto;
            var servidor = new Servidor(new Servicio(datos, archivos, url), puerto);
            servidor.Iniciar();
            Console.WriteLine("AppMovil escuchando en " + url + "/wsmovil/appmovil.asmx");
            var fin = new ManualResetEvent(false);
            Console.CancelKeyPress += (s, e) => { e.Cancel = true; fin.Set(); };
            fin.WaitOne();
            servidor.Dispose();
            return 0;
        }
    }
}
