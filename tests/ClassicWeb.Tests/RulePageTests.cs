/*
 * Drives the rule definition pages in one administrator session. A new rule whose start date
 * cannot be parsed is turned back with the parser's message. The same form with an empty date then
 * saves and returns to the list. The ticked action boxes are read back from the edit page, a
 * rename keeps the same id, and delete removes the rule from the list.
 */
using System;
using System.Collections.Generic;
using WebHost;
using Xunit;

namespace ClassicWeb.Tests
{
    // Definitions: rules (RuleList/RulePage) that the rule engine of Service.ProcessAll applies.
    public class RulePageTests
    {
        /// <summary>
        /// The action checkboxes are keyed with this full control prefix, unlike Name and
        /// StartDate, which are posted by their short names.
        /// </summary>
        const string P = "ctl00$ContentPlaceHolder1$";

        [Fact]
        public void Rule_WithBadDate_IsRefused_ThenSavedWithItsActionsEditedAndDeleted()
        {
            SiteClient s = Site.LogIn("admin", "admin");
            string name = "Rule " + Guid.NewGuid().ToString("N").Substring(0, 6);
            s.Get("RuleList.aspx");
            s.Submit(null, "Button_Insert");
            var form = new Dictionary<string, string> { { "Name", name }, { "StartDate", "not a date" }, { P + "SourceAction$0", "on" }, { P + "DestAction$2", "on" }, { P + "DestAction$6", "on" } };
            s.Submit(form, "Button_Save");
            Assert.Contains("was not recognized as a valid DateTime", s.Html);

            // The same dictionary is reused, so the ticked source and destination actions are
            // posted again and only the date changes.
            form["StartDate"] = "";
            s.Submit(form, "Button_Save");
            Assert.EndsWith("/RuleList.aspx", s.Url.AbsolutePath);
            int id = Lists.IdOf(s, "RulePage", name);

            // insert on the source; mail to the team and to the department
            s.Get("RulePage.aspx?ID=" + id);
            Assert.Equal("on", s.Field(P + "SourceAction$0"));
            Assert.Null(s.Field(P + "SourceAction$1"));
            Assert.Equal("on", s.Field(P + "DestAction$2"));
            Assert.Equal("on", s.Field(P + "DestAction$6"));
            Assert.Null(s.Field(P + "DestAction$0"));

            s.Submit(new Dictionary<string, string> { { "Name", name + " v2" } }, "Button_Save");
            Assert.Equal(id, Lists.IdOf(s, "RulePage", name + " v2"));

            s.Get("RulePage.aspx?ID=" + id);
            s.Submit(null, "Button_Delete");
            Assert.EndsWith("/RuleList.aspx", s.Url.AbsolutePath);
            Assert.DoesNotContain(">" + name + " v2<", s.Html);
        }
    }
}
