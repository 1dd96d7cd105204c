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

            s.Get("SlaList.aspx");
            s.Submit(null, Regex.Match(s.Html, "name=\"([^\"]*ID_DELETE)\"(?:(?!\\$ID_DELETE\").)*?>" + Regex.Escape(name) + "<", RegexOptions.Singleline).Groups[1].Value);
            Assert.DoesNotContain(">" + name + "<", s.Html);
        }
    }
}
