using System;
using System.Collections.Generic;
using System.Text.RegularExpressions;
using WebHost;
using Xunit;

namespace ClassicWeb.Tests
{
    // People: the org unit tree (OrgUnitList): insert under the current unit, pick in the tree, update, delete.
    public class OrgUnitListTests
    {
        [Fact]
        public void OrgUnit_IsInsertedPickedInTheTreeUpdatedAndDeleted()
        {
            SiteClient s = Site.LogIn("admin", "admin");
            string name = "Branch " + Guid.NewGuid().ToString("N").Substring(0, 6);
            s.Get("OrgUnitList.aspx");
            s.Submit(new Dictionary<string, string> { { "Name", name }, { "Description", "Second site" } }, "Button_Insert");

            Pick(s, name);
            Assert.Equal(name, s.Field("Name"));
            Assert.NotEqual("0", s.Field("OrgUnitID"));
            s.Submit(new Dictionary<string, string> { { "Description", "Moved site" } }, "Button_Update");
            Pick(s, name);
            Assert.Equal("Moved site", s.Field("Description"));

            // Insert with a unit picked adds a new unit beside it
            s.Submit(new Dictionary<string, string> { { "Name", name + "b" } }, "Button_Insert");
            Pick(s, name + "b");
            s.Submit(null, "Button_Delete");
            Pick(s, name);
            s.Submit(null, "Button_Delete");
            Assert.DoesNotContain(">" + name + "<", s.Html);
        }

        // a click on the unit's node in the tree
        static void Pick(SiteClient s, string name)
        {
            Match m = Regex.Match(s.Html, "__doPostBack\\(&#39;([^&]*TreeView_OrgUnits)&#39;,&#39;([^&]*)&#39;\\)\"[^>]*>" + Regex.Escape(name) + "<");
            Assert.True(m.Success, name + " is not in the tree");
            s.PostBack(m.Groups[1].Value, m.Groups[2].Value, null);
        }
    }
}
