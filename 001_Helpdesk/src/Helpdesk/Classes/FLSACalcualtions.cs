/*
 * Static double helpers for a pay calculation. Two of them round their input to two decimals
 * before applying a fixed 1.5 or 40 factor; the rest are plain arithmetic.
 */
using System;
namespace HelpDesk.Classes
{
	public class FLSACalcualtions
	{
		public FLSACalcualtions()
		{
		}
		public static double hoursTimesPay(double n1, double n2)
        {
			double ans = n1 * n2;
			return ans;
        }

		public static double Add(double n1, double n2, double n3)
		{
			double ans = n1 + n2 + n3;
			return ans;
		}

		public static double Divide (double n1, double n2)
		{
			double ans = n1 / n2;
			return ans;
		}

		public static double DisBonustimeOTrate(double n1)
        {
			// Math.Round rounds half to even by default and runs before the multiply, so 2.504
			// becomes 2.5 and returns 3.75.
			double ans = Math.Round(n1, 2);
			return ans * 1.5;
        }

		public static double TotalRegHourlyPay(double n1)
        {
			// Rounding comes before the multiply, so 12.499 becomes 12.5 and gives 500.
			double ans = 40 * Math.Round(n1, 2);
			return ans;
        }
		public static double TotalOtHourlyPay(double n1, double n2)
		{
			double ans = n1 * n2;
			return ans;
		}

		public static double AddTwo(double n1, double n2)
		{
			double ans = n1 + n2;
			return ans;
		}

		public static double OvertimeHours(double n1)
        {
			// Returns a negative value for inputs under 40.
			double ans = n1 - 40.00;
			return ans;
        }

	}
}
