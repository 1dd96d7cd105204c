using System;
using System.Collections.Generic;
using System.Net;
using System.Text.RegularExpressions;
using WebHost;
using Xunit;

namespace ClassicWeb.Tests
{
    // The jobs of the job pages: a job is created for a customer, given a child job, and listed with
    // it; a job without a customer is refused.
    public class JobPageTests
    {
        static string NewName(string what)
        {
            return what + " " + Guid.NewGuid().ToString("N").Substring(0, 8);
        }

        // New job from the menu's job list, for the seeded customer picked in the customer search.
        static int CreateJob(SiteClient s, string name)
        {
            s.Get("JobList.aspx");
            s.Submit(null, "Button_Insert");
            Assert.EndsWith("/JobPage.aspx", s.Url.AbsolutePath);
            Match row = Regex.Match(s.Html, ">Roe Printing<.*?name=\"([^\"]*GridViewCustomers\\$ctl\\d+\\$chkSelect)\"", RegexOptions.Singleline);
            Assert.True(row.Success, "the customer search lists the customer");
            string box = row.Groups[1].Value;
            s.PostBack("ctl00$ContentPlaceHolder1$Button_SetCustomer", "", new Dictionary<string, string> { { box, "on" } });
            Assert.Equal("Roe Printing", s.Field("CustomerName"));
            s.Submit(new Dictionary<string, string> { { "Name", name }, { "Subject", "Made by a test" }, { "chkDeleteOriginalTicket", null } }, "Button_Save");
            int nJobID;
            Assert.True(int.TryParse(s.Field("LabelHiddenFieldJobNumber"), out nJobID), "the job is saved: " + Label1(s));
            return nJobID;
        }

        // The job list filtered by the job's name (the filter is cleared again: the list keeps it).
        static void ListByName(SiteClient s, string name)
        {
            s.Get("JobList.aspx");
            s.Submit(new Dictionary<string, string> { { "ListFilter$TextBox6", name } }, "buttonFilter");
        }

        static string Label1(SiteClient s)
        {
            Match m = Regex.Match(s.Html, "id=\"ctl00_ContentPlaceHolder1_Label1\"[^>]*>([^<]*)<");
            return m.Success ? WebUtility.HtmlDecode(m.Groups[1].Value) : "";
        }

        [Fact]
        public void Job_IsCreated_GivenAChildJob_AndListedWithIt()
        {
            SiteClient s = Site.LogIn("admin", "admin");
            // the list's filter applies to the children too: both names share a mark
            string mark = Guid.NewGuid().ToString("N").Substring(0, 8);
            string parent = "Move the office " + mark;
            int nParentID = CreateJob(s, parent);

            // the list's "insert child" on the selected job opens a new job that starts from its parent
            ListByName(s, "*" + mark + "*");
            Match box = Regex.Match(s.Html, "name=\"([^\"]*GridView1\\$ctl\\d+\\$chkSelect)\"");
            Assert.True(box.Success, "the job is listed");
            s.Submit(new Dictionary<string, string> { { box.Groups[1].Value, "on" } }, "Button_InsertChild");
            Assert.Equal("/JobPage.aspx?ParentJobID=" + nParentID, s.Url.PathAndQuery);
            Assert.Equal(parent, s.Field("Name"));
            Assert.Equal("Roe Printing", s.Field("CustomerName"));
            string child = "Pack the boxes " + mark;
            s.Submit(new Dictionary<string, string> { { "Name", child }, { "chkDeleteOriginalTicket", null } }, "Button_Save");
            Assert.Equal("", Label1(s));

            // the parent is listed; expanded, it shows its child
            ListByName(s, "*" + mark + "*");
            Match expand = Regex.Match(s.Html, "name=\"([^\"]*\\$ButtonExpand)\"");
            Assert.True(expand.Success, "the parent shows that it has children");
            s.Submit(null, expand.Groups[1].Value);
            Assert.Contains(child, s.Html);
            s.Submit(null, "buttonClear");

            // a user who may not view jobs is sent to the customers' job page, which shows only the customer's own jobs
            SiteClient user = Site.LogIn("user", "user");
            user.Get("JobPage.aspx?ID=" + nParentID);
            Assert.Equal("/CustomJobPage.aspx?id=" + nParentID, user.Url.PathAndQuery);
            Assert.Equal("You are not authorized to open this page.", Label1(user));
            Assert.DoesNotContain(parent, user.Html);
        }

        [Fact]
        public void ChildJob_ThatDeletesTheOriginal_ReplacesItsParent_AndTheNextJobStandsAlone()
        {
            SiteClient s = Site.LogIn("admin", "admin");
            string mark = Guid.NewGuid().ToString("N").Substring(0, 8);
            int nParentID = CreateJob(s, "Old plan " + mark);

            // an administrator's child job deletes its original unless the box is cleared
            s.Get("JobPage.aspx?ParentJobID=" + nParentID);
            Assert.Equal("on", s.Field("chkDeleteOriginalTicket"));
            s.Submit(new Dictionary<string, string> { { "Name", "New plan " + mark } }, "Button_Save");
            Assert.EndsWith("/JobList.aspx", s.Url.AbsolutePath);

            // the next new job of the session is no child of the deleted one: it is listed
            CreateJob(s, "Next plan " + mark);
            ListByName(s, "*" + mark + "*");
            Assert.Contains("New plan " + mark, s.Html);
            Assert.Contains("Next plan " + mark, s.Html);
            Assert.DoesNotContain("Old plan " + mark, s.Html);
            s.Submit(null, "buttonClear");
        }

        [Fact]
        public void Job_WithoutCustomer_IsRefused()
        {
            SiteClient s = Site.LogIn("admin", "admin");
            s.Get("JobPage.aspx");
            s.Submit(new Dictionary<string, string> { { "Name", NewName("No customer") }, { "chkDeleteOriginalTicket", null } }, "Button_Save");

            Assert.Equal("Select the customer of the job.", Label1(s));
            Assert.Equal("New Ticket", s.Field("LabelHiddenFieldJobNumber"));

            // its "insert child" saves first: refused, it stays on the job with the message
            s.Submit(new Dictionary<string, string> { { "chkDeleteOriginalTicket", null } }, "Button_InsertChild");
            Assert.Equal("Select the customer of the job.", Label1(s));
        }
    }
}
