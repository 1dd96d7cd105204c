/*
 * Saves a ticket with a resolution, then checks on ReportResolutions.aspx that the resolution text
 * follows the ticket's subject. The menu link is asserted first, so the report is known to be
 * offered to the administrator.
 */
using System;
using System.Collections.Generic;
using WebHost;
using Xunit;

namespace ClassicWeb.Tests
{
    // The solutions report (ReportResolutions.aspx): each ticket's resolution as entered on TicketPage.
    public class ReportResolutionsTests
    {
        [Fact]
        public void ResolutionEnteredOnATicket_IsListedWithItsTicket()
        {
            string token = Guid.NewGuid().ToString("N").Substring(0, 8);
            SiteClient s = Site.LogIn("admin", "admin");
            Assert.Contains("ReportResolutions.aspx", s.Html);
            s.Get("TicketList.aspx");
            s.Submit(null, "Button_Insert");
            s.PostBack("ctl00$ContentPlaceHolder1$Button_Save", "", new Dictionary<string, string> {
                { "Subject", "Fan noise " + token }, { "Text", "loud" }, { "Resolution", "Fan replaced " + token } });

            s.Get("ReportResolutions.aspx");
            Assert.Equal(200, s.Status);
            // the newest ticket first: sorted by its number twice (ascending, then descending)
            s.PostBack("ctl00$ContentPlaceHolder1$GridView1", "Sort$TICKET_NUMBER", null);
            s.PostBack("ctl00$ContentPlaceHolder1$GridView1", "Sort$TICKET_NUMBER", null);
            // IndexOf returns -1 when the subject is absent, so the check requires a position
            // greater than 0. The resolution is then searched only after that position.
            int subject = s.Html.IndexOf("Fan noise " + token);
            Assert.True(subject > 0, "the ticket is listed");
            Assert.Contains("Fan replaced " + token, s.Html.Substring(subject));
        }
    }
}
