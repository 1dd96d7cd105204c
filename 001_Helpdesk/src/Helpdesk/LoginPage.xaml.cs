/*
 * Login screen that gates navigation on a typed access code. A click compares the entry text with
 * two fixed codes and pushes either the user or the trainer welcome page, or else shows an alert.
 * The text is kept in Utils.Settings.LastUsedEmail and restored when the page is built.
 */
using System;
using Xamarin.Forms;

namespace HelpDesk
{
    public partial class LoginPage : ContentPage
    {
        public LoginPage()
        {
            InitializeComponent();
            accessCode.Text = Utils.Settings.LastUsedEmail;
        }
        async void Handle_Clicked(object sender, System.EventArgs e)
        {
            // Saved before the code is checked, so even a rejected code is put back in the entry
            // the next time this page is created.
            Utils.Settings.LastUsedEmail = accessCode.Text;
            var code = "USER_ACCESS_CODE";
            var trainerCode = "TRAINER_ACCESS_CODE";
            if (accessCode.Text == code)
            {
                await Navigation.PushAsync(new WelcomePage());
            }
            else if ( accessCode.Text == trainerCode)
            {
                await Navigation.PushAsync(new TrainerWelcomePage());
            }
            else
            {
                await DisplayAlert("Opps!", "Code not vaild. Try Again.", "Ok");
            }
        }
        async void Handle_Clicked_1(object sender, System.EventArgs e)
        {
            await Navigation.PushAsync(new HowToPage());
        }
    }
}
