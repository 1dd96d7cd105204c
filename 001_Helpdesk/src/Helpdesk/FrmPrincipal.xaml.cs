/*
 * Runs the main screen. It has a web view, a notification badge that is checked again every ten
 * seconds, a notification panel and an advertising carousel. Every server call goes through
 * App.MaestrosManager and returns an object array: element 0 is a success flag and element 1 is
 * JSON text, which SimpleJson turns into Root* objects. The loaded rules and the home URL are
 * cached in Globales, so later instances skip the rules request. Tapping a notification marks it
 * read, rebuilds the list and opens that case in FrmMisCasos as a modal page.
 */
using Newtonsoft.Json;
using System;
using System.Linq;
using Xamarin.Forms;
using Xamarin.Forms.Xaml;
using SimpleJson = RestSharp.SimpleJson;
using HelpDesk.Clases;
using HelpDesk.Objetos;
using System.Globalization;
using RestSharp;

namespace HelpDesk
{
    [XamlCompilation(XamlCompilationOptions.Compile)]
    public partial class FrmPrincipal : ContentPage
    {
        private bool SelectV = false;
        public FrmPrincipal()
        {
            InitializeComponent();
            Inicializar();
            // The Fondo layer is shown only on iOS. On other platforms it keeps its XAML
            // visibility.
            if ("iOS" == Device.RuntimePlatform)
            {
                Fondo.IsVisible = true;
            }

            NavigationPage.SetHasNavigationBar(this, false);
            Globales.GblValidando = true;            
        }
        private void Inicializar()
        {
            // A URL cached by an earlier CargarPgPrincipal is reused straight away. For user u1
            // the source becomes GblURL + "?ID=u1".
            if (Globales.GblURL != null)
            {
                WebPrincipal.Source = Globales.GblURL + "?ID=" + Globales.GblUsuario;
            }
            else
            {
                this.CargarPgPrincipal();
            }                                  
            // None of these async void calls is awaited. The badge check, the list load and the
            // carousel load therefore run at the same time.
            VerificaNoti();
            ActualizarNot(true);
            this.CargarNotificaciones();

            #region CARGAR PUBLICIDAD
            this.CargarPublicidad();
            #endregion            
        }

        #region Eventos

        protected override void OnAppearing()
        {            
            this.ShowActivityIndicator(false);
        }
        public void ActualizarNot(bool Res)
        {
            // The callback returns Res, so true keeps the check firing every ten seconds and false
            // stops it after one run. Each call to ActualizarNot starts a separate timer.
            Device.StartTimer(TimeSpan.FromSeconds(10), () => {
                this.VerificaNoti();
                return Res; // True = Repeat again, False = Stop the timer
            });
        }
        private async void VerificaNoti()
        {
            string Listado = "";
            string CaracteresClaves = "";

            // Listado and CaracteresClaves go out empty. The JSON comes back in element 1 of the
            // result, and only when element 0 is true.
            object[] Retorno = await App.MaestrosManager.EjecutarFuncion(Globales.GblUsuario, Globales.GblPassword, "CantidadNotificacion", "", Listado, CaracteresClaves);

            if ((bool)Retorno[0])
            {
                Listado = (string)Retorno[1];                
                var datos = SimpleJson.DeserializeObject(Listado);
                RootResValore CantidadNotificaionde = SimpleJson.DeserializeObject<RootResValore>(Listado);
                // Only the first ResValores entry is read. A count of 0 or less hides the badge,
                // and a positive count shows it with the number as text.
                if (CantidadNotificaionde.ResValores[0].Cantidad > 0)
                {
                    PanCantNot.IsVisible = true;
                    LblCantImg.Text = Convert.ToString(CantidadNotificaionde.ResValores[0].Cantidad);                    
                }
                else
                {
                    PanCantNot.IsVisible = false;
                }
            }
        }

        private async void CargarNotificaciones()
        {
            ShowActivityIndicator(true);
            string Listado = "";
            string CaracteresClaves = "";
            // The panel is cleared before the request, so each call rebuilds the list instead of
            // adding to it.
            PanListaNoti.Children.Clear();
            object[] Retorno = await App.MaestrosManager.EjecutarFuncion(Globales.GblUsuario, Globales.GblPassword, "ListaNotificacion", "", Listado, CaracteresClaves);

            if ((bool)Retorno[0])
            {
                Listado = (string)Retorno[1];

                var datos = SimpleJson.DeserializeObject(Listado);

                RootNotificacion ListadoNotifiaciones = SimpleJson.DeserializeObject<RootNotificacion>(Listado);
                if(ListadoNotifiaciones.Notificacion.Count > 0)
                {
                    for (int i = 0; i <= ListadoNotifiaciones.Notificacion.Count() - 1; i++)
                    {
                        ObjNotificacion Itemn = new ObjNotificacion();
                        Itemn.Caso = ListadoNotifiaciones.Notificacion[i].ID_Referencia;
                        Itemn.Imagen = ListadoNotifiaciones.Notificacion[i].Origen;
                        Itemn.Descripcion = ListadoNotifiaciones.Notificacion[i].Mensaje;

                        CultureInfo year = CultureInfo.InvariantCulture;
                        // The date is parsed with the device culture but written with the
                        // invariant culture as dd/MM/yyyy, so the day always comes first.
                        DateTime Fechaconvert = Convert.ToDateTime(ListadoNotifiaciones.Notificacion[i].Fecha);
                        Itemn.Fecha = Fechaconvert.ToString("dd/MM/yyyy", year);
                        Itemn.Referencia = ListadoNotifiaciones.Notificacion[i].ID_Referencia;
                        Itemn.ID = ListadoNotifiaciones.Notificacion[i].Id_Notificacion;
                        Itemn.ClickNotificacion += FnClickNoti;
                        // Status "L" gets a transparent background. Any other status gets the
                        // translucent gray one.
                        if (ListadoNotifiaciones.Notificacion[i].Status == "L")
                        {
                            Itemn.Fondo = Color.Transparent;
                        }
                        else
                        {
                            Itemn.Fondo = Color.FromHex("#BCCCCCCC");
                        }

                        // A one-unit-high gray line follows each item as a separator.
                        BoxView BVSlace = new BoxView();
                        BVSlace.HeightRequest = 1;
                        BVSlace.BackgroundColor = Color.FromHex("#CCCCCC");
                        BVSlace.HorizontalOptions = LayoutOptions.FillAndExpand;

                        PanListaNoti.Children.Add(Itemn);
                        PanListaNoti.Children.Add(BVSlace);
                    }
                }
                else
                {
                    Label SinNotificacion = new Label();
                    SinNotificacion.Text = "No hay notificaciones";
                    SinNotificacion.TextColor = Color.FromHex("#707070");
                    SinNotificacion.FontSize = 18;
                    SinNotificacion.Margin = 10;
                    SinNotificacion.HorizontalOptions = LayoutOptions.CenterAndExpand;
                    PanListaNoti.Children.Add(SinNotificacion);
                }                 
            }
            // The panel opens by itself only when the badge is visible. That state is whatever the
            // last VerificaNoti run set.
            if (PanCantNot.IsVisible)
            {
                PanNotificaciones.IsVisible = true;
            }
            ShowActivityIndicator(false);
        }
        private async void FnClickNoti(object sender, EventArgs e)
        {
            ShowActivityIndicator(true);
            // The cast holds because this handler is attached only to ObjNotificacion items, in
            // CargarNotificaciones.
            ObjNotificacion itm = (ObjNotificacion)sender;

            string Listado = "";
            string CaracteresClaves = "";

            String Caso = "";
            Caso = itm.Referencia;

            // The request body is a one-element JSON array. Notification ID 42 gives
            // [{"Notificacion":"42"}].
            string ListaDetalle = "[{\"Notificacion\":\"" + itm.ID + "\"}]";


            object[] retorno = await App.MaestrosManager.EjecutarFuncion(Globales.GblUsuario, Globales.GblPassword, "NotificacionLeida", ListaDetalle, Listado, CaracteresClaves);

            // On success the indicator is hidden again by CargarNotificaciones when it finishes.
            // On failure it is hidden here.
            if ((bool)retorno[0])
            {
                CargarNotificaciones();
                FrmMisCasos Frm = new FrmMisCasos();
                Frm.PanOrigen = 100;
                Frm.UltimoCaso = Caso;
                Frm.EscribirDetalle(Caso);
                // The side menu is behind the modal page: its menu icon closes it and returns home.
                Frm.ClickMenu += (s, a) => Navigation.PopModalAsync();
                Navigation.PushModalAsync(Frm);
            }
            else
            {
                ShowActivityIndicator(false);
            }
        }
        public async void CargarPgPrincipal()
        {
            string Listado = "";
            string CaracteresClaves = "";

            try
            {
                #region CARGA EL WEBVIEW
                // GblReglas keeps the raw rules JSON, so only the first call in the session asks
                // the server for it.
                if (Globales.GblReglas == null)
                {
                    object[] Retorno = await App.MaestrosManager.Reglas(Listado, CaracteresClaves);
                    if ((bool)Retorno[0])
                    {
                        Listado = (string)Retorno[1];
                        var datos = SimpleJson.DeserializeObject(Listado);
                        Globales.GblReglas = Listado;
                    }
                }
                else
                {
                    Listado = Globales.GblReglas;
                }

                // Any exception from the request, from parsing or from a missing Reglas list is
                // swallowed by the empty catch. The web view then keeps no source.
                RootRegla Regla = SimpleJson.DeserializeObject<RootRegla>(Listado);

                // Every rule with Cod_Regla "0" sets the URL and reloads the web view. If there
                // are several, the last one wins.
                for (int i = 0; i <= Regla.Reglas.Count() - 1; i++)
                {
                    if (Regla.Reglas[i].Cod_Regla == "0")
                    {
                        Globales.GblURL = Regla.Reglas[i].Texto;
                        WebPrincipal.Source = Globales.GblURL + "?ID=" + Globales.GblUsuario;
                    }
                }
                #endregion

            }
            catch (Exception)
            {
            }
        }

        private async void CargarPublicidad()
        {
            PanPublicidad.Children.Clear();

            ObjCarousel Publicidad = new ObjCarousel();
            Publicidad.CWidth = App.ScreenWidth;
            // The carousel spans the full screen width and takes 15% of the screen height. A
            // height of 800 gives 120.
            Publicidad.CHeight = App.ScreenHeight * 0.15;
            Publicidad.IndicadorVisible = true;
            Publicidad.Cicliclo = true;
            Publicidad.BotonesVisibles = false;
            Publicidad.Completo = true;
            Publicidad.TamanioIndicador = 10;
            Publicidad.Temporizador = true;
            string Listado = "";
            string CaracteresClaves = "";
            try
            {                
                // This call sends the app key as CaracteresClaves, while the other calls here send
                // an empty string.
                CaracteresClaves = Globales.GblAppKey;
                object[] Retorno = await App.MaestrosManager.Publicidad(Listado, CaracteresClaves);

                if ((bool)Retorno[0])
                {
                    Listado = (string)Retorno[1];
                    var datos = SimpleJson.DeserializeObject(Listado);
                }

                // The JSON is parsed even when the call reported failure. Any exception jumps to
                // the empty catch.
                RootPublicidad Publi = SimpleJson.DeserializeObject<RootPublicidad>(Listado);

                for (int i = 0; i <= Publi.Publicidad.Count() - 1; i++)
                {
                    Publicidad.AgregarImagen(Publi.Publicidad[i].URL);
                }
                
            }
            catch
            {
            }
            // The carousel is added in every case. It has no images if loading failed.
            PanPublicidad.Children.Add(Publicidad);
        }



        private void ShowActivityIndicator(bool show)
        {
            PanActivityIndicator.IsVisible = show;
        }
        /// <summary>
        /// Returning true consumes the hardware back button, so it does not leave this page.
        /// </summary>
        protected override bool OnBackButtonPressed()
        {
            return true;
        }

        #endregion
        #region CONTROLES
        private void CmdCerrarNot_Click(object sender, EventArgs e)
        {
            PanNotificaciones.IsVisible = false;
        }
        private void CmdAbrirNot_Click(object sender, EventArgs e)
        {
            // The list is reloaded each time the panel is opened by hand.
            CargarNotificaciones();
            PanNotificaciones.IsVisible = true;
        }
        #endregion
        /// <summary>
        /// FnClickMenu passes the menu tap to OnClickMenu, which raises ClickMenu for whatever page
        /// has subscribed, as FrmPrincipal itself does for FrmMisCasos.
        /// </summary>
        public event EventHandler ClickMenu;
        protected virtual void OnClickMenu(EventArgs e)
        {
            EventHandler handler = ClickMenu;
            handler?.Invoke(this, e);
        }
        public void DatoUsuario() { }
        private void FnClickMenu(object sender, EventArgs e)
        {

            OnClickMenu(e);
        }
    }
}
