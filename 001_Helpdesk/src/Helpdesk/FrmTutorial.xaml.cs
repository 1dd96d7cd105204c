/*
 * Shows a tutorial as three images in a carousel control, then closes the page when the carousel
 * raises UltimoOut. SalirForm handles that event by popping this modal page and raising Salir, so
 * whoever opened the tutorial can react. The hardware back button is swallowed, so the carousel is
 * the only way out shown here.
 */
using System;
using System.Collections.ObjectModel;
using Xamarin.Forms;
using Xamarin.Forms.Xaml;

namespace HelpDesk
{
    [XamlCompilation(XamlCompilationOptions.Compile)]
    public partial class FrmTutorial : ContentPage
    {
        public class ProductoN
        {

            public string Codigo { get; set; }
           
        }
        ObservableCollection<ProductoN> listaprod = new ObservableCollection<ProductoN>();
        public FrmTutorial()
        {
            InitializeComponent();
           
            carousel.CWidth = App.ScreenWidth;
            // Height is set only on iOS, and other platforms keep whatever height the control has
            // by default.
            if (Device.RuntimePlatform == "iOS") { carousel.CHeight = App.ScreenHeight; }

            carousel.AgregarImagen("t1");
            carousel.AgregarImagen("t2");
            carousel.AgregarImagen("t3");

            carousel.BotonesVisibles = false;
            carousel.Cicliclo = false;
            carousel.Backcolor = Color.Transparent;
            carousel.Timer = 100;
            carousel.TamanioIndicador = 20;
            carousel.IndicadorVisible = true;
            carousel.Completo = false;
            carousel.UltimoOut += SalirForm;
        }
        protected override bool OnBackButtonPressed()
        {
            // Returning true tells Xamarin.Forms the back press was handled, so the page stays
            // open.
            return true;
        }

        protected override void OnAppearing()
        {
            
        }

        protected void CarouselClick(object sender, EventArgs e)
        {
        }

        //FUNCIONES COMPLEMENTARIAS
        protected void SalirForm(object sender, EventArgs e)
        {
            // The pop is not awaited, so Salir is raised before the page has finished closing.
            Navigation.PopModalAsync();
            OnSalir(e);
        }
        public event EventHandler Salir;
        protected virtual void OnSalir(EventArgs e)
        {
            // Copying to a local first means a subscriber removed between the check and the call
            // cannot make the invoke fail.
            EventHandler handler = Salir;
            handler?.Invoke(this, e);
        }
    }
}
