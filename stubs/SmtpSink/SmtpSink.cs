// Stand-in for the mail server: an SMTP sink on 127.0.0.1 that stores each message it receives
// as a .eml file (envelope in X-Envelope-* header lines, then the message as sent).
// Usage: mono SmtpSink.exe <port> <folder>
using System;
using System.Collections.Generic;
using System.IO;
using System.Net;
using System.Net.Sockets;
using System.Text;
using System.Threading;

static class SmtpSink
{
    static int count;

    static void Main(string[] args)
    {
        int port = args.Length > 0 ? int.Parse(args[0]) : 2525;
        string folder = args.Length > 1 ? args[1] : "mail";
        Directory.CreateDirectory(folder);
        var listener = new TcpListener(IPAddress.Loopback, port);
        listener.Start();
        Console.WriteLine("SMTP sink on 127.0.0.1:" + port + ", messages in " + Path.GetFullPath(folder));
        while (true)
        {
            TcpClient client = listener.AcceptTcpClient();
            new Thread(() => Serve(client, folder)) { IsBackground = true }.Start();
        }
    }

    static void Serve(TcpClient client, string folder)
    {
        try { Converse(client, folder); }
        catch (IOException) { }   // a client that drops its connection ends only its own conversation
    }

    static void Converse(TcpClient client, string folder)
    {
        using (client)
        using (var stream = client.GetStream())
        {
            var reader = new StreamReader(stream, Encoding.UTF8);
            var writer = new StreamWriter(stream, new UTF8Encoding(false)) { NewLine = "\r\n", AutoFlush = true };
            string from = "";
            var to = new List<string>();
            writer.WriteLine("220 localhost SMTP sink");
            string line;
            while ((line = reader.ReadLine()) != null)
            {
                string verb = line.Length >= 4 ? line.Substring(0, 4).ToUpperInvariant() : line.ToUpperInvariant();
                if (verb == "EHLO") { writer.WriteLine("250-localhost"); writer.WriteLine("250 AUTH LOGIN PLAIN"); }
                else if (verb == "HELO") writer.WriteLine("250 localhost");
                else if (verb == "AUTH") Authenticate(line, reader, writer);
                else if (verb == "MAIL") { from = Address(line); to.Clear(); writer.WriteLine("250 OK"); }
                else if (verb == "RCPT") { to.Add(Address(line)); writer.WriteLine("250 OK"); }
                else if (verb == "DATA" && to.Count == 0) writer.WriteLine("503 5.5.1 Need RCPT (recipient)");
                else if (verb == "DATA")
                {
                    // A server following RFC 5321 clears sender and recipients after each accepted
                    // message and on RSET; this sink keeps them, so another DATA with no new MAIL
                    // or RCPT is stored with the old envelope.
                    writer.WriteLine("354 End data with <CR><LF>.<CR><LF>");
                    var text = new StringBuilder();
                    text.Append("X-Envelope-From: ").Append(from).Append("\r\n");
                    text.Append("X-Envelope-To: ").Append(string.Join(", ", to)).Append("\r\n");
                    // Only a doubled leading dot loses one here, while RFC 5321 deletes the first
                    // dot of any line that starts with a dot and has more after it.
                    while ((line = reader.ReadLine()) != null && line != ".")
                        text.Append(line.StartsWith("..") ? line.Substring(1) : line).Append("\r\n");
                    string name = DateTime.Now.ToString("yyyyMMdd-HHmmss-fff") + "-" + Interlocked.Increment(ref count) + ".eml";
                    File.WriteAllText(Path.Combine(folder, name), text.ToString(), new UTF8Encoding(false));
                    writer.WriteLine("250 OK stored as " + name);
                }
                else if (verb == "QUIT") { writer.WriteLine("221 Bye"); return; }
                else if (verb == "RSET" || verb == "NOOP") writer.WriteLine("250 OK");
                else writer.WriteLine("502 Command not implemented");
            }
        }
    }

    // Any user name and password are taken: the sink only receives.
    static void Authenticate(string line, StreamReader reader, StreamWriter writer)
    {
        string[] parts = line.Split(' ');
        if (parts.Length > 1 && parts[1].ToUpperInvariant() == "LOGIN")
        {
            if (parts.Length < 3) { writer.WriteLine("334 VXNlcm5hbWU6"); reader.ReadLine(); }
            writer.WriteLine("334 UGFzc3dvcmQ6"); reader.ReadLine();
        }
        else if (parts.Length == 2) { writer.WriteLine("334 "); reader.ReadLine(); }
        writer.WriteLine("235 Authentication successful");
    }

    static string Address(string line)
    {
        int start = line.IndexOf('<'), end = line.IndexOf('>');
        return start >= 0 && end > start ? line.Substring(start + 1, end - start - 1) : line.Substring(line.IndexOf(':') + 1).Trim();
    }
}
