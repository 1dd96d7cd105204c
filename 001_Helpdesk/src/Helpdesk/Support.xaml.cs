/*
 * Support form that loads the username and reply-to address from saved settings and, when sent,
 * saves them back, waits a second, then mails the subject, state and body to a fixed mailbox over
 * SMTP with TLS. The send button's text holds the state: "SENDING..." while a send is pending,
 * "EMAIL" once it finishes.
 */
using System;
using System.Threading.Tasks;
using Plugin.Messaging;
using System.Net.Mail;
using System.Net;
using HelpDesk;
using Plugin.Settings;
using HelpDesk.Utils;
using Xamarin.Forms;

namespace HelpDesk
{
    public partial class Support : ContentPage
    {
        public Support()
        {
            InitializeComponent();
            Username.Text = HelpDesk.Utils.SettingsUsername.LastUsedUsername;
            replyTO.Text = HelpDesk.Utils.ReplyToEmailSettings.LastUsedReplyTo;
        }

        async void Handle_Clicked(object sender, System.EventArgs e)
        {
            int secondsToDelay = 1000;

            send.Text = "SENDING...";

            // Both settings are saved before sending, so they persist even if the send fails.
            HelpDesk.Utils.ReplyToEmailSettings.LastUsedReplyTo = replyTO.Text;
            HelpDesk.Utils.SettingsUsername.LastUsedUsername = Username.Text;

            await Task.Delay(secondsToDelay);

            // The mail goes out only if the button still reads "SENDING..." after the delay.
            if (send.Text == "SENDING...")
            {
                bool sent = false;

                try
                {
                    var replyTotext = replyTO.Text;
                    // Username "user1" with reply-to "r" gives the subject "user1 Reply to: r".
                    var subjectCombine = Username.Text + " Reply to: " + replyTotext;
                    var messageCombine = " Subject: " + EmailSubject.Text + "\n State: " + emailState.Text + "\n\n" + EmailBody.Text;
                    MailMessage mail = new MailMessage();
                    SmtpClient SmtpServer = new SmtpClient("smtp.gmail.com");

                    mail.From = new MailAddress("support@contact-mail.example");
                    mail.To.Add("support@contact-mail.example");
                    mail.Subject = subjectCombine;
                    mail.Body = messageCombine;

                    SmtpServer.Port = 587;
                    SmtpServer.Host = "smtp.gmail.com";
                    SmtpServer.EnableSsl = true;
                    SmtpServer.UseDefaultCredentials = false;
                    SmtpServer.Credentials = new NetworkCredential("support@contact-mail.example", "YOUR_SMTP_PASSWORD");
                    // If Send throws, sent stays false and the exception message is shown instead.
                    SmtpServer.Send(mail);
                    sent = true;
                }
                catch (Exception ex)
                {

                   await DisplayAlert("Faild", ex.Message, "OK");

                }

                // The label is reset after both success and failure.
                send.Text = "EMAIL";

                if (sent)
                {
                    await DisplayAlert("", "Your Question has been sent!", "Ok");
                }
            }

        }

        void Handle_Clicked_2(object sender, System.EventArgs e)
        {
            // Username, reply-to and state are kept, so only the message itself is cleared.
            EmailSubject.Text = string.Empty;
            EmailBody.Text = string.Empty;
        }

    }
}
