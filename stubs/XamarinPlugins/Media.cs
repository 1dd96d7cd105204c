// Stand-in for the Xam.Plugin.Media plug-in (Plugin.Media), which no package registry serves.
// "Taking" or "picking" a photo reads an image file from disk whose path the user types (see Picker.cs).
using System;
using System.IO;
using System.Threading.Tasks;

namespace Plugin.Media.Abstractions
{
    public enum PhotoSize { Small, Medium, Large, Full, MaxWidthHeight, Custom }

    public class PickMediaOptions
    {
        public PhotoSize PhotoSize { get; set; }
        public int CompressionQuality { get; set; } = 100;
        public bool SaveMetaData { get; set; }
    }

    public class StoreCameraMediaOptions
    {
        public PhotoSize PhotoSize { get; set; }
        public int CompressionQuality { get; set; } = 100;
        public bool SaveToAlbum { get; set; }
    }

    public class MediaFile : IDisposable
    {
        readonly string path;
        public MediaFile(string path) { this.path = path; }
        public string Path => path;
        public Stream GetStream() => File.OpenRead(path);
        public void Dispose() { }
    }

    public interface IMedia
    {
        Task<MediaFile> TakePhotoAsync(StoreCameraMediaOptions options);
        Task<MediaFile> PickPhotoAsync(PickMediaOptions options = null);
    }
}

namespace Plugin.Media
{
    using Plugin.Media.Abstractions;

    public static class CrossMedia
    {
        static readonly Lazy<IMedia> implementation = new Lazy<IMedia>(() => new DiskMedia());
        public static IMedia Current => implementation.Value;
    }

    class DiskMedia : IMedia
    {
        static MediaFile Pick(string what)
        {
            var path = XamarinPlugins.ConsolePicker.AskPath(what);
            return path == null ? null : new MediaFile(path);
        }

        /// <summary>
        /// The options are ignored here and the file comes back exactly as it is on disk, while the
        /// plug-in applies the requested photo size and compression quality to the photo it
        /// returns.
        /// </summary>
        public Task<MediaFile> TakePhotoAsync(StoreCameraMediaOptions options) => Task.FromResult(Pick("Cámara"));
        public Task<MediaFile> PickPhotoAsync(PickMediaOptions options = null) => Task.FromResult(Pick("Galería"));
    }
}
