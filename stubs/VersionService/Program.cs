// Stand-in for the Helpdesk version/download service: command line host of VersionServer.
// VersionService.exe [--port 18480] --jreVersion V --helpdeskVersion V [--updater FILE]
// Runs until the process is stopped (Ctrl+C or kill).
using System;
using System.Threading;

namespace VersionService
{
    static class Program
    {
        static int Main(string[] args)
        {
            int port = 18480;
            string jre = null, helpdesk = null, updater = null;
            for (int i = 0; i + 1 < args.Length; i += 2)
            {
                switch (args[i])
                {
                    case "--port": port = int.Parse(args[i + 1]); break;
                    case "--jreVersion": jre = args[i + 1]; break;
                    case "--helpdeskVersion": helpdesk = args[i + 1]; break;
                    case "--updater": updater = args[i + 1]; break;
                    default: Console.Error.WriteLine("unknown argument " + args[i]); return 2;
                }
            }
            using (var server = new VersionServer(port, jre, helpdesk, updater))
            {
                server.Start();
                Console.WriteLine("version service on " + server.Prefix);
                Thread.Sleep(Timeout.Infinite);
            }
            return 0;
        }
    }
}
