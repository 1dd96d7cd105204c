/*
 * Each entry becomes one Trace line of local time, level in brackets, logger name and message;
 * where it is written depends only on the listeners Trace has.
 */
using System;
using System.Diagnostics;

namespace helpdesk_updater.Helper
{
    /// <summary>
    /// Schreibt Log-Einträge über den Trace-Listener, den Program einrichtet.
    /// </summary>
    class Logger
    {
        private readonly string name;

        public Logger(string name)
        {
            this.name = name;
        }

        public void Info(string message)
        {
            write("INFO", message);
        }

        public void Warn(string message)
        {
            write("WARN", message);
        }

        public void Error(string message, Exception ex)
        {
            // The exception's ToString, with type, message and stack trace, follows after a space;
            // a null exception adds nothing.
            write("ERROR", message + (ex != null ? " " + ex : ""));
        }

        private void write(string level, string message)
        {
            Trace.WriteLine($"{DateTime.Now:yyyy-MM-dd HH:mm:ss} [{level}] {name}: {message}");
        }
    }
}
