/*
 * Login page that blocks the back button and closes itself only after a successful login. Each
 * time the page appears it shows the activity indicator and tries an automatic login with the user
 * saved by FileUser. Otherwise, typing both fields and pressing the button or completing the
 * password runs Grabar, which validates and then calls VerificarDatosLogin. On success that method
 * saves the user and password, fills Globales, raises ClickRecargar and pops the modal page.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using HelpDesk.Archivo;
using HelpDesk.Clases;
using RestSharp;
using Xamarin.Forms;
using Xamarin.Forms.Xaml;

namespace HelpDesk
{
    [XamlCompilation (XamlCompilationOptions.Compile)]
    public partial class FrmLogin : ContentPage
    {

        /// <summary>
        /// Raised after a successful login and before the modal page is popped, so subscribers run
        /// while the page is still on the stack.
        /// </summary>
        public event EventHandler ClickRecargar;
        /// <summary>
        /// Only assigned in CmdIngresar_Clicked, so after an automatic login or Enter on the
        /// password field, handlers get null unless the button was clicked earlier.
        /// </summary>
        EventArgs rec;

        protected virtual void OnClickRecargar(EventArgs e)
        {
            // Copied to a local so the null check and the call use the same delegate.
            EventHandler handler = ClickRecargar;
            if (handler != null)
                handler(this, e);
        }
        public FrmLogin ()
        {
            InitializeComponent();

            //Hace invisible el navigationbar en esta página
            NavigationPage.SetHasNavigationBar(this, false);

            // Button takes half the screen width; the text fields take all of it.
            CmdIngresar.WidthRequest = App.ScreenWidth * .50;
            CmdIngresar.HeightRequest = 50;
            TxtUsuario.WidthRequest = App.ScreenWidth;
            TxtPassword.WidthRequest = App.ScreenWidth;

            //TAP A IMAGENOBJJETO
            CmdMostrar.Select += MuestraPass;
            // PanEspacio is sized per platform, 300 on Android and 10 on iOS; other platforms keep
            // the XAML height. It is visible only while a field has focus.
            if ("Android" == Device.RuntimePlatform)
            {
                PanEspacio.HeightRequest = 300;
            }

            if ("iOS" == Device.RuntimePlatform)
            {
                PanEspacio.HeightRequest = 10;
            }
        }

        void MuestraPass(object sender, EventArgs args)
        {

            // Selected state means show the password, so IsPassword is the inverse of Selected.
            if (CmdMostrar.Selected)
            {
                TxtPassword.IsPassword = false;
            }
            else
            {
                TxtPassword.IsPassword = true;
            }

        }
        void CmdIngresar_Clicked(System.Object sender, System.EventArgs e)
        {
            Grabar();
            rec = e;
        }

        void TxtUsuario_Completed(System.Object sender, System.EventArgs e)
        {
            TxtPassword.Focus();
        }
        void TxtPassword_Completed(System.Object sender, System.EventArgs e)
        {
            Grabar();
        }

        /// <summary>
        /// Returns true only when both fields have non-whitespace text. With both empty the alert
        /// reads "Debes ingresar los siguientes datos:\nUsuario\nContraseña". The alert is not
        /// awaited, so the method returns at once.
        /// </summary>
        private bool ValidarGrabar()
        {
            bool Error = false;
            List<string> Lista = new List<string>();

            if (TxtUsuario.Text != null)
            {
                if (TxtUsuario.Text.Trim().Count() == 0)
                {
                    Lista.Add("Usuario");
                }
            }
            else
            {
                Lista.Add("Usuario");
            }

            if (TxtPassword.Text != null)
            {
                if (TxtPassword.Text.Trim().Count() == 0)
                {
                    Lista.Add("Contraseña");
                }
            }
            else
            {
                Lista.Add("Contraseña");
            }

            if (Lista.Count > 0)
            {
                string mensaje = "Debes ingresar los siguientes datos:";
                foreach (string Dato in Lista)
                {
                    mensaje = mensaje + "\n" + Dato;
                }
                DisplayAlert("Ha ocurrido un error", mensaje, "Aceptar");
                Error = true;
            }
            else
            {
                Error = false;
            }
            return !Error;
        }

        /// <summary>
        /// The indicator is shown before validation; on failure it is hidden here and GblLogin is
        /// set false, otherwise VerificarDatosLogin decides when to hide it.
        /// </summary>
        private void Grabar()
        {
            ShowActivityIndicator(true);

            //Se fijan que esten todos los datos ingresados
            if (ValidarGrabar())
            {
                //Inicia el log de validar
                VerificarDatosLogin(TxtUsuario.Text, TxtPassword.Text);
            }
            else
            {
                ShowActivityIndicator(false);
                Globales.GblLogin = false;
            }
        }

        private void ShowActivityIndicator(bool show)
        {
            PanActivityIndicator.IsVisible = show;
        }

        /// <summary>
        /// Login result layout: [0] is the success flag, [1] the user JSON on success, [2] the
        /// error text on failure. A null result hides the indicator without any message.
        /// </summary>
        private async void VerificarDatosLogin(string usuario, string password)
        {
            //variables para no perder el dato y reutilizar la función
            //para hacer el login automatico
            string iduser = "";
            string nombreUser = "";

            // Send login message
            var loginParams = await App.MaestrosManager.Login(usuario, password ?? "", iduser, nombreUser);
            if (loginParams != null)
            {
                if ((bool)loginParams[0]) // Logged in?
                {
                    iduser = (string)loginParams[1];
                    // The JSON must contain a Usuario array; only its first entry is used.
                    var R = SimpleJson.DeserializeObject<RootUsuario>(iduser);
                    var U = R.Usuario[0];
                    // The plain password is stored with the user so VerificarSesion can log in
                    // again later.
                    U.Password = password ?? "";
                    FileUser ArUser = new FileUser();
                    ArUser.GuardarDatos(U);
                    // GblDatoUsuario ends up holding the raw JSON returned by the login call.
                    Globales.GblDatoUsuario = "";
                    Globales.GblUsuario = usuario;
                    Globales.GblPassword = password;
                    Globales.GblLogin = true;
                    Globales.GblDatoUsuario = iduser;
                    Globales.GblNombreUsuario = R.Usuario[0].Nombre;
                    Globales.GblPerfil = R.Usuario[0].Cod_Perfil;


                    //cierra la pagina
                    OnClickRecargar(rec);
                    // On success the indicator is left visible, since the page is closing.
                    await Navigation.PopModalAsync();

                }
                else // There was a login error
                {
                    // Notify user
                    await DisplayAlert("Ha ocurrido un error", (string)loginParams[2], "Aceptar");
                    ShowActivityIndicator(false);
                }
            }
            else
            {
                ShowActivityIndicator(false);
            }
        }

        /// <summary>
        /// The saved Id_Usuario is passed as the user name. Any exception while reading the file
        /// just hides the indicator.
        /// </summary>
        private void VerificarSesion()
        {
            FileUser _archivoUser = new FileUser();
            try
            {
                var U = _archivoUser.LeerDatos();
                if (U != null)
                {
                    VerificarDatosLogin(U.Id_Usuario, U.Password);
                }
                else
                {
                    ShowActivityIndicator(false);
                }
            }
            catch
            {
                ShowActivityIndicator(false);
            }

        }

        /// <summary>
        /// Runs on every appearance, so the automatic login is retried each time the page is shown.
        /// </summary>
        protected override void OnAppearing()
        {
            try
            {
                ShowActivityIndicator(true);
                VerificarSesion();
            }
            catch
            {
            }
        }

        protected override bool OnBackButtonPressed()
        {
            // Returning true consumes the back button, so the page cannot be left without logging
            // in.
            return true;
        }

        void TxtFocused_Focused(System.Object sender, Xamarin.Forms.FocusEventArgs e)
        {
            PanEspacio.IsVisible = true;
        }

        void TxtUnfocused_Unfocused(System.Object sender, Xamarin.Forms.FocusEventArgs e)
        {
            PanEspacio.IsVisible = false;
        }
    }
}
