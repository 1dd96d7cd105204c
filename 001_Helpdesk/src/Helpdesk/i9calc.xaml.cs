using Xamarin.Forms;
using Xamarin.Forms.Xaml;

namespace HelpDesk
{
    /// <summary>
    /// Class for the I9 calculator page.
    /// </summary>
    [XamlCompilation(XamlCompilationOptions.Compile)]
    public partial class i9calc : ContentPage
    {
        /// <summary>
        /// Create new instance of the class.
        /// </summary>
        public i9calc()
        {
            InitializeComponent();
        }

        /// <summary>
        /// State that event handle is used in the xaml component.
        /// </summary>
        /// <param name="sender">State the object.</param>
        /// <param name="e">The event argument.</param>
        private void Handle_Clicked(object sender, System.EventArgs e)
        {
            int yearToStore = 1;
            int yearTarget = 3;
            var terminationDateToDateTime = terminationDate.Date;
            var terminationDatePlus = terminationDateToDateTime.AddYears(yearToStore);
            var startDateToDateTime = startDate.Date;
            // AddYears moves a February 29 start to February 28 when the target year is not a leap
            // year.
            var dateRes = startDateToDateTime.AddYears(yearTarget);
            strtDateLable.Text = "Start Date + 3 years:";
            termDateLable.Text = "Termination Date + 1 year:";
            i9KeptLabel.Text = "This I-9 must be kept until:";
            // ToShortDateString follows the device culture, not the picker's MM/dd/yyyy format.
            plusThreeYears.Text = System.Convert.ToString(dateRes.ToShortDateString());
            plusOneYears.Text = System.Convert.ToString(terminationDatePlus.ToShortDateString());

            // Keep-until is the later of the two dates. Equal dates take the else branch, which
            // gives the same result. Example: start 02/29/2020 gives 02/28/2023, termination
            // 06/01/2022 gives 06/01/2023, so keep until 06/01/2023.
            if (dateRes > terminationDatePlus)
            {
                res.Text = System.Convert.ToString(dateRes.ToShortDateString());
            }
            else
            {
                res.Text = System.Convert.ToString(terminationDatePlus.ToShortDateString());
            }
        }

        /// <summary>
        /// State that event handle is used in the xaml component.
        /// </summary>
        /// <param name="sender">State the object.</param>
        /// <param name="e">The event argument.</param>
        private void Handle_Clicked_1(object sender, System.EventArgs e)
        {
            // Only the result values are emptied; the caption labels keep their text.
            plusThreeYears.Text = null;
            plusOneYears.Text = null;
            res.Text = null;
        }
    }
}
