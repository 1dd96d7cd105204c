/*
 * Code-behind for a Xamarin.Forms page whose button click asks for confirmation before opening a
 * fixed web address in the device's browser.
 */
using System;

using Xamarin.Forms;

namespace HelpDesk
{
    public partial class Aboutus : ContentPage
    {
        private async void Handle_Clicked(object sender, System.EventArgs e)
        {
            string path = "https://dalritra.com/helpdesk-suite-deluxe-details/";
            // DisplayAlert returns true only when "Ok" is tapped; "Go Back" returns false and
            // nothing opens.
            bool answer = await DisplayAlert("Now Redirecting to DalriTra.com", "", "Ok", cancel: "Go Back");
            if (answer)
            {
                Device.OpenUri(new Uri(path));
            }
        }

        public Aboutus()
        {
            InitializeComponent();
        }
    }
}
