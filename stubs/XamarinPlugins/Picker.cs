// Shared by the stand-ins for the picker plug-ins (Plugin.Media, Plugin.FilePicker): where a phone shows
// its gallery, camera or file chooser, this asks on the console for the path of a file on disk.
using System;
using System.IO;

namespace XamarinPlugins
{
    static class ConsolePicker
    {
        /// <summary>Returns the full path typed by the user, or null when the line is empty (cancelled).</summary>
        public static string AskPath(string what)
        {
            Console.Write(what + " (ruta del archivo, vacío para cancelar): ");
            Console.Out.Flush();
            var line = Console.In.ReadLine();
            if (string.IsNullOrWhiteSpace(line)) return null;
            var path = Path.GetFullPath(line.Trim());
            if (!File.Exists(path)) throw new FileNotFoundException("No existe el archivo", path);
            return path;
        }
    }
}
