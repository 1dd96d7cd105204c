/*
 * A support form page that starts with the saved username and reply-to address filled in. On the
 * first button it saves those two values back, puts all the fields into one text and sends it by
 * SMS to a fixed number. The second button clears the subject and body.
 */
using System;
using Xamarin.Forms;
using HelpDesk.Utils;
using Plugin.Messaging;

namespace HelpDesk
{
    public partial class TrainerSupport : ContentPage
    {
        public TrainerSupport()
        {
            InitializeComponent();

            Username.Text = SettingsUsername.LastUsedUsername;
            replyTO.Text = ReplyToEmailSettings.LastUsedReplyTo;
        }

        void Handle_Clicked(object sender, System.EventArgs e)
        {
            var phone = ("5550100123");

            // The values are saved before sending, so the next page open shows them even if no SMS
            // goes out.
            ReplyToEmailSettings.LastUsedReplyTo = replyTO.Text;
            SettingsUsername.LastUsedUsername = Username.Text;

            // NOW SMS

            var s = CrossMessaging.Current.SmsMessenger;
            var e1 = CrossMessaging.Current.EmailMessenger;
            var emailbody = "Username: " + Username.Text + "\n" +
                            "Reply To: " + replyTO.Text + "\n" +
                "Subject: " + EmailSubject.Text + "\n" +
                "State: " + emailState.Text + "\n\n" +
                EmailBody.Text;

            // On devices that cannot send SMS, nothing is sent and the user is not told.
            if (s.CanSendSms)
            {
                s.SendSms(phone, Convert.ToString(emailbody));
            }

        }

        void Handle_Clicked_2(object sender, System.EventArgs e)
        {
            // Only the subject and body are cleared, so the username, reply-to and state stay for
            // the next message.
            EmailSubject.Text = String.Empty;
            EmailBody.Text = String.Empty;
        }
    }
}
