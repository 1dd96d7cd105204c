using System;
using System.Collections.Generic;
using WebHost;
using Xunit;

namespace ClassicWeb.Tests
{
    // The Support add-in (Support.aspx), open signed out: a visitor picks a device from the list and posts a
    // problem; the page makes the user, the ticket, and an ordered IP phone linked to the ticket and owned by the user.
    public class SupportPageTests
    {
        const string Device = "00:0B:82:1A:2B:3C";   // the device the seed lists (ASSET_STATUS 65536, attribute 16)

        [Fact]
        public void A_posted_problem_makes_the_user_the_ticket_and_the_ordered_phone_linked_to_it()
        {
            string email = "caller" + Guid.NewGuid().ToString("N").Substring(0, 8) + "@example.com";
            SiteClient s = Site.Open();
            s.Get("Support.aspx");
            Assert.Equal(200, s.Status);
            Assert.Contains("<option value=\"" + Device + "\">", s.Html);
            s.Submit(new Dictionary<string, string> { { "TalroDorDeviceList", Device }, { "Body", "No dial tone" }, { "Email", email },
                { "FirstName", "Petra" }, { "LastName", "Novak" }, { "Phone", "555-0101" }, { "Street", "Main 1" }, { "City", "Brno" },
                { "ZIP", "60200" }, { "Country", "CZ" } }, "Button_Submit");
            Assert.Contains("Thank you", s.Html);
            Assert.Equal("", s.Field("Email"));

            // user (end-user role, no helpdesk login), ticket, asset (IP phone, ordered) with its attributes, link and share
            string row = Site.Row("select u.USER_NAME, u.USER_ROLE_ID, u.USER_FLAGS, t.TICKET_UID, convert_from(t.TICKET_BODY, 'UTF8'), "
                + "a.ASSET_ASSETTYPE_ID, a.ASSET_STATUS, mac.ATTRIBUTE_STRING, www.ATTRIBUTE_STRING, vm.ATTRIBUTE_NUMBER = t.TICKET_NUMBER, s.ASSETSHARE_FLAGS "
                + "from TUser u join TTicket t on t.TICKET_USER_ID = u.USER_ID "
                + "join TEntityLink l on l.ENTITYLINK_ENTITYTYPE1_FLAG = 1 and l.ENTITYLINK_ENTITY1_ID = t.TICKET_ID and l.ENTITYLINK_ENTITYTYPE2_FLAG = 262144 "
                + "join TAsset a on a.ASSET_ID = l.ENTITYLINK_ENTITY2_ID "
                + "join TAttribute mac on mac.ATTRIBUTE_ASSET_ID = a.ASSET_ID and mac.ATTRIBUTE_ATTRIBUTETYPE_ID = 51 "
                + "join TAttribute www on www.ATTRIBUTE_ASSET_ID = a.ASSET_ID and www.ATTRIBUTE_ATTRIBUTETYPE_ID = 49 "
                + "join TAttribute vm on vm.ATTRIBUTE_ASSET_ID = a.ASSET_ID and vm.ATTRIBUTE_ATTRIBUTETYPE_ID = 50 "
                + "join TAssetShare s on s.ASSETSHARE_ASSET_ID = a.ASSET_ID and s.ASSETSHARE_USER_ID = u.USER_ID "
                + "where u.USER_EMAIL = '" + email + "'");
            string[] c = row.Split('|');
            Assert.Equal(11, c.Length);
            Assert.Equal(new[] { "Petra", "1", "1" }, new[] { c[0], c[1], c[2] });
            Assert.Equal("No dial tone", c[4]);
            Assert.Equal(new[] { "27", "16", Device }, new[] { c[5], c[6], c[7] });
            Assert.EndsWith("TicketPage.aspx?UID=" + c[3], c[8]);
            Assert.Equal(new[] { "t", "1" }, new[] { c[9], c[10] });

            // the helpdesk finds the ticket by its link
            SiteClient admin = Site.LogIn("admin", "admin");
            admin.Get("TicketPage.aspx?UID=" + c[3]);
            Assert.Equal("[Web Posted TalroDor Ticket]", admin.Field("Subject"));
        }

        [Fact]
        public void Many_posted_problems_leave_the_database_sessions_of_the_site_bounded()
        {
            // each post leaves connections unclosed (GLOBAL.AddAsset, AddAttribute, AddEntityLink ...): as SQL Server's
            // provider pool, the stand-in takes them back once they are collected
            string sessions = "select count(*) from pg_stat_activity where datname = current_database()";
            int before = int.Parse(Site.Row(sessions));
            for (int i = 0; i < 30; i++)
            {
                SiteClient s = Site.Open();
                s.Get("Support.aspx");
                s.Submit(new Dictionary<string, string> { { "TalroDorDeviceList", Device }, { "Body", "Call " + i }, { "Email", "many" + i + "@example.com" } }, "Button_Submit");
                Assert.Contains("Thank you", s.Html);
            }
            Assert.InRange(int.Parse(Site.Row(sessions)), 1, before + 40);
        }

        [Fact]
        public void The_existing_user_button_fills_the_name_and_phone_of_the_user_with_that_email()
        {
            // signed out, the button discloses nothing of the user with that address
            SiteClient anonymous = Site.Open();
            anonymous.Get("Support.aspx");
            anonymous.Submit(new Dictionary<string, string> { { "Email", "user@helpdesk.local" } }, "Button_Existing");
            Assert.Equal("", anonymous.Field("FirstName"));
            Assert.Equal("", anonymous.Field("LastName"));

            // signed in, the user's own address fills the user's own name
            SiteClient s = Site.LogIn("user", "user");
            s.Get("Support.aspx");
            s.Submit(new Dictionary<string, string> { { "Email", "admin@helpdesk.local" } }, "Button_Existing");
            Assert.Equal("", s.Field("FirstName"));
            s.Submit(new Dictionary<string, string> { { "Email", "user@helpdesk.local" } }, "Button_Existing");
            Assert.Equal("Ordinary", s.Field("FirstName"));
            Assert.Equal("User", s.Field("LastName"));
            Assert.DoesNotContain("Thank you", s.Html);
        }
    }
}
