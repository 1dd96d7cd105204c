/*
 * Loads the signed-in user's profile into a page and lets the user edit it and upload a new photo.
 * The constructor sizes the buttons and starts CargarDatos, which fills the text fields and a
 * cached image from App.MaestrosManager.DatosUsuario. The edit, accept and cancel buttons switch
 * the text fields between read-only and editable. Accept sends name, phone and email to
 * ModificarUsuario and locks the fields again only on success. A photo panel holds an ObjFoto
 * control whose bytes go to ModificarUsuarioImg, after which the profile is reloaded. Menu taps
 * are passed to subscribers through ClickMenu.
 */
using System;
using Xamarin.Forms;
using Xamarin.Forms.Xaml;
using Newtonsoft.Json;
using HelpDesk.Objetos;
using HelpDesk.Clases;
using RestSharp;
using Plugin.Media;
using Plugin.Media.Abstractions;

namespace HelpDesk
{
    [XamlCompilation(XamlCompilationOptions.Compile)]
    public partial class FrmPerfil : ContentPage
    {
        /// <summary>
        /// Raises ClickMenu. Copying the delegate to a local first means a subscriber removed
        /// between the null check and the call cannot cause a null reference.
        /// </summary>
        protected virtual void OnClickMenu(EventArgs e)
        {
            EventHandler handler = ClickMenu;
            if (handler != null)
            {
                handler(this, e);
            }
        }
        public event EventHandler ClickMenu;

        //***************** CONSTRUCTOR Y EVENTOS *******************/
        public FrmPerfil()
        {
            InitializeComponent();
            NavigationPage.SetHasNavigationBar(this, false);
            NavigationPage.SetHasBackButton(this, false);

            // Each action button asks for half the screen width. For example, an App.ScreenWidth
            // of 400 gives each button a request of 200 wide and 50 high.
            CmdEditar.WidthRequest = App.ScreenWidth * 0.5;
            CmdEditar.HeightRequest = 50;
            CmdAceptar.WidthRequest = App.ScreenWidth * 0.5;
            CmdAceptar.HeightRequest = 50;
            CmdCancelar.WidthRequest = App.ScreenWidth * 0.5;
            CmdCancelar.HeightRequest = 50;

            CargarDatos();
        }
        /// <summary>
        /// This is async void because the constructor cannot await it, so the load runs without the
        /// caller waiting on it.
        /// </summary>
        async void CargarDatos()
        {
            string retornoAPI = "";
            string retornoDatos = "";
            // Clearing first removes the previous image. Without this, the reload after a photo
            // upload would stack a second image in ImagenPerfil.
            LimpiarDatos();
            // The result is read from the returned array: wsresult[0] is the success flag and
            // wsresult[1] the JSON text. The empty string arguments are not read back afterwards.
            object[] wsresult = await App.MaestrosManager.DatosUsuario(Globales.GblUsuario, Globales.GblPassword, Globales.GblUsuario, retornoAPI, retornoDatos);
            if (wsresult != null && (bool)wsresult[0])
            {
                retornoAPI = (string)wsresult[1];
                RootUsuario respuesta = SimpleJson.DeserializeObject<RootUsuario>(retornoAPI);
                // Assumes the response holds at least one user and shows only the first entry.
                LblUsuario.Text = respuesta.Usuario[0].Id_Usuario;
                TxtNombre.Text = respuesta.Usuario[0].Nombre;
                TxtNomCliente.Text = respuesta.Usuario[0].NomCliente;
                TxtCorreo.Text = respuesta.Usuario[0].Email;
                TxtTelefono.Text = respuesta.Usuario[0].Telefono;
                if (respuesta.Usuario[0].Imagen != null)
                {
                    FFImageLoading.Forms.CachedImage ImagenImg = new FFImageLoading.Forms.CachedImage();
                    // A zero cache duration keeps a cached copy of the old picture from being
                    // shown when CargarDatos reruns after an upload.
                    ImagenImg.CacheDuration = TimeSpan.FromDays(0);
                    ImagenImg.Aspect = Aspect.AspectFill;
                    ImagenImg.Source = respuesta.Usuario[0].Imagen;
                    ImagenImg.HorizontalOptions = LayoutOptions.FillAndExpand;
                    ImagenImg.VerticalOptions = LayoutOptions.FillAndExpand;
                    ImagenPerfil.Children.Add(ImagenImg);
                }
            }
        }
        void LimpiarDatos()
        {
            LblUsuario.Text = "";
            TxtNombre.Text = "";
            TxtNomCliente.Text = "";
            TxtCorreo.Text = "";
            TxtTelefono.Text = "";
            ImagenPerfil.Children.Clear();
        }
        void FnClickMenu(object sender, EventArgs e)
        {
            OnClickMenu(e);
        }
        /// <summary>
        /// Returning true consumes the hardware back button, so the page is left only through other
        /// navigation such as the menu.
        /// </summary>
        protected override bool OnBackButtonPressed()
        {
            return true;
        }

        //***************** EDITAR DATOS *******************/
        void CmdEditar_Clicked(object sender, EventArgs e)
        {
            HabilitarCampos();
        }

        void HabilitarCampos()
        {
            // TxtNomCliente stays disabled; only name, email and phone can be edited, and only
            // these are sent by Grabar.
            TxtNombre.IsEnabled = true;
            TxtCorreo.IsEnabled = true;
            TxtTelefono.IsEnabled = true;

            CmdEditar.IsVisible = false;
            CmdAceptar.IsVisible = true;
            CmdCancelar.IsVisible = true;
        }
        void DeshabilitarCampos()
        {
            TxtNombre.IsEnabled = false;
            TxtCorreo.IsEnabled = false;
            TxtTelefono.IsEnabled = false;

            CmdEditar.IsVisible = true;
            CmdAceptar.IsVisible = false;
            CmdCancelar.IsVisible = false;
        }
        void CmdAceptar_Clicked(object sender, EventArgs e)
        {
            Grabar();
        }
        /// <summary>
        /// Cancel only locks the fields. Any edited text stays on screen until CargarDatos runs
        /// again.
        /// </summary>
        void CmdCancelar_Clicked(object sender, EventArgs e)
        {
            DeshabilitarCampos();
        }

        async void Grabar()
        {
            string retornoAPI = "";
            // If the call fails or returns null, the fields stay editable so the user can try
            // again.
            object[] wsresult = await App.MaestrosManager.ModificarUsuario(Globales.GblUsuario, Globales.GblPassword, TxtNombre.Text, TxtTelefono.Text, TxtCorreo.Text, retornoAPI);
            if (wsresult != null && (bool)wsresult[0])
            {
                DeshabilitarCampos();       
            }
        }

        //***************** EDITAR PERFIL *******************/
        void CmdEditarPerfil_Click(object sender, EventArgs e)
        {
            // Each opening rebuilds the photo control and discards any picture chosen earlier.
            // CmdSubirFoto_Click expects this control to be child 0 of PanNFoto.
            PanNFoto.Children.Clear();
            ObjFoto FotoA = new ObjFoto();
            FotoA.CWidth = 155;
            FotoA.CHeight = 120;
            FotoA.CWidthImage = 70;
            FotoA.CHeightImage = 70;
            FotoA.ColorActivado = Color.FromHex("#d7dadb");
            FotoA.ColorDesactivado = Color.FromHex("#d7dadb");
            FotoA.HorizontalOptions = LayoutOptions.CenterAndExpand;
            FotoA.ImgSeleccionado = "camera";
            FotoA.ImgNoSeleccionado = "camera";
            PanNFoto.Children.Add(FotoA);

            PanNuevaImagen.IsVisible = true;

        }
        void CmdCancelarSF_Click(object sender, EventArgs e)
        {
            PanNuevaImagen.IsVisible = false;
        }
        async void CmdSubirFoto_Click(object sender, EventArgs e)
        {
            string retornoDatos = "";
            ObjFoto Foto = (ObjFoto)PanNFoto.Children[0];
            if (Foto.FotoArray != null)
            {
                byte[] arreglo = Foto.FotoArray ?? new byte[0];
                object[] wsresult = await App.MaestrosManager.ModificarUsuarioImg(Globales.GblUsuario, Globales.GblPassword, arreglo, retornoDatos);
                // On success the panel closes and the profile reloads, which clears the old image
                // and adds the new one.
                if ((bool)wsresult[0])
                {
                    PanNuevaImagen.IsVisible = false;
                    CargarDatos();
                }
            }
            else
            {
                await DisplayAlert("Agregar Imagen", "Aun no ha seleccionado una imagen para subir", "Aceptar");
            }
        }
        /// <summary>
        /// PanEspacio is visible only while an entry has focus and is hidden again when focus
        /// leaves it.
        /// </summary>
        void TxtFocused_Focused(object sender, FocusEventArgs e)
        {
            PanEspacio.IsVisible = true;
        }

        void TxtUnfocused_Unfocused(object sender, FocusEventArgs e)
        {
            PanEspacio.IsVisible = false;
        }
    }
}
