/*
 * Page code-behind for a two-job pay calculator. The calculate handler reads hours and rates for
 * two jobs plus an optional bonus, passes them through BOTCalculation step by step, and writes
 * each intermediate and final amount into its own label. The share handler reads those labels back
 * as text and sends one summary by email, SMS or the clipboard, so it reflects whatever the last
 * calculation or clear left on screen. The clear handler empties the inputs and resets every
 * result label to a formatted zero. The labels are the only state the three handlers share.
 */
using Plugin.Messaging;
using Plugin.Clipboard;
using HelpDesk.Classes;
using System;
using Xamarin.Forms;
using Xamarin.Forms.Xaml;

namespace HelpDesk
{
    [XamlCompilation(XamlCompilationOptions.Compile)]
    public partial class Calculator : ContentPage
    {

        public Calculator()
        {
            // Must run before any handler, since it builds the XAML controls that the handlers
            // read and write by field name.
            InitializeComponent();
        }

        /// <summary>
        /// Runs the whole calculation in one pass, each BOTCalculation result feeding a later step
        /// and also being shown in a label.
        /// </summary>
        void Handle_Clicked(object sender, System.EventArgs e)
        {
            // Only the four job entries are checked for emptiness. The bonus entry is read later,
            // as zero when empty, and starts with the text "0".
            if (string.IsNullOrEmpty(j2Hours.Text) || string.IsNullOrEmpty(j2PayRate.Text) || string.IsNullOrEmpty(hoursJ1.Text) || string.IsNullOrEmpty(payRateJ1.Text))
            {
                // The alert is not awaited and nothing is computed, so result labels keep the
                // values from the last run or clear.
                DisplayAlert("Alert!", "Please fill all boxes.", "OK");

            }
            else
            {



                double hrsOne = Convert.ToDouble(hoursJ1.Text);
                double payRate = Convert.ToDouble(payRateJ1.Text);
                double hour1PayRate = BOTCalculation.Multiply(hrsOne, payRate);


                double hrsTwo = Convert.ToDouble(j2Hours.Text);
                double payRateOne = Convert.ToDouble(j2PayRate.Text);
                double hour2PayRate = BOTCalculation.Multiply(hrsTwo, payRateOne);

                // totHours feeds both Warrop and MinusOvertimeHours below, so both use the same
                // combined hours.
                double totHours = BOTCalculation.Add(hrsOne, hrsTwo);

                totalStraightTime.Text = BOTCalculation.Add(hour1PayRate, hour2PayRate).ToString("C");
                totalHours.Text = BOTCalculation.Add(hrsOne, hrsTwo).ToString();

                double wROP = BOTCalculation.Warrop(hour1PayRate, hour2PayRate, totHours);

                wARROP.Text = wROP.ToString("C");
                double half = BOTCalculation.Half(wROP);

                hlfOfRegPayRate.Text = half.ToString("C");
                // The overtime hours computed here are shown in two labels, totOvrTimeHrs and
                // totOvrTimeHr, and are used again for the bonus overtime.
                double overtime = BOTCalculation.MinusOvertimeHours(totHours);

                totOvrTimeHrs.Text = overtime.ToString();
                // Depends on half and overtime from the two steps above, so those must be computed
                // first.
                double totOT = BOTCalculation.Multiply(half, overtime);

                totOvrTimPy.Text = totOT.ToString("C");

                // Same value as totalStraightTime; both labels are kept in step.
                totStrtTimePay.Text = BOTCalculation.Add(hour1PayRate, hour2PayRate).ToString("C");
                string straightTPay = grsPay.Text;

                //GROSS
                straightTPay = BOTCalculation.GrossPay(hour1PayRate, hour2PayRate, totOT).ToString("C");
                grsPay.Text = straightTPay;
                // An empty bonus entry counts as zero. For example, with nonDisBon blank, n is 0,
                // and noDis and totNonDisBon both show zero in the current culture's currency
                // format.
                double n = string.IsNullOrEmpty(nonDisBon.Text) ? 0 : Convert.ToDouble(nonDisBon.Text);
                noDis.Text = n.ToString("C");

                // The share text describes this value as the bonus divided by 40 hours and labels
                // it "New Hourly".
                double nonDBon = BOTCalculation.RegHourlyRateTimesNonDisBonus(BOTCalculation.NondisBonus(n));
                newHourlyRate.Text = nonDBon.ToString("C");
                totOvrTimeHr.Text = overtime.ToString();
                double nonDBonCalc = BOTCalculation.NonDisBonusOt(nonDBon, overtime);
                grPay.Text = straightTPay;
                totNonDisBon.Text = n.ToString("C");
                totNonDisOtBon.Text = nonDBonCalc.ToString("C");
                // GrossPay is called again because straightTPay holds formatted text, not a number
                // that could be reused.
                string grossPay = BOTCalculation.GrossPayWithNonDisBonus(BOTCalculation.GrossPay(hour1PayRate, hour2PayRate, totOT), n, nonDBonCalc).ToString("C");
                fnlPay.Text = grossPay;
            }
        }
        async void Handle_Clicked_1(object sender, System.EventArgs e)
        {
            // Choosing Cancel or dismissing the sheet matches no case, so nothing is sent.
            var shareSheet = await DisplayActionSheet("Share To:", "Cancel", null, "Email", "Message", "Copy");
            switch (shareSheet)
            {

                case "Email":
                    var email = CrossMessaging.Current.EmailMessenger;
                    // The rates are inserted as raw entry text after a literal "$", while the
                    // computed values are already currency-formatted label text.
                    var message = "Job 1:\n Hours worked: " + hoursJ1.Text + "       Rate of Pay Job 1: $" + payRateJ1.Text +
          "\nJob 2\n Hours Worked: " + j2Hours.Text + "       Rate of Pay Job 2: $" + j2PayRate.Text +
          "\nTotal Straight Time Pay: " + totStrtTimePay.Text + "\n/ \nTotal Hours: " + totalHours.Text + "\nWeighted- Average Regular Rate of Pay: " + wARROP.Text + "\nHalf of Regular Rate: " + hlfOfRegPayRate.Text +
          "\nX\nOvertime Hours: " + totOvrTimeHrs.Text + "\nTotal Overtime Pay: " + totOvrTimPy.Text +
          "\n+\nTotal Straight Time Pay: " + totStrtTimePay.Text + "\nGROSS PAY: " + grsPay.Text +
          "\n\nNon-Discretionary Bonus: " + noDis.Text + "\n/\nHours: 40\n=\nNew Hourly: " + newHourlyRate.Text +
          "\nX\nOvertime Hours: " + totOvrTimeHrs.Text + "\n\nGross Pay: " + grsPay.Text + "\n+\nNon-Discretionary Bonus: " + noDis.Text + " + \nBonus Overtime: " + totNonDisOtBon.Text +
          "\n=\nFINAL PAY: " + fnlPay.Text;
                    // If the device cannot send email, the handler returns without any message to
                    // the user.
                    if (email.CanSendEmail)
                    {
                        email.SendEmail(null, null, message);

                    }
                    return;
                case "Message":
                    var sms = CrossMessaging.Current.SmsMessenger;
                    var message1 = "Job 1:\n Hours worked: " + hoursJ1.Text + "       Rate of Pay Job 1: $" + payRateJ1.Text +
          "\nJob 2\n Hours Worked: " + j2Hours.Text + "       Rate of Pay Job 2: $" + j2PayRate.Text +
          "\nTotal Straight Time Pay: " + totStrtTimePay.Text + "\n/ \nTotal Hours: " + totalHours.Text + "\nWeighted- Average Regular Rate of Pay: " + wARROP.Text + "\nHalf of Regular Rate: " + hlfOfRegPayRate.Text +
          "\nX\nOvertime Hours: " + totOvrTimeHrs.Text + "\nTotal Overtime Pay: " + totOvrTimPy.Text +
          "\n+\nTotal Straight Time Pay: " + totStrtTimePay.Text + "\nGROSS PAY: " + grsPay.Text +
          "\n\nNon-Discretionary Bonus: " + noDis.Text + "\n/\nHours: 40\n=\nNew Hourly: " + newHourlyRate.Text +
          "\nX\nOvertime Hours: " + totOvrTimeHrs.Text + "\n\nGross Pay: " + grsPay.Text + "\n+\nNon-Discretionary Bonus: " + noDis.Text + " + \nBonus Overtime: " + totNonDisOtBon.Text +
          "\n=\nFINAL PAY: " + fnlPay.Text;
                    // As with email, SMS unavailability is silent.
                    if (sms.CanSendSms)
                    {
                        sms.SendSms(null, message1);

                    }
                    return;
                case "Copy":
                    var message2 = "Job 1:\n Hours worked: " + hoursJ1.Text + "       Rate of Pay Job 1: $" + payRateJ1.Text +
          "\nJob 2\n Hours Worked: " + j2Hours.Text + "       Rate of Pay Job 2: $" + j2PayRate.Text +
          "\nTotal Straight Time Pay: " + totStrtTimePay.Text + "\n/ \nTotal Hours: " + totalHours.Text + "\nWeighted- Average Regular Rate of Pay: " + wARROP.Text + "\nHalf of Regular Rate: " + hlfOfRegPayRate.Text +
          "\nX\nOvertime Hours: " + totOvrTimeHrs.Text + "\nTotal Overtime Pay: " + totOvrTimPy.Text +
          "\n+\nTotal Straight Time Pay: " + totStrtTimePay.Text + "\nGROSS PAY: " + grsPay.Text +
          "\n\nNon-Discretionary Bonus: " + noDis.Text + " \n/ \nHours: 40\n=\nNew Hourly: " + newHourlyRate.Text +
          "\nX\nOvertime Hours: " + totOvrTimeHrs.Text + "\n\nGross Pay: " + grsPay.Text + "\n+\nNon-Discretionary Bonus: " + noDis.Text + " + \nBonus Overtime: " + totNonDisOtBon.Text +
          "\n=\nFINAL PAY: " + fnlPay.Text;
                    // The summary is copied without any confirmation shown.
                    CrossClipboard.Current.SetText(message2);

                    return;
            }
        }

        /// <summary>
        /// Resets the page to its starting state, with labels showing zero rather than blank.
        /// </summary>
        void Handle_Clicked_2(object sender, System.EventArgs e)
        {

            // If any of the first three job entries still has null text, for example right after a
            // previous clear, only the alert is shown and nothing is reset.
            if (j2Hours.Text == null || j2PayRate.Text == null || hoursJ1.Text == null || payRateJ1 == null)
            {
                DisplayAlert("Cleared!", "", "Ok");

            }

            else
            {
                // Nulling the entries makes the next clear take the alert-only branch above.
                hoursJ1.Text = null;
                payRateJ1.Text = null;
                j2Hours.Text = null;
                j2PayRate.Text = null;
                nonDisBon.Text = null;
                totalStraightTime.Text = 0.ToString("C");
                totStrtTimePay.Text = 0.ToString("C");
                totalHours.Text = 0.ToString();
                wARROP.Text = 0.ToString("C");
                hlfOfRegPayRate.Text = 0.ToString("C");
                totOvrTimeHrs.Text = 0.ToString();
                totOvrTimPy.Text = 0.ToString("C");
                totStrtTimePay.Text = 0.ToString("C");
                grsPay.Text = 0.ToString("C");
                noDis.Text = 0.ToString("C");
                newHourlyRate.Text = 0.ToString("C");
                totNonDisOtBon.Text = 0.ToString("C");
                totOvrTimeHr.Text = 0.ToString();
                totNonDisBon.Text = 0.ToString("C");
                grPay.Text = 0.ToString("C");
                fnlPay.Text = 0.ToString("C");
                // The bonus entry, nulled above, is set back to "0", so after a clear it again
                // matches the text it starts with.
                nonDisBon.Text = 0.ToString();
                DisplayAlert("Cleared!", "", "Ok");

            }

        }

    }
}
