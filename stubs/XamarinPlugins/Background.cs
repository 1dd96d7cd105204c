// Stand-in for Matcha.BackgroundService (IPeriodicTask) and Plugin.LocalNotifications (CrossLocalNotifications),
// which no package registry serves. A local notification is printed on the console, where a phone shows it
// in its notification bar.
using System;
using System.Threading.Tasks;

namespace Matcha.BackgroundService
{
    public interface IPeriodicTask
    {
        TimeSpan Interval { get; set; }
        Task<bool> StartJob();
    }
}

namespace Plugin.LocalNotifications
{
    public interface ILocalNotifications
    {
        void Show(string title, string body, int id = 0);
    }

    public static class CrossLocalNotifications
    {
        static readonly Lazy<ILocalNotifications> implementation = new Lazy<ILocalNotifications>(() => new ConsoleNotifications());
        public static ILocalNotifications Current => implementation.Value;
    }

    class ConsoleNotifications : ILocalNotifications
    {
        public void Show(string title, string body, int id = 0) => Console.WriteLine("[notificación " + id + "] " + title + ": " + body);
    }
}
