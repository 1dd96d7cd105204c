/*
 * Tabbed welcome page whose click handler pushes a new PodcastPage.
 */
using System;

using Xamarin.Forms;
using Xamarin.Forms.PlatformConfiguration;
using Xamarin.Forms.PlatformConfiguration.AndroidSpecific;

namespace HelpDesk
{
    public partial class WelcomePage : Xamarin.Forms.TabbedPage
    {
        public WelcomePage()
        {
            InitializeComponent();
        }
        async void Handle_Clicked(object sender, System.EventArgs e)
        {
            // Each click pushes a fresh instance, and PushAsync needs the page to be hosted in a
            // NavigationPage.
            await Navigation.PushAsync(new PodcastPage());
        }
    }
}
