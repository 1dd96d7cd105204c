// Stand-in for the phone and its renderer: starts the app on the host platform (Plataforma.cs) and shows
// each page as text: the named elements of the current page and their text. A user (or a test) types
// commands to type into an entry, pick an item, tap a button or tapped element, answer an alert or go back.
using System;
using System.Collections.Generic;
using System.Configuration;
using System.IO;
using System.Linq;
using System.Reflection;
using System.Runtime.CompilerServices;
using System.Text;
using System.Threading;
using Xamarin.Forms;
using Xamarin.Forms.Internals;

namespace MobileHost
{
    public class Telefono
    {
        public HiloPrincipal Hilo = new HiloPrincipal();
        public ServiciosPlataforma Servicios;
        public NavegacionHost Navegacion = new NavegacionHost();
        public Application App;
        public List<AlertArguments> Alertas = new List<AlertArguments>();
        public List<string> AlertasVistas = new List<string>();
        List<Page> visibles = new List<Page>();
        readonly ConditionalWeakTable<ImageSource, object> cargadas = new ConditionalWeakTable<ImageSource, object>();
        public static TimeSpan Quieto = TimeSpan.FromMilliseconds(300);

        /// <summary>Does the platform's part (what Forms.Init and the Android head do), then starts HelpDesk.App.</summary>
        public static Telefono Iniciar(double ancho = 360, double alto = 640)
        {
            var t = new Telefono();
            t.Hilo.Tomar();
            t.Servicios = new ServiciosPlataforma(t.Hilo);
            Device.PlatformServices = t.Servicios;
            // Animations tick on this phone's main thread (a ticker made for an earlier one is dropped).
            Ticker.SetDefault(null);
            Device.SetIdiom(TargetIdiom.Phone);
            // The app's local data folder always exists on a phone.
            Directory.CreateDirectory(Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData));
            DependencyService.Register<ISystemResourcesProvider, RecursosSistema>();
            DependencyService.Register<HelpDesk.WS.XClsMaestros, HelpDesk.Droid.ClsMaestros>();
            HelpDesk.App.ScreenWidth = ancho;
            HelpDesk.App.ScreenHeight = alto;
            HelpDesk.Globales.GblAppKey = ConfigurationManager.AppSettings["AppKey"];
            // Alerts are not drawn but queued in Alertas until Responder answers the oldest;
            // AlertasVistas keeps every one raised.
            MessagingCenter.Subscribe<Page, AlertArguments>(t, Page.AlertSignalName, (p, a) =>
            {
                t.Alertas.Add(a);
                t.AlertasVistas.Add(a.Title + ": " + a.Message);
            });
            // Every action sheet is answered at once with its Cancel text, where a device waits
            // for the user's choice.
            MessagingCenter.Subscribe<Page, ActionSheetArguments>(t, Page.ActionSheetSignalName, (p, a) => a.SetResult(a.Cancel));
            t.Hilo.DespuesDeTarea = t.Sincronizar;
            t.App = new HelpDesk.App();
            ((NavigationProxy)t.App.MainPage.Navigation).Inner = t.Navegacion;
            t.Sincronizar();
            t.Procesar();
            return t;
        }

        public void Procesar() => Procesar(TimeSpan.FromSeconds(10));
        public void Procesar(TimeSpan max)
        {
            Hilo.Procesar(Quieto, max);
            Sincronizar();
            var cargas = CargarImagenes(NodosActuales());
            var fin = DateTime.Now.AddSeconds(5);
            while (cargas.Any(c => !c.IsCompleted) && DateTime.Now < fin)
                Hilo.Procesar(TimeSpan.FromMilliseconds(20), TimeSpan.FromMilliseconds(100));
        }

        /// <summary>The pages on screen: the top modal page, or the main page, and the pages it shows.</summary>
        public List<Page> PaginasVisibles()
        {
            var l = new List<Page>();
            Page p = Navegacion.ModalStack.LastOrDefault() ?? App.MainPage;
            while (p != null)
            {
                l.Add(p);
                if (p is MasterDetailPage m) p = m.Detail;
                else if (p is NavigationPage n) p = n.CurrentPage;
                else if (p is IPageContainer<Page> c) p = c.CurrentPage;
                else p = null;
            }
            return l;
        }

        /// <summary>Sends Appearing/Disappearing as pages come and go, as a platform does.</summary>
        public void Sincronizar()
        {
            for (int vuelta = 0; vuelta < 10; vuelta++)
            {
                var nuevas = PaginasVisibles();
                if (nuevas.SequenceEqual(visibles)) return;
                var viejas = visibles;
                visibles = nuevas;
                foreach (var p in viejas.Where(x => !nuevas.Contains(x)).Reverse()) p.SendDisappearing();
                foreach (var p in nuevas.Where(x => !viejas.Contains(x)))
                {
                    // A renderer now stands for the page: Forms then delivers its alerts.
                    ((IVisualElementController)p).IsPlatformEnabled = true;
                    p.SendAppearing();
                }
            }
        }

        // ---------- the text renderer ----------

        class Nodo { public Element E; public string Dir; public string Nombre; public int Nivel; }

        static IEnumerable<KeyValuePair<string, Element>> NombresDe(Element raiz)
        {
            foreach (var f in raiz.GetType().GetFields(BindingFlags.Instance | BindingFlags.NonPublic | BindingFlags.Public | BindingFlags.DeclaredOnly))
            {
                if (!typeof(Element).IsAssignableFrom(f.FieldType)) continue;
                if (f.GetCustomAttributes(typeof(System.CodeDom.Compiler.GeneratedCodeAttribute), false).Length == 0) continue;
                if (f.GetValue(raiz) is Element e) yield return new KeyValuePair<string, Element>(f.Name, e);
            }
        }

        static bool Oculto(Element e)
        {
            if (e is VisualElement v)
            {
                if (!v.IsVisible) return true;
                if (v.TranslationY <= -HelpDesk.App.ScreenHeight * 0.9 || v.TranslationX >= HelpDesk.App.ScreenWidth * 0.9
                    || v.TranslationY >= HelpDesk.App.ScreenHeight * 0.9) return true;
            }
            return false;
        }

        List<Nodo> Recorrer(Page pagina)
        {
            var nodos = new List<Nodo>();
            var nombres = new Dictionary<Element, KeyValuePair<Element, string>>();
            var dirs = new Dictionary<Element, string>();
            void Registrar(Element raiz)
            {
                foreach (var kv in NombresDe(raiz))
                    if (!nombres.ContainsKey(kv.Value) && kv.Value != raiz) nombres[kv.Value] = new KeyValuePair<Element, string>(raiz, kv.Key);
            }
            void Visitar(Element e, string dirPadre, int indice, int nivel)
            {
                if (Oculto(e)) return;
                string nombre = null, dir;
                if (nombres.TryGetValue(e, out var n))
                {
                    nombre = n.Value;
                    dir = n.Key == pagina ? n.Value : dirs[n.Key] + "." + n.Value;
                }
                else dir = dirPadre == null ? "" : dirPadre + "." + indice;
                dirs[e] = dir;
                nodos.Add(new Nodo { E = e, Dir = dir, Nombre = nombre, Nivel = nivel });
                Registrar(e);
                int i = 0;
                foreach (var h in ((IElementController)e).LogicalChildren.ToList())
                    Visitar(h, dir, i++, nivel + 1);
            }
            Registrar(pagina);
            dirs[pagina] = "";
            if (pagina is MasterDetailPage m)
            {
                if (m.IsPresented) { Registrar(m); Visitar(m.Master, null, 0, 0); }
                return nodos;
            }
            int k = 0;
            foreach (var h in ((IElementController)pagina).LogicalChildren.ToList())
                Visitar(h, null, k++, 0);
            foreach (var nd in nodos) if (nd.Dir.StartsWith(".")) nd.Dir = nd.Dir.Substring(1);
            return nodos;
        }

        static string Texto(Element e)
        {
            switch (e)
            {
                case Label l: return l.Text ?? (l.FormattedText?.ToString());
                case Entry en: return en.IsPassword && !string.IsNullOrEmpty(en.Text) ? new string('•', en.Text.Length) : Vacio(en.Text, en.Placeholder);
                case Editor ed: return Vacio(ed.Text, ed.Placeholder);
                case Button b: return b.Text + (b.IsEnabled ? "" : " (inactivo)");
                case Picker p: return (p.SelectedIndex >= 0 ? p.Items[p.SelectedIndex] : "(" + (p.Title ?? "elegir") + ")") + " de {" + string.Join(" | ", p.Items) + "}";
                case DatePicker d: return d.Date.ToString("yyyy-MM-dd");
                case WebView w: return (w.Source as UrlWebViewSource)?.Url;
                case ListView lv: return "{" + string.Join(" | ", (lv.ItemsSource ?? new object[0]).Cast<object>().Select(Titulo)) + "}";
                case Image i when i.Source is FileImageSource f: return "imagen " + f.File;
                case Image i when i.Source is UriImageSource u: return "imagen " + u.Uri;
                case Image i when i.Source is StreamImageSource: return "imagen (foto)";
            }
            return null;
        }

        static string Vacio(string texto, string marca) => string.IsNullOrEmpty(texto) ? "[" + marca + "]" : texto;

        static string Titulo(object o)
        {
            var p = o?.GetType().GetProperty("Title");
            return p != null ? Convert.ToString(p.GetValue(o)) : Convert.ToString(o);
        }

        /// <summary>The renderer's loading of images a page shows from a stream (a photo just taken).</summary>
        List<System.Threading.Tasks.Task> CargarImagenes(IEnumerable<Nodo> nodos)
        {
            var cargas = new List<System.Threading.Tasks.Task>();
            // Only stream sources are loaded here; file and URI images are just named by Pantalla,
            // never fetched as a renderer would.
            foreach (var n in nodos)
                if (n.E is Image i && i.Source is StreamImageSource s && !cargadas.TryGetValue(s, out _))
                {
                    cargadas.Add(s, true);
                    // The load finishes through the main thread's queue, so it is pumped, not waited for.
                    cargas.Add(((IStreamImageSource)s).GetStreamAsync(CancellationToken.None).ContinueWith(r =>
                    {
                        if (r.IsFaulted) Console.WriteLine("[imagen] " + r.Exception.InnerException?.Message);
                        else r.Result?.Dispose();
                    }));
                }
            return cargas;
        }

        List<Nodo> NodosActuales()
        {
            var l = new List<Nodo>();
            foreach (var p in PaginasVisibles())
                if (p is ContentPage || p is MasterDetailPage) l.AddRange(Recorrer(p));
            return l;
        }

        /// <summary>The current screen as text.</summary>
        public string Pantalla()
        {
            var sb = new StringBuilder();
            var paginas = PaginasVisibles();
            sb.AppendLine("=== " + string.Join(" > ", paginas.Select(p => p.GetType().Name)) + " ===");
            foreach (var p in paginas)
            {
                if (!(p is ContentPage) && !(p is MasterDetailPage m && m.IsPresented)) continue;
                var nodos = Recorrer(p);
                foreach (var n in nodos)
                {
                    var texto = Texto(n.E);
                    bool raizXaml = NombresDe(n.E).Any();
                    bool propio = n.Nombre != null && !n.Dir.Contains(".");
                    if (!propio && string.IsNullOrEmpty(texto) && !raizXaml) continue;
                    if (n.E is Image im && n.Nombre == null && !raizXaml && !(im.Source is UriImageSource)) continue;
                    sb.Append(new string(' ', Math.Min(n.Nivel, 12)));
                    sb.Append(n.Dir).Append(" [").Append(n.E.GetType().Name).Append("]");
                    if (!string.IsNullOrEmpty(texto)) sb.Append(": ").Append(texto.Replace("\n", " / "));
                    if (n.E.GetType().GetProperty("Selected")?.GetValue(n.E) is bool elegido && elegido) sb.Append(" (elegido)");
                    sb.AppendLine();
                }
            }
            foreach (var a in Alertas)
                sb.AppendLine("[alerta] " + a.Title + ": " + (a.Message ?? "").Replace("\n", " / ") + "  (" + (a.Accept != null ? "ok=" + a.Accept + ", " : "") + "cancel=" + a.Cancel + ")");
            return sb.ToString();
        }

        // ---------- the user's commands ----------

        public Element Buscar(string dir)
        {
            var nodos = NodosActuales();
            var n = nodos.LastOrDefault(x => x.Dir == dir)
                 ?? nodos.FirstOrDefault(x => x.Dir.EndsWith("." + dir) || x.Nombre == dir);
            if (n == null) throw new ArgumentException("No hay en pantalla un elemento '" + dir + "'");
            return n.E;
        }

        static IEnumerable<Element> Descendientes(Element e)
        {
            foreach (var h in ((IElementController)e).LogicalChildren)
            {
                yield return h;
                foreach (var d in Descendientes(h)) yield return d;
            }
        }

        static TapGestureRecognizer Toque(Element e) =>
            (e as View)?.GestureRecognizers.OfType<TapGestureRecognizer>().FirstOrDefault();

        public void Tocar(string dir)
        {
            var e = Buscar(dir);
            // A disabled button throws here, where a tap on a phone would do nothing.
            if (e is Button b) { if (b.IsEnabled) ((IButtonController)b).SendClicked(); else throw new InvalidOperationException(dir + " está inactivo"); return; }
            if (e is ImageButton ib) { ((IButtonController)ib).SendClicked(); return; }
            // Unlike a touch at one spot, the tap goes to the element's own or nearest ancestor's
            // tap recognizer, else to the first visible descendant button or recognizer.
            for (var x = e; x != null; x = x.Parent)
                if (Toque(x) is TapGestureRecognizer t) { t.SendTapped((View)x); return; }
            foreach (var d in Descendientes(e).Where(d => !Oculto(d)))
            {
                if (d is Button db) { ((IButtonController)db).SendClicked(); return; }
                if (Toque(d) is TapGestureRecognizer t) { t.SendTapped((View)d); return; }
            }
            throw new InvalidOperationException("'" + dir + "' no responde a un toque");
        }

        public void Escribir(string dir, string texto)
        {
            var e = Buscar(dir);
            var campo = e as InputView ?? Descendientes(e).OfType<InputView>().FirstOrDefault();
            if (campo == null) throw new InvalidOperationException("'" + dir + "' no es un campo de texto");
            // Refusing input throws here, where a phone keyboard would just not type into the
            // field.
            if (!campo.IsEnabled || campo.IsReadOnly) throw new InvalidOperationException("'" + dir + "' no admite escritura");
            ((IVisualElementController)campo).SetValueFromRenderer(VisualElement.IsFocusedPropertyKey, true);
            // The whole text arrives in one assignment between a focus and an unfocus, not one
            // character at a time as from a keyboard.
            campo.Text = texto;
            ((IVisualElementController)campo).SetValueFromRenderer(VisualElement.IsFocusedPropertyKey, false);
        }

        public void Confirmar(string dir)
        {
            var e = Buscar(dir);
            (e as Entry ?? Descendientes(e).OfType<Entry>().First()).SendCompleted();
        }

        public void Elegir(string dir, string valor)
        {
            var e = Buscar(dir);
            if (e is ListView lv)
            {
                var item = (lv.ItemsSource ?? new object[0]).Cast<object>().FirstOrDefault(o => Titulo(o) == valor)
                    ?? throw new ArgumentException("'" + valor + "' no está en la lista");
                lv.SelectedItem = item;
                return;
            }
            var dp = e as DatePicker ?? Descendientes(e).OfType<DatePicker>().FirstOrDefault();
            if (dp != null) { dp.Date = DateTime.ParseExact(valor, "yyyy-MM-dd", System.Globalization.CultureInfo.InvariantCulture); return; }
            var p = e as Picker ?? Descendientes(e).OfType<Picker>().FirstOrDefault()
                ?? throw new InvalidOperationException("'" + dir + "' no es una lista");
            int i = p.Items.IndexOf(valor);
            if (i < 0 && !int.TryParse(valor, out i)) throw new ArgumentException("'" + valor + "' no está en la lista");
            p.SelectedIndex = i;
        }

        public void Responder(bool aceptar)
        {
            if (Alertas.Count == 0) throw new InvalidOperationException("No hay alertas");
            var a = Alertas[0];
            Alertas.RemoveAt(0);
            a.SetResult(aceptar && a.Accept != null);
        }

        public void Atras()
        {
            var p = PaginasVisibles().Last();
            // When no page handles back, nothing happens, whereas Android would leave the app.
            for (Page x = p; x != null; x = x.Parent as Page)
                if (x.SendBackButtonPressed()) return;
        }

        /// <summary>Waits (pumping the main thread) until the screen contains the text; false after the time runs out.</summary>
        public bool Esperar(string texto, double segundos = 20) => Esperar(p => p.Contains(texto), segundos);

        /// <summary>Waits (pumping the main thread) until the screen meets the condition.</summary>
        public bool Esperar(Func<string, bool> condicion, double segundos = 20)
        {
            var fin = DateTime.Now.AddSeconds(segundos);
            while (DateTime.Now < fin)
            {
                Hilo.Procesar(TimeSpan.FromMilliseconds(50), TimeSpan.FromMilliseconds(200));
                Sincronizar();
                if (condicion(Pantalla())) return true;
            }
            return false;
        }

        public const string Ayuda =
            "Órdenes: show | type NOMBRE texto | tap NOMBRE | pick NOMBRE valor|índice|aaaa-mm-dd | enter NOMBRE | ok | cancel | back | wait texto | quit";

        /// <summary>Runs one command typed by the user and returns the screen after the app has settled.</summary>
        public string Ejecutar(string linea)
        {
            linea = (linea ?? "").Trim();
            var partes = linea.Split(new[] { ' ' }, 3);
            var orden = partes[0].ToLowerInvariant();
            string Arg(int i) => partes.Length > i ? partes[i] : throw new ArgumentException(Ayuda);
            try
            {
                switch (orden)
                {
                    case "": case "show": break;
                    case "type": Escribir(Arg(1), partes.Length > 2 ? partes[2] : ""); break;
                    case "tap": Tocar(Arg(1)); break;
                    case "pick": Elegir(Arg(1), Arg(2)); break;
                    case "enter": Confirmar(Arg(1)); break;
                    case "ok": Responder(true); break;
                    case "cancel": Responder(false); break;
                    case "back": Atras(); break;
                    case "wait":
                        if (!Esperar(linea.Substring(5))) return "[no apareció] " + linea.Substring(5) + "\n" + Pantalla();
                        break;
                    default: return Ayuda;
                }
            }
            catch (Exception ex) when (ex is ArgumentException || ex is InvalidOperationException)
            {
                return "[error] " + ex.Message;
            }
            catch (Exception ex)
            {
                // What the app itself threw while handling the user's action.
                Hilo.Errores.Add(ex);
                return "[error de la app] " + ex;
            }
            Procesar();
            return Pantalla();
        }
    }
}
