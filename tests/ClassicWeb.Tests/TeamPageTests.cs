/*
 * Runs one create, find, edit and delete cycle against both the team pages and the department
 * pages, which share field names and list layout. Each run uses a unique name and finds the id
 * through the list's filter. It finishes when the edit page reports the record as not found.
 */
using System;
using System.Collections.Generic;
using System.Text.RegularExpressions;
using WebHost;
using Xunit;

namespace ClassicWeb.Tests
{
    // People: teams (TeamList/TeamPage) and departments (DepartmentList/DepartmentPage); members are in UserPageTests.
    public class TeamPageTests
    {
        [Theory]
        [InlineData("TeamList.aspx", "TeamPage")]
        [InlineData("DepartmentList.aspx", "DepartmentPage")]
        public void Entry_IsCreatedFoundEditedAndDeleted(string list, string page)
        {
            SiteClient s = Site.LogIn("admin", "admin");
            string name = page + " " + Guid.NewGuid().ToString("N").Substring(0, 6);
            s.Get(list);
            s.Submit(null, "Button_Insert");
            Assert.EndsWith("/" + page + ".aspx", s.Url.AbsolutePath);
            s.Submit(new Dictionary<string, string> { { "Name", name }, { "Description", "First" } }, "Button_Save");
            Assert.EndsWith("/" + list, s.Url.AbsolutePath);
            int id = Lists.Find(s, list, "ListFilter$TextBox0", name, page);

            s.Get(page + ".aspx?ID=" + id);
            Assert.Equal(name, s.Field("Name"));
            s.Submit(new Dictionary<string, string> { { "Description", "Second" } }, "Button_Save");
            s.Get(page + ".aspx?ID=" + id);
            Assert.Equal("Second", s.Field("Description"));

            Lists.Find(s, list, "ListFilter$TextBox0", name, page);
            // With the list filtered to this entry, the first ID_DELETE button on the page belongs
            // to it.
            s.Submit(null, Regex.Match(s.Html, "name=\"([^\"]*ID_DELETE)\"").Groups[1].Value);
            s.Get(page + ".aspx?ID=" + id);
            Assert.Contains("Warning record not found", s.Html);
        }
    }
}
