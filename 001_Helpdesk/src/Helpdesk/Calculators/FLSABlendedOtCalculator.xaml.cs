/*
 * Computes a blended regular and overtime pay for an employee working two jobs, using the page's
 * entry fields once they parse as numbers. Handle_Clicked passes each job's hours and rate, the
 * optional bonus, the combined totals and the derived rates through the FLSACalcualtions helpers
 * in sequence, and writes each intermediate result to a label as currency. Each later step reuses
 * earlier results, so the order of these calls matters. Handle_Clicked_1 empties the inputs and
 * writes zeros back into the result labels.
 */
using Xamarin.Forms;
using System;
using Xamarin.Forms.Xaml;
using HelpDesk.Classes;

namespace HelpDesk.Calculators
{
    [XamlCompilation(XamlCompilationOptions.Compile)]
    public partial class FLSABlendedOtCalculator : ContentPage
    {
        public FLSABlendedOtCalculator()
        {
            InitializeComponent();
        }




        void Handle_Clicked(object sender, System.EventArgs e)
        {

            // These fields are checked before parsing; the bonus entry may be left empty, which
            // reads as zero below.
            if (!double.TryParse(j2Hours.Text, out _) || !double.TryParse(j2PayRate.Text, out _) || !double.TryParse(hoursJ1.Text, out _) || !double.TryParse(payRateJ1.Text, out _) || flsanonDisBonus.Text == null
                || (!string.IsNullOrEmpty(nonDisBon.Text) && !double.TryParse(nonDisBon.Text, out _)))
            {
                DisplayAlert("Alert!", "Please fill all boxes.", "OK");
            }
            else
            {

                // double-1
                var dHoursOne = Convert.ToDouble(hoursJ1.Text);
                var dRatOne = Convert.ToDouble(payRateJ1.Text);
                // The same hoursTimesPay helper is used again later, with overtime hours and the
                // overtime rate.
                var kReturnHoursTimePayOne = FLSACalcualtions.hoursTimesPay(dHoursOne, dRatOne);
                jbOneTotal.Text = kReturnHoursTimePayOne.ToString("C");


                // Double-2
                var dHoursTwo = Convert.ToDouble(j2Hours.Text);
                var dRatTwo = Convert.ToDouble(j2PayRate.Text);
                var kReturnHoursTimePayTwo = FLSACalcualtions.hoursTimesPay(dHoursTwo, dRatTwo);
                jbTwoTotal.Text = kReturnHoursTimePayTwo.ToString("C");

                // A null or empty bonus entry reads as 0, so the sum still works when no bonus was
                // typed.
                var dNonDisText = string.IsNullOrEmpty(nonDisBon.Text) ? 0 : Convert.ToDouble(nonDisBon.Text);
                var sum = FLSACalcualtions.Add(kReturnHoursTimePayOne, kReturnHoursTimePayTwo, dNonDisText);
                flsanonDisBonus.Text = dNonDisText.ToString("C");
                totalJobsDisBon.Text = sum.ToString("C");

                var empworkedHour = FLSACalcualtions.AddTwo(dHoursOne, dHoursTwo);
                totalHours.Text = (empworkedHour).ToString();

                // The combined pay and combined hours both go to Divide, and its result is shown
                // in two labels. Both the regular-hours pay and the overtime rate are then derived
                // from it.
                var faRegRate = HelpDesk.Classes.FLSACalcualtions.Divide(Convert.ToDouble(sum), Convert.ToDouble(empworkedHour));
                newRegularRate.Text = faRegRate.ToString("C");
                newRegRate.Text = faRegRate.ToString("C");

                var faRegHourRate = HelpDesk.Classes.FLSACalcualtions.TotalRegHourlyPay(faRegRate);
                newRegTimesRegHours.Text = faRegHourRate.ToString("C");
                // Overtime hours are derived from the total of both jobs' hours, not from either
                // job alone.
                var faOvertimeHours = HelpDesk.Classes.FLSACalcualtions.OvertimeHours(empworkedHour);
                totalOvertimeHours.Text = (faOvertimeHours).ToString();
                var faOtRate = FLSACalcualtions.DisBonustimeOTrate(faRegRate);
                newOtRate.Text = faOtRate.ToString("C");

                var faOverTime = HelpDesk.Classes.FLSACalcualtions.hoursTimesPay(faOvertimeHours, faOtRate);
                newOtTimesOtHours.Text = faOverTime.ToString("C");
                // The final pay combines the overtime pay with the regular-hours figure from
                // above.
                var faTotal = FLSACalcualtions.AddTwo(faOverTime, faRegHourRate);
                finalPay.Text = faTotal.ToString("C");
            }

        }

        /// <summary>
        /// Clears only when the job two hours, job two rate and job one hours entries all hold
        /// text. Otherwise it only shows the alert and changes nothing.
        /// </summary>
        void Handle_Clicked_1(object sender, System.EventArgs e)
        {

            if (j2Hours.Text == null || j2PayRate.Text == null || hoursJ1.Text == null || payRateJ1 == null)
            {
                DisplayAlert("Cleared!", "", "Ok");
            }
            else
            {
                // Null entries are the state the check above treats as already cleared.
                hoursJ1.Text = null;
                payRateJ1.Text = null;
                j2Hours.Text = null;
                j2PayRate.Text = null;
                nonDisBon.Text = null;
                jbOneTotal.Text = 0.00.ToString("C");
                jbTwoTotal.Text = 0.00.ToString("C");
                flsanonDisBonus.Text = 0.00.ToString("C");
                totalJobsDisBon.Text = 0.00.ToString("C");
                totalHours.Text = 0.ToString();
                newRegRate.Text = 0.00.ToString("C");
                newRegularRate.Text = 0.00.ToString("C");
                newRegTimesRegHours.Text = 0.00.ToString("C");
                totalOvertimeHours.Text = 0.ToString();
                newOtRate.Text = 0.00.ToString("C");
                newOtTimesOtHours.Text = 0.00.ToString("C");
                flsanonDisBonus.Text = 0.ToString();
                finalPay.Text = 0.00.ToString("C");
            }
        }
    }
}
