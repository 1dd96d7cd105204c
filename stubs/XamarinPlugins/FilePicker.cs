// Stand-in for the Xam.Plugin.FilePicker plug-in (Plugin.FilePicker), which no package registry serves.
// Picking a file reads a file from disk whose path the user types (see Picker.cs).
using System;
using System.IO;
using System.Threading.Tasks;

namespace Plugin.FilePicker.Abstractions
{
    public class FileData
    {
        public FileData(string filePath, string fileName, byte[] dataArray)
        {
            FilePath = filePath;
            FileName = fileName;
            DataArray = dataArray;
        }
        public string FilePath { get; }
        public string FileName { get; }
        public byte[] DataArray { get; }
    }

    public interface IFilePicker
    {
        Task<FileData> PickFile();
    }
}

namespace Plugin.FilePicker
{
    using Plugin.FilePicker.Abstractions;

    public static class CrossFilePicker
    {
        static readonly Lazy<IFilePicker> implementation = new Lazy<IFilePicker>(() => new DiskFilePicker());
        public static IFilePicker Current => implementation.Value;
    }

    class DiskFilePicker : IFilePicker
    {
        public Task<FileData> PickFile()
        {
            var path = XamarinPlugins.ConsolePicker.AskPath("Archivo");
            if (path == null) return Task.FromResult<FileData>(null);
            return Task.FromResult(new FileData(path, Path.GetFileName(path), File.ReadAllBytes(path)));
        }
    }
}
