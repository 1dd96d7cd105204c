/*
 * Walks an SLA through its list and edit pages as administrator. A non-numeric resolution time is
 * refused with the parse error, and a numeric one saves. An edit changes the time, the list's
 * Activate and Deactivate buttons set and clear its Active box, and the row's delete button
 * removes it.
 */
using System;
using System.Collections.Generic;
using System.Text.RegularExpressions;
using WebHost;
using Xunit;

namespace ClassicWeb.Tests
{
    // Definitions: service level agreements (SlaList/SlaPage).
    public class SlaPageTests
    {
        [Fact]
        public void Sla_WithoutNumericResolutionTime_IsRefused_ThenSavedEditedAndDeleted()
        {
            SiteClient s = Site.LogIn("admin", "admin");
            string name = "SLA " + Guid.NewGuid().ToString("N").Substring(0, 6);
            s.Get("SlaList.aspx");
            s.Submit(null, "Button_Insert");
            s.Submit(new Dictionary<string, string> { { "Name", name }, { "ResolutionTime", "soon" } }, "Button_Save");
            Assert.Contains("Input string was not in a correct format", s.Html);

            s.Submit(new Dictionary<string, string> { { "Name", name }, { "ResolutionTime", "8" } }, "Button_Save");
            Assert.EndsWith("/SlaList.aspx", s.Url.AbsolutePath);
            int id = Lists.IdOf(s, "SlaPage", name);

            s.Get("SlaPage.aspx?ID=" + id);
            Assert.Equal("8", s.Field("ResolutionTime"));
            s.Submit(new Dictionary<string, string> { { "ResolutionTime", "16" } }, "Button_Save");
            s.Get("SlaPage.aspx?ID=" + id);
            Assert.Equal("16", s.Field("ResolutionTime"));

            // the list's Activate and Deactivate set and clear the SLA's Active flag
            foreach (string button in new[] { "Button_Activate", "Button_Deactivate" })
            {
                s.Get("SlaList.aspx");
                // The row's checkbox is the first chkSelect after the SLA's name in the grid, so
                // only that row is ticked.
                s.Submit(new Dictionary<string, string> { { Regex.Match(s.Html, ">" + Regex.Escape(name) + "<.*?name=\"([^\"]*GridView1\\$ctl\\d+\\$chkSelect)\"", RegexOptions.Singleline).Groups[1].Value, "on" } }, button);
                s.Get("SlaPage.aspx?ID=" + id);
                // An unticked box has no value, so Field returns null after Deactivate.
                Assert.Equal(button == "Button_Activate" ? "on" : null, s.Field("Active"));
            }

            s.Get("SlaList.aspx");
            // The lookahead stops the match from crossing another row's ID_DELETE, so the button
            // taken is the last one before the name, in the same row.
            s.Submit(null, Regex.Match(s.Html, "name=\"([^\"]*ID_DELETE)\"(?:(?!\\$ID_DELETE\").)*?>" + Regex.Escape(name) + "<", RegexOptions.Singleline).Groups[1].Value);
            Assert.DoesNotContain(">" + name + "<", s.Html);
        }
    }
}
