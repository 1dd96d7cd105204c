/*
 * Creates a customer through the list's insert button, checks that saving returns to the list, and
 * then finds the customer again by a filter on its name. It opens the customer's page through the
 * edit link, renames it and adds a description. A second filtered listing must then show both
 * changes.
 */
using System;
using System.Collections.Generic;
using System.Text.RegularExpressions;
using WebHost;
using Xunit;

namespace ClassicWeb.Tests
{
    // The job of the customer pages: a customer is created, edited and listed.
    public class CustomerPageTests
    {
        /// <summary>
        /// The name is wrapped in "*" for the name filter. The HTML is kept before the filter is
        /// cleared, so the caller still sees the filtered rows while later visits to the list start
        /// unfiltered.
        /// </summary>
        static string ListByName(SiteClient s, string name)
        {
            s.Get("CustomerList.aspx");
            s.Submit(new Dictionary<string, string> { { "ListFilter$TextBox0", "*" + name + "*" } }, "buttonFilter");
            string html = s.Html;
            s.Submit(null, "buttonClear");
            return html;
        }

        [Fact]
        public void Customer_IsCreated_Edited_AndListed()
        {
            SiteClient s = Site.LogIn("admin", "admin");
            string name = "Customer " + Guid.NewGuid().ToString("N").Substring(0, 8);
            s.Get("CustomerList.aspx");
            s.Submit(null, "Button_Insert");
            Assert.EndsWith("/CustomerPage.aspx", s.Url.AbsolutePath);
            s.Submit(new Dictionary<string, string> { { "Name", name }, { "Email1", "office@example.com" } }, "Button_Save");
            Assert.EndsWith("/CustomerList.aspx", s.Url.AbsolutePath);

            // The first edit link in the filtered list supplies the customer's ID.
            Match edit = Regex.Match(ListByName(s, name), "CustomerPage\\.aspx\\?ID=(\\d+)");
            Assert.True(edit.Success, "the new customer is listed");
            s.Get("CustomerPage.aspx?ID=" + edit.Groups[1].Value);
            Assert.Equal(name, s.Field("Name"));
            s.Submit(new Dictionary<string, string> { { "Name", name + " Ltd." }, { "Description", "Edited" } }, "Button_Save");

            string list = ListByName(s, name);
            Assert.Contains(name + " Ltd.", list);
            Assert.Contains("Edited", list);
        }
    }
}
