/*
 * Implements a change-password page. On construction it sizes the accept button, hides the
 * navigation bar, wires three reveal toggles to their password entries, and fills the user label
 * and profile image from the serialized user data in Globales.GblDatoUsuario. Pressing accept runs
 * ValidarGrabar, which stops at the first failed check and shows one alert. Only when every check
 * passes does Grabar call the password-change service. On success it raises AbrirLogin for
 * whatever host listens, then confirms with an alert.
 */
using HelpDesk.Clases;
using RestSharp;
using System;
using System.Linq;
using Xamarin.Forms;
using Xamarin.Forms.Xaml;

namespace HelpDesk
{
    [XamlCompilation(XamlCompilationOptions.Compile)]
    public partial class FrmCambiarPassword : ContentPage
    {

        EventArgs e;
        public FrmCambiarPassword()
        {
            InitializeComponent();
            // Inicializar runs after InitializeComponent because it sets sizes on CmdAceptar,
            // which exists only once the XAML has been loaded.
            Inicializar();

            NavigationPage.SetHasNavigationBar(this, false);
            // Each toggle drives one entry: A the current password, N the new one, C its
            // confirmation.
            CmdMostrarA.Select += MuestraPassA;
            CmdMostrarN.Select += MuestraPassN;
            CmdMostrarC.Select += MuestraPassC;
            CargarDatos();
        }

        private void MuestraPassA(object sender, EventArgs args)
        {
            // Selected shows the text in plain form; deselecting masks it again.
            if (CmdMostrarA.Selected)
            {
                TxtPasswordAct.IsPassword = false;
            }
            else
            {
                TxtPasswordAct.IsPassword = true;
            }
        }
        private void MuestraPassN(object sender, EventArgs args)
        {
            if (CmdMostrarN.Selected)
            {
                TxtPasswordN.IsPassword = false;
            }
            else
            {
                TxtPasswordN.IsPassword = true;
            }
        }
        private void MuestraPassC(object sender, EventArgs args)
        {
            if (CmdMostrarC.Selected)
            {
                TxtConfirmacionN.IsPassword = false;
            }
            else
            {
                TxtConfirmacionN.IsPassword = true;
            }
        }
        private void CargarDatos()
        {
            // Clearing first keeps a repeated call from adding a second image into ImagenPerfil.
            LimpiarDatos();
            RootUsuario objDatosUsuario = RestSharp.SimpleJson.DeserializeObject<RootUsuario>(Globales.GblDatoUsuario);
            // Only the first element of Usuario is read, so an empty list throws here.
            LblUsuario.Text = objDatosUsuario.Usuario[0].Id_Usuario;
            // With no image the panel stays empty after LimpiarDatos.
            if (objDatosUsuario.Usuario[0].Imagen != null)
            {
                FFImageLoading.Forms.CachedImage CmdImagen = new FFImageLoading.Forms.CachedImage()
                {
                    CacheDuration = TimeSpan.FromDays(0),
                    Aspect = Aspect.AspectFill,
                    Source = objDatosUsuario.Usuario[0].Imagen,
                    HorizontalOptions = LayoutOptions.FillAndExpand,
                    VerticalOptions = LayoutOptions.FillAndExpand,
                };
                this.ImagenPerfil.Children.Add(CmdImagen);
            }
        }

        private void LimpiarDatos()
        {
            LblUsuario.Text = "";            
            ImagenPerfil.Children.Clear();
        }

        private void Inicializar()
        {
            // Width tracks half the screen width, for example 360 gives 180; height stays fixed at
            // 50.
            CmdAceptar.WidthRequest = App.ScreenWidth * 0.5;
            CmdAceptar.HeightRequest = 50;

        }

        private void CmdAceptar_Clicked(object sender, EventArgs e)
        {
            Grabar();
        }

        #region Métodos


        /// <summary>
        /// Being async void, CmdAceptar_Clicked returns at the first await and never observes
        /// exceptions from the service call.
        /// </summary>
        private async void Grabar()
        {
            string xDatosPreguntas = "";
            if (ValidarGrabar())
            {
                // Sends the stored user and stored current password with the new text; the first
                // element of the returned array is read as the success flag.
                object[] objCambiarPassword = await App.MaestrosManager.CambiarPassword(Globales.GblUsuario, Globales.GblPassword, TxtPasswordN.Text, xDatosPreguntas);

                // A null result or a false flag leaves the page unchanged and shows no message.
                if (objCambiarPassword != null) {
                    if ((bool)objCambiarPassword[0])
                    {
                        // AbrirLogin is raised before the confirmation alert is requested on this
                        // page.
                        FnAbrirLogin(this, e);
                        MostrarMensaje("La contraseña se ha cambiado");
                    }
                }

            }
        }

        /// <summary>
        /// Procedimiento para validar los datos ingresados
        /// </summary>
        private bool ValidarGrabar()
        {
            bool xError = false;
            // Null and empty both count as missing; the current password must equal
            // Globales.GblPassword exactly, without trimming.
            if (TxtPasswordAct.Text != null)
            {
                if (TxtPasswordAct.Text.Length <= 0)
                {
                    xError = true;
                    MostrarMensaje("Debe ingresar su contraseña actual");
                    // Every failure branch returns false at once, so each attempt shows at most
                    // one alert.
                    return !xError;
                }

                if (Globales.GblPassword != TxtPasswordAct.Text)
                {
                    xError = true;
                    MostrarMensaje("La contraseña ingresada no coincide con la actual");
                    return !xError;
                }
            }
            else
            {
                xError = true;
                MostrarMensaje("Debe ingresar su contraseña actual");
                return !xError;
            }

            if (TxtPasswordN.Text != null)
            {
                // Whitespace-only input is rejected here, but the comparison below uses untrimmed
                // text, so " abc" and "abc" do not match.
                if (TxtPasswordN.Text.Trim().Count() <= 0)
                {
                    xError = true;
                    MostrarMensaje("Debe ingresar su nueva contraseña");
                    return !xError;
                }
            }
            else

            {
                xError = true;
                MostrarMensaje("Debe ingresar su nueva contraseña");
                return !xError;
            }

            if (TxtConfirmacionN.Text != null)
            {
                if (TxtConfirmacionN.Text.Trim().Count() <= 0)
                {
                    xError = true;
                    MostrarMensaje("Debe ingresar la confirmación de la contraseña");
                    return !xError;
                }

                if (TxtConfirmacionN.Text != TxtPasswordN.Text)
                {
                    xError = true;
                    MostrarMensaje("No coinciden las contraseñas ingresadas");
                    return !xError;
                }
            }
            else
            {
                xError = true;
                MostrarMensaje("Debe ingresar la confirmación de la contraseña");
                return !xError;
            }

            // Reached only when every check has passed, so this returns true.
            return !xError;
        }


        private void MostrarMensaje(string Mensaje)
        {
            // The alert is not awaited, so callers continue before the user dismisses it.
            DisplayAlert("Cambio Contraseña", Mensaje, "Aceptar");
        }

        #endregion
        public event EventHandler ClickMenu;
        protected virtual void OnClickMenu(EventArgs e)
        {
            // Copying to a local means the null check and the call use the same delegate; with no
            // subscribers nothing happens.
            EventHandler handler = ClickMenu;
            handler?.Invoke(this, e);
        }

        public event EventHandler AbrirLogin;
        protected virtual void OnAbrirLogin(EventArgs e)
        {
            EventHandler handler = AbrirLogin;
            handler?.Invoke(this, e);
        }

        private void FnClickMenu(object sender, EventArgs e)
        {
            OnClickMenu(e);
        }

        private void FnAbrirLogin(object sender, EventArgs e)
        {
            OnAbrirLogin(e);
        }


        private void TxtPass_Focused(object sender, FocusEventArgs e)
        {
            // PanEspacio is shown while a password entry has focus and hidden again when it loses
            // focus.
            PanEspacio.IsVisible = true;
        }

        private void TxtPass_Unfocused(object sender, FocusEventArgs e)
        {
            PanEspacio.IsVisible = false;
        }
    }
}
