/*
 * A menu page whose four click handlers each push a new instance of a different calculator page
 * onto the navigation stack.
 */
using Xamarin.Forms;
using Xamarin.Forms.Xaml;

// ReSharper disable once CheckNamespace
namespace HelpDesk
{
	// ReSharper disable once PartialTypeWithSinglePart
	public partial class CalculatorHomepage
	{
		public CalculatorHomepage ()
		{
			// Builds the XAML-declared controls and wires their Clicked events to the handlers
			// below.
			InitializeComponent ();
		    
		}


        /// <summary>
        /// Handlers are async void to match the event signature; each creates a fresh page per
        /// click.
        /// </summary>
        async void Handle_Clicked(object sender, System.EventArgs e)
        {
            await Navigation.PushAsync(new i9calc());
        }

        async void Handle_Clicked_1(object sender, System.EventArgs e)
        {
            await Navigation.PushAsync(new Calculator());
        }

        async void Handle_Clicked_2(object sender, System.EventArgs e)
        {
            await Navigation.PushAsync(new W4calc());
        }

        async void Handle_Clicked_3(object sender, System.EventArgs e)
        {
            await Navigation.PushAsync(new Calculators.FLSABlendedOtCalculator());
        }
    }
}
