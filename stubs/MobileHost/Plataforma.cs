// Stand-in for the phone platform (what the Android head and Xamarin.Forms.Platform.Android do): the main
// thread with its message queue, Device.PlatformServices, the DependencyService services Forms and the app
// need, the animation ticker, and modal navigation.
using System;
using System.Collections.Concurrent;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Net.Http;
using System.Reflection;
using System.Security.Cryptography;
using System.Text;
using System.Threading;
using System.Threading.Tasks;
using Xamarin.Forms;
using Xamarin.Forms.Internals;

namespace MobileHost
{
    /// <summary>The UI thread: everything the app does runs on the thread that pumps this queue.</summary>
    public class HiloPrincipal : SynchronizationContext
    {
        readonly BlockingCollection<Action> cola = new BlockingCollection<Action>();
        public Thread Hilo { get; private set; } = Thread.CurrentThread;
        public DateTime UltimaActividad = DateTime.Now;

        public void Tomar() { Hilo = Thread.CurrentThread; SetSynchronizationContext(this); }

        public override void Post(SendOrPostCallback d, object state) => cola.Add(() => d(state));
        public override void Send(SendOrPostCallback d, object state)
        {
            if (Thread.CurrentThread == Hilo) d(state);
            else { var h = new ManualResetEventSlim(); cola.Add(() => { try { d(state); } finally { h.Set(); } }); h.Wait(); }
        }
        public override SynchronizationContext CreateCopy() => this;
        public void Invocar(Action a) => cola.Add(a);

        /// <summary>Runs queued work until nothing arrives for <paramref name="quieto"/> or <paramref name="max"/> passes.</summary>
        public void Procesar(TimeSpan quieto, TimeSpan max)
        {
            var fin = DateTime.Now + max;
            var ultima = DateTime.Now;
            while (DateTime.Now < fin)
            {
                // Unlike the Android main thread, queued work runs only while a caller pumps this
                // loop, and an exception from it is printed and kept in Errores rather than ending
                // the app.
                if (cola.TryTake(out var a, 20))
                {
                    ultima = DateTime.Now;
                    try { a(); DespuesDeTarea?.Invoke(); }
                    catch (Exception ex) { Console.WriteLine("[error] " + ex.GetType().Name + ": " + ex.Message); Errores.Add(ex); }
                }
                else if (DateTime.Now - ultima >= quieto) return;
            }
        }

        public List<Exception> Errores = new List<Exception>();
        /// <summary>Run after each queued task (the platform's page bookkeeping).</summary>
        public Action DespuesDeTarea;
    }

    class TickerHost : Ticker
    {
        readonly HiloPrincipal hilo;
        Timer timer;
        readonly DateTime inicio = DateTime.Now;
        public TickerHost(HiloPrincipal hilo) { this.hilo = hilo; }
        protected override void EnableTimer()
        {
            // Ticks reach animations only when the queue is pumped, not on each display frame as
            // on a device.
            timer = new Timer(_ => hilo.Invocar(() => SendSignals((long)(DateTime.Now - inicio).TotalMilliseconds)), null, 0, 16);
        }
        protected override void DisableTimer() { timer?.Dispose(); timer = null; }
    }

    public class ServiciosPlataforma : IPlatformServices
    {
        readonly HiloPrincipal hilo;
        public List<Uri> UrisAbiertas = new List<Uri>();
        public ServiciosPlataforma(HiloPrincipal hilo) { this.hilo = hilo; }

        public bool IsInvokeRequired => Thread.CurrentThread != hilo.Hilo;
        /// <summary>
        /// Always Light, whereas a device reports its current theme.
        /// </summary>
        public OSAppTheme RequestedTheme => OSAppTheme.Light;
        public string RuntimePlatform => Device.Android;
        public void BeginInvokeOnMainThread(Action action) => hilo.Invocar(action);
        public Ticker CreateTicker() => new TickerHost(hilo);
        public Assembly[] GetAssemblies() => AppDomain.CurrentDomain.GetAssemblies();
        public string GetHash(string input) => GetMD5Hash(input);
        public string GetMD5Hash(string input)
        {
            using (var md5 = MD5.Create())
                return string.Concat(md5.ComputeHash(Encoding.UTF8.GetBytes(input)).Select(b => b.ToString("x2")));
        }
        public Color GetNamedColor(string name) => Color.Default;
        /// <summary>
        /// Fixed sizes; targetElementType and useOldSizes are ignored.
        /// </summary>
        public double GetNamedSize(NamedSize size, Type targetElementType, bool useOldSizes)
        {
            switch (size)
            {
                case NamedSize.Micro: return 10;
                case NamedSize.Small: return 14;
                case NamedSize.Medium: return 17;
                case NamedSize.Large: return 22;
                default: return 14;
            }
        }
        /// <summary>
        /// Gives at most 100 by 20 whatever the content, where a platform measures the view's
        /// native control.
        /// </summary>
        public SizeRequest GetNativeSize(VisualElement view, double widthConstraint, double heightConstraint) =>
            new SizeRequest(new Size(Math.Min(widthConstraint, 100), Math.Min(heightConstraint, 20)));
        public async Task<Stream> GetStreamAsync(Uri uri, CancellationToken cancellationToken)
        {
            using (var c = new HttpClient())
            {
                var r = await c.GetAsync(uri, cancellationToken).ConfigureAwait(false);
                return r.IsSuccessStatusCode ? await r.Content.ReadAsStreamAsync().ConfigureAwait(false) : null;
            }
        }
        public IIsolatedStorageFile GetUserStoreForApplication() => new AlmacenLocal();
        /// <summary>A phone opens the browser or the store; here the address is shown and kept.</summary>
        public void OpenUriAction(Uri uri) { UrisAbiertas.Add(uri); Console.WriteLine("[abrir] " + uri); }
        public void QuitApplication() { }
        public void StartTimer(TimeSpan interval, Func<bool> callback)
        {
            Timer t = null;
            t = new Timer(_ => hilo.Invocar(() => { if (!callback()) t.Dispose(); }), null, interval, interval);
        }
    }

    /// <summary>The app's private storage (Forms keeps its image cache there): a folder in local app data.</summary>
    public class AlmacenLocal : IIsolatedStorageFile
    {
        readonly string raiz = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData), "almacen");
        string Ruta(string p) => Path.Combine(raiz, p.TrimStart('/', '\\'));
        public Task CreateDirectoryAsync(string path) { Directory.CreateDirectory(Ruta(path)); return Task.FromResult(0); }
        public Task<bool> GetDirectoryExistsAsync(string path) => Task.FromResult(Directory.Exists(Ruta(path)));
        public Task<bool> GetFileExistsAsync(string path) => Task.FromResult(File.Exists(Ruta(path)));
        public Task<DateTimeOffset> GetLastWriteTimeAsync(string path) => Task.FromResult(new DateTimeOffset(File.GetLastWriteTime(Ruta(path))));
        public Task<Stream> OpenFileAsync(string path, FileMode mode, FileAccess access) => OpenFileAsync(path, mode, access, FileShare.Read);
        public Task<Stream> OpenFileAsync(string path, FileMode mode, FileAccess access, FileShare share)
        {
            Directory.CreateDirectory(Path.GetDirectoryName(Ruta(path)));
            return Task.FromResult<Stream>(new FileStream(Ruta(path), mode, access, share));
        }
    }

    public class RecursosSistema : ISystemResourcesProvider
    {
        public IResourceDictionary GetSystemResources() => new ResourceDictionary();
    }

    /// <summary>The platform's modal stack over the application's main page.</summary>
    public class NavegacionHost : INavigation
    {
        readonly List<Page> modales = new List<Page>();
        public IReadOnlyList<Page> ModalStack => modales;
        public IReadOnlyList<Page> NavigationStack => new Page[0];

        public Task PushModalAsync(Page page) => PushModalAsync(page, true);
        /// <summary>
        /// The animated flag is ignored and nothing is drawn; the page is only listed, and its
        /// Appearing comes later from Telefono.Sincronizar.
        /// </summary>
        public Task PushModalAsync(Page page, bool animated)
        {
            ((NavigationProxy)page.Navigation).Inner = this;
            modales.Add(page);
            return Task.FromResult(0);
        }
        public Task<Page> PopModalAsync() => PopModalAsync(true);
        public Task<Page> PopModalAsync(bool animated)
        {
            if (modales.Count == 0) return Task.FromResult<Page>(null);
            var p = modales[modales.Count - 1];
            modales.RemoveAt(modales.Count - 1);
            return Task.FromResult(p);
        }
        public void InsertPageBefore(Page page, Page before) => throw new NotSupportedException();
        public Task<Page> PopAsync() => PopAsync(true);
        /// <summary>
        /// These throw NotSupportedException, where the Android platform throws
        /// InvalidOperationException, so Telefono.Ejecutar reports them as app errors.
        /// </summary>
        public Task<Page> PopAsync(bool animated) => throw new NotSupportedException("Use a NavigationPage");
        public Task PopToRootAsync() => PopToRootAsync(true);
        public Task PopToRootAsync(bool animated) => throw new NotSupportedException("Use a NavigationPage");
        public Task PushAsync(Page page) => PushAsync(page, true);
        public Task PushAsync(Page page, bool animated) => throw new NotSupportedException("Use a NavigationPage");
        public void RemovePage(Page page) => throw new NotSupportedException();
    }
}
