// Stand-in for the programs the starter launches: the client runtime <HelpdeskBasePath>/java/bin/javaw.exe
// (copy it there under that name, with Helpdesk.jar in <HelpdeskBasePath>/app) and the updater that the
// version service hands out for download. It records how it was called and exits with a code.
//
// Record: one line "<own file name>|<working directory>|<arguments>" appended to the file named by the
// environment variable STARTER_CLIENT_LOG, else to calls.log beside the program.
// Exit code: with "-jar <file>" the jar stand-in is read from the working directory (lines "exitCode=N"
// and "waitSeconds=N", the time the client stays running); a missing jar ends with 1 like the real runtime.
// Without -jar (the updater) the code is STARTER_CLIENT_EXIT, else 0.
using System;
using System.IO;
using System.Threading;

static class StarterClient
{
    static int Main(string[] args)
    {
        string self = Path.GetFileName(typeof(StarterClient).Assembly.Location);
        string log = Environment.GetEnvironmentVariable("STARTER_CLIENT_LOG");
        if (string.IsNullOrEmpty(log))
            log = Path.Combine(Path.GetDirectoryName(typeof(StarterClient).Assembly.Location), "calls.log");
        File.AppendAllText(log, self + "|" + Environment.CurrentDirectory + "|" + string.Join(" ", args) + Environment.NewLine);

        int jar = Array.IndexOf(args, "-jar");
        if (jar < 0)
        {
            int code;
            return int.TryParse(Environment.GetEnvironmentVariable("STARTER_CLIENT_EXIT"), out code) ? code : 0;
        }
        string jarFile = jar + 1 < args.Length ? args[jar + 1] : "";
        if (!File.Exists(jarFile))
        {
            Console.Error.WriteLine("Error: Unable to access jarfile " + jarFile);
            return 1;
        }
        int exitCode = 0, waitSeconds = 0;
        foreach (string line in File.ReadAllLines(jarFile))
        {
            string[] kv = line.Split(new[] { '=' }, 2);
            if (kv.Length != 2) continue;
            if (kv[0].Trim() == "exitCode") int.TryParse(kv[1].Trim(), out exitCode);
            if (kv[0].Trim() == "waitSeconds") int.TryParse(kv[1].Trim(), out waitSeconds);
        }
        Thread.Sleep(TimeSpan.FromSeconds(waitSeconds));
        return exitCode;
    }
}
