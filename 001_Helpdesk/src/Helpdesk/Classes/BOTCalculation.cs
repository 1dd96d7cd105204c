/*
 * Static helpers for a pay calculation that do plain double arithmetic with the constants 40, 2
 * and 1.5. None of them round, so callers chain the raw results in whatever order their formula
 * needs.
 */
using System;

namespace HelpDesk.Classes
{
    public class BOTCalculation
    {
        public BOTCalculation()
        {
        }
        public static double GrossPay(double n1, double n2, double n3)
        {
            double ans = n1 + n2 + n3;
            return ans;
        }
        public static double Add(double n1, double n2)
        {
            double ans = n1 + n2;
            return ans;
        }
        public static double Warrop(double n1, double n2, double n3)
        {
            // Adds the first two values before dividing by the third, so (300, 60, 45) gives 8.
            // Under double rules a third argument of zero yields infinity or NaN, not an
            // exception.
            double ans = (n1 + n2) / n3;
            return ans;
        }
        public static double MinusOvertimeHours(double n1)
        {
            // The result goes negative below 40: 38 gives -2.
            double ans = n1 - 40.0;
            return ans;
        }
        public static double Multiply(double n1, double n2)
        {
            double ans = n1 * n2;
            return ans;
        }
        public static double Half(double n1)
        {
            double ans = n1 / 2.0;
            return ans;
        }
        public static double NondisBonus(double n1)
        {
            // Divides by 40, so 100 gives 2.5.
            double ans = n1 / 40.0;
            return ans;
        }
        public static double NonDisBonusOt(double n1, double n2)
        {
            double ans = n1 * n2;
            return ans;
        }
        public static double GrossPayWithNonDisBonus(double n1, double n2, double n3)
        {
            double ans = n1 + n2 + n3;
            return ans;
        }
        public static double RegHourlyRateTimesNonDisBonus(double n1)
        {
            // Scales by 1.5, so 2.5 gives 3.75.
            double ans = n1 * 1.5;
            return ans;
        }
    }
}
