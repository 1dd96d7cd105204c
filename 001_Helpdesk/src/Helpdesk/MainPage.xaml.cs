/*
 * Hosts the app's drawer-style shell. On first appearance it sends the user to the tutorial or
 * straight to login, depending on whether saved user data can be read. Once login raises its
 * reload event, it loads the main screen, checks the app version against the server and builds the
 * drawer menu. Menu selections swap the Detail page by matching the item title, and each child
 * form gets handlers that reopen the drawer or return to login. The principal flag tracks whether
 * the main form is already showing, so it is not rebuilt needlessly.
 */
using HelpDesk.Archivo;
using HelpDesk.Clases;
using Plugin.FilePicker;
using Plugin.FilePicker.Abstractions;
using System;
using System.Collections.Generic;
using System.Linq;
using Xamarin.Forms;
using Xamarin.Forms.Xaml;
using RestSharp;


namespace HelpDesk
{
    public partial class MainPage : MasterDetailPage
    {
        /// <summary>
        /// True only while Detail shows the FrmPrincipal set by CargarPrincipal; any menu selection
        /// clears it so that OnPrincipal reloads.
        /// </summary>
        private Boolean principal;
        private List<ClMasterPageItem> MenuList {get; set;}
        private int Contador;

        /// <summary>
        /// Lets OnAppearing choose between tutorial and login only on the first appearance; later
        /// appearances, such as after a modal page closes, only rebuild the menu.
        /// </summary>
        private Boolean inicializando = true;

        public MainPage()
        {
            InitializeComponent();
            // ValidarVersion compares this value with the server's per-platform version
            // parameters, and any mismatch opens the update form.
            Globales.GblVersion = "v02r02";
        }

        private async void ValidarVersion()
        {
            String xdatos = "";
            String msg = "";

            // The result array is read as element 0 a success flag and element 1 the JSON payload;
            // the empty strings passed in are not read afterwards.
            object[] res = await App.MaestrosManager.EjecutarFuncion(Globales.GblUsuario, Globales.GblPassword, "ValidarVersion", "", xdatos, msg);
            if ((Boolean)res[0])
            { 
                xdatos = (String)res[1];

                var x = RestSharp.SimpleJson.DeserializeObject(xdatos);
                RootResValidar vers = RestSharp.SimpleJson.DeserializeObject<RootResValidar>(xdatos);
                // Every returned parameter is checked against each code, so if code 998 appears
                // twice, the last entry decides GblForzar.
                for (Int32 i = 0; i <= vers.ResValidar.Count() - 1; i++)
                {
                    if (vers.ResValidar[i].Cod_Parametro == 998)
                    {
                        // Only the exact value "F" clears the flag; any other value, including an
                        // empty one, sets it.
                        if (vers.ResValidar[i].Valor == "F")
                        {
                            Globales.GblForzar = false;
                        }
                        else
                        {
                            Globales.GblForzar = true;
                        }
                    }

                    // Parameter 1000 is compared only on iOS and 999 only on Android; the push is
                    // not awaited, so the loop keeps going while the update form opens.
                    if (vers.ResValidar[i].Cod_Parametro == 1000)
                    {
                        if (Device.RuntimePlatform == "iOS")
                        {
                            if (Globales.GblVersion != vers.ResValidar[i].Valor)
                            {
                                FrmActualizacion frm = new FrmActualizacion();
                                this.Navigation.PushModalAsync(frm);
                            }
                        }
                    }

                    if (vers.ResValidar[i].Cod_Parametro == 999)
                    {
                        if (Device.RuntimePlatform == "Android")
                        {
                            if (Globales.GblVersion != vers.ResValidar[i].Valor)
                            {
                                FrmActualizacion frm = new FrmActualizacion();
                                this.Navigation.PushModalAsync(frm);
                            }
                        }
                    }
                    
                }
            }

        }

        protected override void OnAppearing()
        {
            try
            {
                var u = new FileUser().LeerDatos();
                if (inicializando)
                {
                    inicializando = false;
                    // Saved user data skips the tutorial and goes straight to login; a null result
                    // is treated as a first run.
                    if (u != null)
                    {
                        AbrirLogin();
                    }
                    else
                    {
                        AbrirTutorial();
                    }                        
                }
                else
                {
                    CrearMenu();                   
                }

            }
            catch
            {
                // Any exception in the try block, including one from reading the saved user, sends
                // the user to the tutorial.
                AbrirTutorial();
            }
        }
       
        private async void AbrirTutorial()
        {
            var tutorial = new FrmTutorial();
            await this.Navigation.PushModalAsync(tutorial);

            // The Salir handler is attached only after the modal push completes; when it fires,
            // CerrarTutorial opens the login form.
            tutorial.Salir += new EventHandler(CerrarTutorial);            
        }

        protected void CerrarTutorial(object sender, EventArgs e)
        {
            AbrirLogin();
        }

        /// <summary>
        /// Replaces the whole list on each call, so repeated calls from OnAppearing and
        /// CargarPrincipal don't duplicate items; each Title must match a case label in
        /// OnMenuItemSelected.
        /// </summary>
        public void CrearMenu()
        {
            MenuList = new List<ClMasterPageItem>();
            MenuList.Add(new ClMasterPageItem() { Title = "Nuevos Casos", Icon = "nuevocaso", TargetType = typeof(FrmPrincipal) });
            MenuList.Add(new ClMasterPageItem() { Title = "Mis Casos", Icon = "miscasos", TargetType = typeof(FrmPrincipal) });
            MenuList.Add(new ClMasterPageItem() { Title = "Perfil", Icon = "usuario", TargetType = typeof(FrmPrincipal) });
            MenuList.Add(new ClMasterPageItem() { Title = "Cambiar Contraseña", Icon = "cambiarpass", TargetType = typeof(FrmPrincipal) });
            MenuList.Add(new ClMasterPageItem() { Title = "Cerrar Sesion", Icon = "cerrarsesion", TargetType = typeof(FrmPrincipal) });

            navigationDrawerList.ItemsSource = MenuList;
        }

        /// <summary>
        /// Used both by the menu's logout item and by the password-change form's AbrirLogin event.
        /// </summary>
        private void CerrarSesion()
        {
            new FileUser().limpiarDatos();
            AbrirLogin();
        }


        void OnMenuItemSelected(object sender, SelectedItemChangedEventArgs e)
        {
            // Items are matched by display title, so renaming a title in CrearMenu without
            // changing its case here leaves the selection doing nothing except clearing principal.
            switch (((ClMasterPageItem)e.SelectedItem).Title.ToString())
            {//ESTO DEPENDE DEL ITEM SELECCIONADO EN EL LISTVIEW
                case "Nuevos Casos":
                    var F4 = new FrmCaso();
                    F4.ClickMenu += OnClickMenu;
                    // Cancelling the new-case form reloads the main screen through
                    // CargarPrincipal.
                    F4.ClickCancelar += OnRecargarP;
                    // Each choice wraps a fresh form in a new NavigationPage and closes the
                    // drawer; forms with ClickMenu reopen the drawer through OnClickMenu.
                    Detail = new NavigationPage(F4);
                    IsPresented = false;                    
                    break;
                case "Mis Casos":
                    var F2 = new FrmMisCasos();
                    F2.ClickMenu += OnClickMenu;
                    Detail = new NavigationPage(F2);
                    IsPresented = false;
                    break;
                case "Estadisticas":
                    var F1 = new FrmEstadistica();
                    Detail = new NavigationPage(F1);
                    IsPresented = false;
                    break;
                case "Perfil":
                    var F3 = new FrmPerfil();
                    F3.ClickMenu += OnClickMenu;
                    Detail = new NavigationPage(F3);
                    IsPresented = false;
                    break;
                case "Cambiar Contraseña":
                    var F5 = new FrmCambiarPassword();
                    F5.ClickMenu += OnClickMenu;
                    F5.AbrirLogin += OnAbrirLogin;
                    Detail = new NavigationPage(F5);
                    IsPresented = false;
                    break;
                case "Cerrar Sesion":
                        CerrarSesion();
                        IsPresented = false;
                   break;
            }
            // Runs for every selection, so the next OnPrincipal call rebuilds the main form.
            principal = false;
        }

        private void OnAbrirLogin(object sender, EventArgs e)
        {
            CerrarSesion();
        }

        void OnPrincipal(object sender, EventArgs args)
        {
            // Skips reloading when the main form is already the Detail, and only closes the
            // drawer.
            if (!principal)
            {
                CargarPrincipal();
            }
            
            try
            {
                IsPresented = false;
            }
            catch { }
                     
        }

        /// <summary>
        /// Called on each login reload and whenever OnPrincipal finds principal false;
        /// ValidarVersion is async void and not awaited, so the main form appears before the
        /// version check finishes.
        /// </summary>
        public void CargarPrincipal()
        {
            ValidarVersion();
            principal = true;
            var F1 = new FrmPrincipal();
            F1.ClickMenu += OnClickMenu;
            Detail = new NavigationPage(F1);
            CrearMenu();
        }

        private async void AbrirLogin()
        {
            var frm = new FrmLogin();
            // Login reaches the main screen through this event, which calls CargarPrincipal.
            frm.ClickRecargar += OnRecargarP;
            await this.Navigation.PushModalAsync(frm);
        }

      

        private void OnRecargarP(object sender, EventArgs e)
        {
            CargarPrincipal();
        }

        protected void OnClickMenu(object sender, System.EventArgs e)
        {
            IsPresented = true;
        }


        /// <summary>
        /// Returning true consumes the hardware back button, so it never pops pages or leaves the
        /// app from here.
        /// </summary>
        protected override bool OnBackButtonPressed()
        {
            return true;
        }
    }

}
