/*
 * Inserts an item on ItemCategory.aspx through the grid's footer row, edits its name and kinds in
 * place, then deletes it, checking the kind checkboxes after each step. Grid controls are
 * addressed by the name prefix each row carries, and that prefix is found with regular expressions
 * over the page HTML.
 */
using System;
using System.Collections.Generic;
using System.Text.RegularExpressions;
using WebHost;
using Xunit;

namespace ClassicWeb.Tests
{
    // Definitions: the item lists (categories, types, ...) of ItemCategory.aspx and the kinds of entry each item serves.
    public class ItemCategoryTests
    {
        [Fact]
        public void Item_IsInsertedEditedWithItsKindsAndDeleted()
        {
            SiteClient s = Site.LogIn("admin", "admin");
            string name = "Cat " + Guid.NewGuid().ToString("N").Substring(0, 6);
            s.Get("ItemCategory.aspx");
            string footer = Regex.Matches(s.Html, "name=\"([^\"]*GridView1\\$ctl\\d+\\$)Name\"")[0].Groups[1].Value;
            // The footer is the last row with a Name field, so the loop keeps the last match.
            // Indexing [0] before the loop throws if the grid has no Name field at all.
            foreach (Match m in Regex.Matches(s.Html, "name=\"([^\"]*GridView1\\$ctl\\d+\\$)Name\"")) footer = m.Groups[1].Value;
            s.Submit(new Dictionary<string, string> { { footer + "Name", name }, { footer + "chkFaq", "on" } }, footer + "Button_Insert");

            string row = Row(s, name);
            Assert.Matches("name=\"" + Regex.Escape(row) + "chkFaq\"[^>]*checked", s.Html);
            Assert.DoesNotMatch("name=\"" + Regex.Escape(row) + "chkTicket\"[^>]*checked", s.Html);

            // Edit switches the row into edit mode first, so that its Name box and checkboxes can
            // then be posted with Update.
            s.Submit(null, row + "Button_Edit");
            s.Submit(new Dictionary<string, string> { { row + "Name", name + " v2" }, { row + "chkTicket", "on" } }, row + "Button_Update");
            row = Row(s, name + " v2");
            Assert.Matches("name=\"" + Regex.Escape(row) + "chkTicket\"[^>]*checked", s.Html);
            // The kind set at insert must survive an update that only adds chkTicket.
            Assert.Matches("name=\"" + Regex.Escape(row) + "chkFaq\"[^>]*checked", s.Html);

            s.Submit(new Dictionary<string, string> { { row + "chkSelect", "on" } }, "Button_Delete");
            Assert.EndsWith("/ItemCategory.aspx", s.Url.AbsolutePath);
            Assert.DoesNotContain(">" + name + " v2<", s.Html);
        }

        // the name prefix of the grid row that shows the item
        static string Row(SiteClient s, string name)
        {
            // Takes the row prefix of a chkSelect box that is followed, before the next chkSelect,
            // by a cell holding exactly the name. Singleline lets the match cross lines, and the
            // lazy match with the chkSelect look-ahead keeps it inside one row.
            Match m = Regex.Match(s.Html, "name=\"([^\"]*GridView1\\$ctl\\d+\\$)chkSelect\"(?:(?!chkSelect).)*?<td>" + Regex.Escape(name) + "</td>", RegexOptions.Singleline);
            Assert.True(m.Success, name + " is not in the list");
            return m.Groups[1].Value;
        }
    }
}
