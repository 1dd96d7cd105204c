/*
 * Creates a ticket as administrator and reads its UID from the database. It then opens TicketPage
 * by that UID from a fresh client that has no session. The site must answer with the login page
 * carrying a ReturnUrl. After the login on that page, the client must land back on the ticket,
 * whose Subject field matches.
 */
using System;
using System.Collections.Generic;
using System.Text.RegularExpressions;
using WebHost;
using Xunit;

namespace ClassicWeb.Tests
{
    // A ticket's link (TicketPage.aspx?UID=, as a mail gives it) opened by a visitor who is not signed in.
    public class SignedOutTests
    {
        [Fact]
        public void A_ticket_link_opened_signed_out_goes_to_the_login_page_and_after_the_login_to_the_ticket()
        {
            SiteClient admin = Site.LogIn("admin", "admin");
            string subject = "Monitor flickers " + Guid.NewGuid().ToString("N").Substring(0, 8);
            admin.Get("TicketList.aspx");
            admin.Submit(null, "Button_Insert");
            admin.PostBack("ctl00$ContentPlaceHolder1$Button_Save", "", new Dictionary<string, string> { { "Subject", subject }, { "Text", "since Monday" } });
            // The list is filtered to the unique subject to read the ticket's id from its link,
            // then cleared so the filter does not stay on the administrator's later list visits.
            admin.Submit(new Dictionary<string, string> { { "ListFilter$TextBox4", subject } }, "buttonFilter");
            Match m = Regex.Match(admin.Html, "href=\"TicketPage\\.aspx\\?ID=(\\d+)\">" + Regex.Escape(subject) + "<");
            admin.Submit(null, "buttonClear");
            Assert.True(m.Success);
            // The UID is a separate column from the numeric id and is taken straight from the
            // database here.
            string uid = Site.Row("select TICKET_UID from TTicket where TICKET_ID = " + int.Parse(m.Groups[1].Value));
            Assert.NotEqual("", uid);

            SiteClient visitor = Site.Open();
            visitor.Get("TicketPage.aspx?UID=" + uid);
            Assert.Equal(200, visitor.Status);
            Assert.EndsWith("/LoginPage.aspx", visitor.Url.AbsolutePath);
            Assert.Contains("ReturnUrl=", visitor.Url.Query);

            visitor.Submit(new Dictionary<string, string> { { "UserName", "admin" }, { "Password", "admin" } }, "LoginButton");
            Assert.EndsWith("/TicketPage.aspx", visitor.Url.AbsolutePath);
            Assert.Contains(uid, visitor.Url.Query);
            Assert.Equal(subject, visitor.Field("Subject"));
        }
    }
}
