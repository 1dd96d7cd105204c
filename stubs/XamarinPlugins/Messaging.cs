// Stand-in for the Xam.Plugins.Messaging plug-in (Plugin.Messaging) and the Xam.Plugins.Clipboard plug-in
// (Plugin.Clipboard), which no package registry serves. Where a phone hands a message to its mail or SMS app,
// this writes it as a text file into the "outbox" folder of the user's local application data; the clipboard
// keeps its text in memory and in "clipboard.txt" there.
using System;
using System.IO;

namespace XamarinPlugins
{
    static class Outbox
    {
        public static string Folder => Path.Combine(
            Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData), "outbox");

        public static void Write(string kind, string to, string subject, string body)
        {
            Directory.CreateDirectory(Folder);
            var file = Path.Combine(Folder, kind + "-" + DateTime.Now.ToString("yyyyMMddHHmmssfff") + "-" + Guid.NewGuid().ToString("N").Substring(0, 6) + ".txt");
            File.WriteAllText(file, "To: " + to + "\nSubject: " + subject + "\n\n" + body);
        }
    }
}

namespace Plugin.Messaging
{
    public interface IEmailTask
    {
        bool CanSendEmail { get; }
        void SendEmail(string to, string subject, string message);
    }

    public interface ISmsTask
    {
        bool CanSendSms { get; }
        void SendSms(string recipient, string message);
    }

    public interface IMessaging
    {
        IEmailTask EmailMessenger { get; }
        ISmsTask SmsMessenger { get; }
    }

    public static class CrossMessaging
    {
        static readonly Lazy<IMessaging> implementation = new Lazy<IMessaging>(() => new OutboxMessaging());
        public static IMessaging Current => implementation.Value;
    }

    class OutboxMessaging : IMessaging, IEmailTask, ISmsTask
    {
        public IEmailTask EmailMessenger => this;
        public ISmsTask SmsMessenger => this;
        public bool CanSendEmail => true;
        public bool CanSendSms => true;
        public void SendEmail(string to, string subject, string message) => XamarinPlugins.Outbox.Write("email", to, subject, message);
        public void SendSms(string recipient, string message) => XamarinPlugins.Outbox.Write("sms", recipient, null, message);
    }
}

namespace Plugin.Clipboard
{
    public interface IClipboard
    {
        void SetText(string text);
    }

    public static class CrossClipboard
    {
        static readonly Lazy<IClipboard> implementation = new Lazy<IClipboard>(() => new FileClipboard());
        public static IClipboard Current => implementation.Value;
    }

    class FileClipboard : IClipboard
    {
        public void SetText(string text)
        {
            var folder = System.Environment.GetFolderPath(System.Environment.SpecialFolder.LocalApplicationData);
            System.IO.Directory.CreateDirectory(folder);
            System.IO.File.WriteAllText(System.IO.Path.Combine(folder, "clipboard.txt"), text ?? "");
        }
    }
}
