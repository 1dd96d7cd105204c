/*
 * Handles a button that pushes a new calculator homepage, and a web view navigating event that
 * sends PDF links to the device instead of loading them in the page.
 */
using System;
using System.Linq;
using Xamarin.Forms;
using Xamarin.Forms.Xaml;

namespace HelpDesk
{
    [XamlCompilation(XamlCompilationOptions.Compile)]
    public partial class W4calc : ContentPage
    {
        public W4calc()
        {
            InitializeComponent();
        }
        //Button to return to calculator homepage
        private async void Handle_Clicked(object sender, EventArgs e)
        {
            await Navigation.PushAsync(new CalculatorHomepage());
        }

        //Prevents the program from displaying PDF links inline.
        protected void webOnNavigating(object sender, WebNavigatingEventArgs e)
        {
            if (e.Url.Contains(".pdf"))
            {
                Device.OpenUri(new Uri(e.Url));
                // Cancelling keeps the web view from also loading the PDF after it is handed to
                // the device.
                e.Cancel = true;
            }
        }
    }
}
