// Start command of the host for the mobile app: mono MobileHost.exe (the AppMovil stand-in must be running,
// see App.config). Reads the user's commands from standard input and prints each screen as text.
using System;

namespace MobileHost
{
    static class Programa
    {
        static int Main(string[] args)
        {
            Console.OutputEncoding = System.Text.Encoding.UTF8;
            var telefono = Telefono.Iniciar();
            Console.WriteLine(Telefono.Ayuda);
            Console.WriteLine(telefono.Pantalla());
            string linea;
            while ((linea = Console.ReadLine()) != null)
            {
                if (linea.Trim() == "quit") break;
                Console.WriteLine(telefono.Ejecutar(linea));
            }
            return 0;
        }
    }
}
