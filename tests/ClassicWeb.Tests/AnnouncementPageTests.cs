/*
 * Drives the announcement pages as the admin user. An entry whose start date cannot be parsed is
 * refused with the parser's message. The same entry is then saved with a valid date, found through
 * the list filter, and has its body edited while its date stays as saved. Finally it is deleted
 * through its row's checkbox, after which its page reports the record missing.
 */
using System;
using System.Collections.Generic;
using System.Text.RegularExpressions;
using WebHost;
using Xunit;

namespace ClassicWeb.Tests
{
    // Knowledge: announcements (AnnouncementList/AnnouncementPage).
    public class AnnouncementPageTests
    {
        [Fact]
        public void Announcement_WithBadDate_IsRefused_ThenSavedFoundEditedAndDeleted()
        {
            SiteClient s = Site.LogIn("admin", "admin");
            // The random suffix makes the name unique to this run, so filtering the list by it
            // should match only this announcement.
            string name = "Outage " + Guid.NewGuid().ToString("N").Substring(0, 6);
            s.Get("AnnouncementList.aspx");
            s.Submit(null, "Button_Insert");
            s.Submit(new Dictionary<string, string> { { "Name", name }, { "StartDate", "someday" }, { "Body", "Mail is down" } }, "Button_Save");
            Assert.Contains("was not recognized as a valid DateTime", s.Html);

            s.Submit(new Dictionary<string, string> { { "Name", name }, { "StartDate", "2026-11-30" }, { "Body", "Mail is down" } }, "Button_Save");
            Assert.EndsWith("/AnnouncementList.aspx", s.Url.AbsolutePath);
            int id = Lists.OnlyRow(s, "AnnouncementList.aspx", "ListFilter$TextBox1", name, "AnnouncementPage");

            s.Get("AnnouncementPage.aspx?ID=" + id);
            Assert.Equal("Mail is down", s.Field("Body"));
            s.Submit(new Dictionary<string, string> { { "Body", "Mail is back" } }, "Button_Save");
            s.Get("AnnouncementPage.aspx?ID=" + id);
            Assert.Equal("Mail is back", s.Field("Body"));
            // Only the body was sent on the edit, so the start date must still read as first
            // saved.
            Assert.Equal("2026-11-30", s.Field("StartDate"));

            Lists.OnlyRow(s, "AnnouncementList.aspx", "ListFilter$TextBox1", name, "AnnouncementPage");
            // The checkbox name includes the grid's generated row prefix, so it is read from the
            // list page that OnlyRow has just loaded. The box is ticked with "on" and the delete
            // button is pressed.
            s.Submit(new Dictionary<string, string> { { Regex.Match(s.Html, "name=\"([^\"]*GridView1\\$ctl\\d+\\$chkSelect)\"").Groups[1].Value, "on" } }, "Button_Delete");
            s.Get("AnnouncementPage.aspx?ID=" + id);
            Assert.Contains("Warning record not found", s.Html);
        }
    }
}
