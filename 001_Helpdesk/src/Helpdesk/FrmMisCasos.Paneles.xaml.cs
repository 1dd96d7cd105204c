/*
 * Event handlers for the case-detail page: they build one button per attached file, upload a
 * picked photo and refresh the case, move the message footer and grow the message box while
 * typing, run a pull-to-refresh gesture and close the filter panel. The upload reads the photo
 * from the first child of PanNFoto and calls App.MaestrosManager.AgregarImgCaso, then redraws
 * through EscribirDetalle(UltimoCaso). The pan gesture keeps its offset in the shared field y.
 * Both the refresh gesture and CmdActualizar_Click empty CadenaJson before calling CargarDatos.
 */
using System;

using Xamarin.Forms;
using Xamarin.Forms.Xaml;
using Newtonsoft.Json;
using HelpDesk.Clases;
using HelpDesk.Objetos;
using System.Linq;
using Xamarin.Forms.PlatformConfiguration.iOSSpecific;

namespace HelpDesk
{	
	public partial class FrmMisCasos : ContentPage
	{
        private void FnClickArchivos(Object sender, EventArgs e)
        {
            // With no files nothing happens: the old buttons are not cleared and PanArchivos keeps
            // its current visibility.
            if (DetalleCaso.FileCaso.Count > 0)
            {
                // Clearing first keeps repeated taps from stacking duplicate buttons.
                PanArchivo.Children.Clear();
                for (int idx = 0; idx <= (DetalleCaso.FileCaso.Count - 1); ++idx)
                {
                    ObjImageButton myButton = new ObjImageButton();
                    myButton.Orientacion = ObjImageButton.eOrientacion.Horizontal;
                    myButton.Text = DetalleCaso.FileCaso[idx].NombreArchivo;
                    myButton.CHeight = 40;
                    // The button is 97% of the screen width, so a 400-unit-wide screen gives 388.
                    myButton.CWidth = App.ScreenWidth * 0.97;
                    myButton.CHeightImage = 30;
                    myButton.CWidthImage = 30;
                    myButton.ColorActivado = Color.FromHex("#FFFFFF");
                    myButton.ColorDesactivado = Color.FromHex("#FFFFFF");
                    // Value carries the file's Url to the Select handler wired below.
                    myButton.Value = DetalleCaso.FileCaso[idx].Url;
                    // The match is an exact, case-sensitive string comparison, so ".PDF" falls to
                    // the default "sinformato" icon. Both image names get the same value, so the
                    // icon does not change when the button is selected.
                    switch (DetalleCaso.FileCaso[idx].Extension)
                    {
                        case ".doc":
                            myButton.ImgNoSeleccionado = "word";
                            myButton.ImgSeleccionado = "word";
                            break;
                        case ".docx":
                            myButton.ImgNoSeleccionado = "word";
                            myButton.ImgSeleccionado = "word";
                            break;
                        case ".xls":
                            myButton.ImgNoSeleccionado = "excel";
                            myButton.ImgSeleccionado = "excel";
                            break;
                        case ".xlsx":
                            myButton.ImgNoSeleccionado = "excel";
                            myButton.ImgSeleccionado = "excel";
                            break;
                        case ".ppt":
                            myButton.ImgNoSeleccionado = "powerpoint";
                            myButton.ImgSeleccionado = "powerpoint";
                            break;
                        case ".pptx":
                            myButton.ImgNoSeleccionado = "powerpoint";
                            myButton.ImgSeleccionado = "powerpoint";
                            break;
                        case ".pdf":
                            myButton.ImgNoSeleccionado = "pdf";
                            myButton.ImgSeleccionado = "pdf";
                            break;
                        default:
                            myButton.ImgNoSeleccionado = "sinformato";
                            myButton.ImgSeleccionado = "sinformato";
                            break;
                    }

                    // Each generated button shares the single OnClickArchivo handler.
                    myButton.Select += OnClickArchivo;
                    PanArchivo.Children.Add(myButton);
                }

                // The panel is shown only after all buttons are added.
                PanArchivos.IsVisible = true;
            }
        }

        private async void CmdSubirFoto_Click(Object sender, EventArgs e)
        {
            string ImageName = "";
            // Buscamos el objeto de tipo objfoto , que es donde esta cargado la imagen en formato byte
            ObjFoto MyFoto = (ObjFoto)PanNFoto.Children[0];
            // Validamos que tenga algo para intentar cargar
            if (MyFoto.FotoArray != null)
            {
                //Creamos un byte array
                byte[] imgb = MyFoto.FotoArray ?? new byte[] { };
                // Lamamos el metodo webapi que recibe la imagen y la guarda como adjuntos del caso
                var Respuesta = await App.MaestrosManager.AgregarImgCaso(Globales.GblUsuario, Globales.GblPassword, DetCaso.NumeroCaso, imgb, ".jpg", ImageName);
                // Si la publicacion va bien refrescamos el detalle del caso
                if ((bool)Respuesta[0])
                {
                    // This runs only when the first element of the response is true. On false
                    // nothing is shown and the new-image panel stays open.
                    EscribirDetalle(UltimoCaso);
                    PanNuevaImagen.IsVisible = false;
                }

            }
            else
            {
                // Reached when FotoArray is null, meaning no photo has been loaded into the
                // ObjFoto.
                await this.DisplayAlert("Agregar Imagen", "Aun no ha seleccionado una imagen para subir", "Aceptar");
            }
        }

        private void CmdCancelarSF_Click(Object sender, EventArgs e)
        {
            // Hides the panel without touching the loaded photo.
            this.PanNuevaImagen.IsVisible = false;
        }

        private void TxtMensaje_Focused(object sender, FocusEventArgs e)
        {
            // With AbsoluteLayoutFlags.All, the proportional y places the top at 0.35 × (1 − 0.3)
            // = 24.5% of the layout height, which lifts the footer up the screen.
            AbsoluteLayout.SetLayoutBounds(PanPieMensaje,new Rectangle(0, 0.35, 1, 0.3));
            AbsoluteLayout.SetLayoutFlags(PanPieMensaje, AbsoluteLayoutFlags.All);
        }

        private void TxtMensaje_Unfocused(object sender, FocusEventArgs e)
        {
            // Proportional y 1 with height 0.25 puts the top at 1 × (1 − 0.25) = 75%, which sits
            // the footer flush at the bottom.
            AbsoluteLayout.SetLayoutBounds(PanPieMensaje,new Rectangle(0, 1, 1, 0.25));
            AbsoluteLayout.SetLayoutFlags(PanPieMensaje, AbsoluteLayoutFlags.All);
        }

        private void ShowActivityIndicator(bool show)
        {
            this.PanActivityIndicator.IsVisible = show;
        }

        private void CmdCerrarF_Clicked(object sender, EventArgs e)
        {
            // Slides the filter panel up by a full screen height over 500 ms, moving it off the
            // top.
            PanFiltro.TranslateTo(0, -App.ScreenHeight, 500, null);
        }


        private void PanGestureRecognizer_PanUpdated(object sender, PanUpdatedEventArgs e)
        {
            switch (e.StatusType)
            {
                case GestureStatus.Running:
                    // On Android TotalY is added to y, while other platforms assign it directly.
                    // Either way y carries into the Completed branch.
                    if (Device.RuntimePlatform == "Android")
                    {
                        y += e.TotalY;
                    }
                    else
                    {
                        y = e.TotalY;
                    }
                    // The drag is clamped to 30% of the screen height, so an 800-unit screen caps
                    // y at 240.
                    if (y > App.ScreenHeight * 0.3)
                    {
                        y = App.ScreenHeight * 0.3;
                    }
                    // A 5 ms animation makes the panel follow the finger almost immediately.
                    this.PanActualizar.TranslateTo(this.PanActualizar.TranslationX, y, 5, null);
                    break;
                //User just finished panning so move the panel back into its original position
                case GestureStatus.Completed:
                    bool Actualizar = false;
                    // The refresh fires at 25% or more. On an 800-unit screen y must reach 200,
                    // and the clamp keeps it at or below 240.
                    if (y >= App.ScreenHeight * 0.25)
                    {
                        Actualizar = true;
                    }
                    // y resets to −75 to hide the panel, and that value is also where Android
                    // accumulation starts on the next drag.
                    y = -75;
                    this.PanActualizar.TranslateTo(this.PanActualizar.TranslationX, y, 5, null);
                    if (Actualizar)
                    {
                        // CadenaJson is emptied before CargarDatos so the reload does not reuse
                        // the previous JSON.
                        CadenaJson = "";
                        CargarDatos();
                    }
                    break;

            }
        }

        private void TxtMensaje_TextChanged(object sender, TextChangedEventArgs e)
        {
            // Heights change only at 50 or more characters: 50–74 gives 80, 75–99 gives 90 and 100
            // or more gives 100. From 1 to 49 characters the last height is kept.
            if (TxtMensaje.Text.Length > 0)
            {
                this.CmdEnviar.IsEnabled = true;
                this.CmdEnviar.BackgroundColor = Color.FromHex("#1281BD");
                if ((TxtMensaje.Text.Length >= 50) && (TxtMensaje.Text.Length < 75))
                {

                    this.PMensaje.HeightRequest = 80;
                    this.TxtMensaje.HeightRequest = 80;
                }
                if ((TxtMensaje.Text.Length >= 75) && (TxtMensaje.Text.Length < 100))
                {

                    this.PMensaje.HeightRequest = 90;
                    this.TxtMensaje.HeightRequest = 90;
                }
                if (TxtMensaje.Text.Length >= 100)
                {
                    this.PMensaje.HeightRequest = 100;
                    this.TxtMensaje.HeightRequest = 100;
                }
            }
            else
            {
                // Empty text resets the height to 80 and greys out and disables the send button.
                this.PMensaje.HeightRequest = 80;
                this.TxtMensaje.HeightRequest = 80;
                this.CmdEnviar.IsEnabled = false;
                this.CmdEnviar.BackgroundColor = Color.FromHex("#CCCCCC");
            }

        }
        
        private void CmdActualizar_Click(Object sender, EventArgs e)
        {
            // The filter panel is hidden in 1 ms and its criteria are cleared before the reload,
            // following the same empty-CadenaJson-then-CargarDatos order as the pull gesture.
            PanFiltro.TranslateTo(0, -App.ScreenHeight, 1, null);
            LimpiarFiltro();            
            CadenaJson = "";
            CargarDatos();
        }

    }
}
