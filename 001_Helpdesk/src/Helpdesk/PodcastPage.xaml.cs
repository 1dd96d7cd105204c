/*
 * Podcast page whose button shows an action sheet of three services and opens that service's
 * hard-coded show link through the device.
 */
using System;
using Xamarin.Forms;

namespace HelpDesk
{
    public partial class PodcastPage : ContentPage
    {

        public PodcastPage()
        {
            InitializeComponent();
        }

        async void Handle_Clicked(object sender, EventArgs e)
        {
            // The null argument leaves out the destructive button, so the sheet offers only Cancel
            // and the three listed services.
            string action = await DisplayActionSheet("Subcribe", "Cancel", null, "iTunes", "Spotify", "Stitcher");
            var appleiTunes = "https://itunes.apple.com/us/podcast/sample-podcast/id0000000000?mt=2";
            var spotify = "https://open.spotify.com/show/SAMPLE_SHOW_ID";
            var stitcher = "https://www.stitcher.com/podcast/sample-podcast";
            // Cancel or a dismissed sheet returns a value that matches no case, so nothing is
            // opened.
            switch (action)
            {
                case "iTunes":
                    Device.OpenUri(new Uri(appleiTunes));
                    break;
                case "Spotify":
                    Device.OpenUri(new Uri(spotify));
                    break;
                case "Stitcher":
                    Device.OpenUri(new Uri(stitcher));
                    break;
            }
        }
    }
}
