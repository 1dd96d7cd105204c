/*
 * Tabbed page built from its XAML layout that opens a podcast page when clicked.
 */
using System;

using Xamarin.Forms;

namespace HelpDesk
{
    public partial class TrainerWelcomePage : TabbedPage
    {


        public TrainerWelcomePage()
        {
            InitializeComponent();
        }


        async void Handle_Clicked(object sender, System.EventArgs e)
        {

            // Each click pushes a new PodcastPage instance onto the navigation stack.
            await Navigation.PushAsync(new PodcastPage());

        }
    }
}
