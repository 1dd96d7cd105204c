/*
 * Shows a modal notice that a newer app version is available and offers a button that opens the
 * store listing for the current platform. Globales.GblForzar decides the message and whether the
 * close button is made visible. The hardware back button is blocked.
 */
using System;
using Xamarin.Forms;
using Xamarin.Forms.Xaml;

namespace HelpDesk
{
    [XamlCompilation(XamlCompilationOptions.Compile)]
    public partial class FrmActualizacion : ContentPage
    {
        public FrmActualizacion()
        {
            InitializeComponent();
            // The panel is 90% of the screen width, so a width of 400 gives 360.
            PanNotificacion.WidthRequest = App.ScreenWidth * 0.9;
            // When the update is not forced, the close button is made visible. Otherwise it keeps
            // the visibility set in XAML.
            if (Globales.GblForzar == false)
            {
                CmdCerrar.IsVisible = true;
                LblMensaje.Text = "Se encuentra una nueva versión disponible en la tienda." +
                    " Descárgala y mejora tu experiencia de uso.";
            }
            else
            {
                LblMensaje.Text = "Debes descargar la nueva versión de la aplicación para continuar."
                    + " Esta versión incluye cambios requeridos para tu operación.";
            }
        }
        protected override bool OnBackButtonPressed()
        {
            // Returning true consumes the back press, so the page cannot be dismissed that way.
            return true;
        }

        void OnCerrar(object sender, System.EventArgs e)
        {
            Navigation.PopModalAsync();
        }

        void CmdDescargar_Clicked(object sender, System.EventArgs e)
        {
            // Any platform other than iOS, not only Android, opens the Google Play listing.
            if (Device.RuntimePlatform == "iOS")
            {
                Device.OpenUri(new Uri("https://apps.apple.com/us/app/help-desk-evvilin/id0000000000?l=es&ls=1"));
            }
            else  
            {
                Device.OpenUri(new Uri("https://play.google.com/store/apps/details?id=com.evvilin.HelpDesk"));
            }
        }
    }
}
