/*
 * Backs a XAML-compiled page whose code only builds the layout defined in its markup.
 */
using Xamarin.Forms;
using Xamarin.Forms.Xaml;

namespace HelpDesk
{
    [XamlCompilation(XamlCompilationOptions.Compile)]
    public partial class FrmEstadistica : ContentPage
    {
        public FrmEstadistica()
        {
            InitializeComponent();
        }
    }
}
