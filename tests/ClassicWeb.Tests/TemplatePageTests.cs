/*
 * Creates an e-mail template, edits its subject on the template page, edits its description
 * through the bulk TemplateList2 page, and deletes it. The bulk page gives each row's controls a
 * shared prefix ending in $. The test takes that prefix from the input whose value is the
 * template's name and ticks the row's chkSelect.
 */
using System;
using System.Collections.Generic;
using System.Text.RegularExpressions;
using WebHost;
using Xunit;

namespace ClassicWeb.Tests
{
    // Definitions: e-mail templates (TemplateList/TemplatePage, and TemplateList2 that edits several at once).
    public class TemplatePageTests
    {
        const string Save = "ctl00$ContentPlaceHolder1$Button_Save";

        [Fact]
        public void Template_IsCreatedEditedHereAndInTheBulkListAndDeleted()
        {
            SiteClient s = Site.LogIn("admin", "admin");
            string name = "Tpl " + Guid.NewGuid().ToString("N").Substring(0, 6);
            s.Get("TemplateList.aspx");
            s.Submit(null, "Button_Insert");
            // %SUBJECT% is posted literally; the test only checks that it is stored and read back
            // unchanged.
            s.PostBack(Save, "", new Dictionary<string, string> { { "Name", name }, { "Subject", "Re: %SUBJECT%" }, { "Body", "Hello" } });
            Assert.EndsWith("/TemplateList.aspx", s.Url.AbsolutePath);
            int id = Lists.IdOf(s, "TemplatePage", name);

            s.Get("TemplatePage.aspx?ID=" + id);
            Assert.Equal("Re: %SUBJECT%", s.Field("Subject"));
            s.PostBack(Save, "", new Dictionary<string, string> { { "Subject", "Answer: %SUBJECT%" } });
            s.Get("TemplatePage.aspx?ID=" + id);
            Assert.Equal("Answer: %SUBJECT%", s.Field("Subject"));
            Assert.Equal("Hello", s.Field("Body"));

            // the bulk list saves the ticked templates only
            s.Get("TemplateList2.aspx");
            string item = null;
            // The input whose value equals the name gives the row prefix, e.g. ...$ctl05$ taken
            // from ...$ctl05$Name.
            foreach (Match m in Regex.Matches(s.Html, "<input[^>]*>"))
                if (m.Value.Contains("value=\"" + name + "\"")) item = Regex.Match(m.Value, "name=\"([^\"]*\\$)Name\"").Groups[1].Value;
            Assert.NotNull(item);
            s.Submit(new Dictionary<string, string> { { item + "chkSelect", "on" }, { item + "Description", "Edited in the list" } }, "Button_Save");
            s.Get("TemplatePage.aspx?ID=" + id);
            Assert.Equal("Edited in the list", s.Field("Description"));

            // The current page is the template's own page from the Get above, so Delete acts on
            // this template.
            s.Submit(null, "Button_Delete");
            Assert.EndsWith("/TemplateList.aspx", s.Url.AbsolutePath);
            Assert.DoesNotContain(">" + name + "<", s.Html);
        }
    }
}
