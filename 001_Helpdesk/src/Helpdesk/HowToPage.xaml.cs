/*
 * Handles two buttons: one confirms with an alert before opening the account address in the device
 * browser, the other pushes the about page onto the navigation stack.
 */
using System;
using Xamarin.Forms;
using Xamarin.Forms.Xaml;

namespace HelpDesk
{
    [XamlCompilation(XamlCompilationOptions.Compile)]
    public partial class HowToPage : ContentPage
    {
        public HowToPage()
        {
            InitializeComponent();
        }
        //Go to the website's account page
        private async void Handle_Clicked(object sender, EventArgs e)
        {
            var newURI = "https://servicecenter.example/account/";
            // DisplayAlert returns true only for Ok; Go Back closes the alert without opening
            // anything.
            if (await DisplayAlert("Now Redirecting to servicecenter.example", "", "Ok", "Go Back"))
            {
                Device.OpenUri(new Uri(newURI));
            }
        }

        //Go to About us page
        private async void Handle_Clicked_1(object sender, EventArgs e)
        {
            await Navigation.PushAsync(new Aboutus());
        }
    }
}
