/*
 * Hosts a full-screen zoomable image viewer: construction sizes the pan container and ImgZoom to
 * App's screen dimensions, callers add images and toggle ImgZoom's buttons through the public
 * members, and FnClickMenu closes the page by popping the modal stack.
 */
using System;
using Xamarin.Forms;
using Xamarin.Forms.Xaml;

namespace HelpDesk
{
    [XamlCompilation(XamlCompilationOptions.Compile)]
    public partial class FrmImagenZoom : ContentPage
    {
        public FrmImagenZoom()
        {
            InitializeComponent();
            // Runs after InitializeComponent because PanImagen and ImgZoom exist only once the
            // markup is loaded.
            Inicializar();
        }

        private void Inicializar()
        {
            PanImagen.HeightRequest = App.ScreenHeight;
            PanImagen.WidthRequest = App.ScreenWidth;

            ImgZoom.CWidth = App.ScreenWidth;
            ImgZoom.CHeight = App.ScreenHeight;

            ImgZoom.ScreenHeight = App.ScreenHeight;
            ImgZoom.ScreenWidth = App.ScreenWidth;
            ImgZoom.VerticalOptions = LayoutOptions.CenterAndExpand;
            ImgZoom.IndicadorVisible = false;
            ImgZoom.Cicliclo = true;
        }

        public event EventHandler ClickMenu;
        protected virtual void OnClickMenu(EventArgs e)
        {
            if (ClickMenu != null)
                ClickMenu(this, e);
        }
        
        void FnClickMenu(object sender, EventArgs e)
        {
            Navigation.PopModalAsync();
        }

        bool BVisible = true;
        public bool BotonesVisibles
        {
            get { return BVisible; }
            // Forwards the flag to ImgZoom; the getter returns the stored copy, which is true
            // until first set.
            set
            { 
                BVisible = value;
                ImgZoom.BotonesVisibles = BVisible;            
            }
        }

        public void AgregarImagen(String VImagen)
        {
            ImgZoom.AgregarImagen(VImagen);
        }
    }
}
