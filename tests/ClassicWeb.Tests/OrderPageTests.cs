using System;
using System.Collections.Generic;
using System.Text.RegularExpressions;
using WebHost;
using Xunit;

namespace ClassicWeb.Tests
{
    // The job of the order pages: an order of assets is created with its items and listed.
    public class OrderPageTests
    {
        [Fact]
        public void Order_IsCreated_WithItsItems_AndListed()
        {
            SiteClient s = Site.LogIn("admin", "admin");
            string subject = "Laptops " + Guid.NewGuid().ToString("N").Substring(0, 8);
            s.Get("OrderList.aspx");
            s.Submit(null, "Button_Insert");
            Assert.EndsWith("/OrderPage.aspx", s.Url.AbsolutePath);

            // the asset type list fills the model list for the chosen type (a postback)
            s.PostBack("ctl00$ContentPlaceHolder1$AssetTypeList", "", new Dictionary<string, string> { { "AssetTypeList", "1" } });
            s.Submit(new Dictionary<string, string> { { "Subject", subject }, { "Supplier", "ACME Supply" }, { "Quantity", "2" }, { "Price", "1500" } }, "Button_Save");

            Assert.EndsWith("/OrderList.aspx", s.Url.AbsolutePath);
            s.Submit(new Dictionary<string, string> { { "ListFilter$TextBox3", subject } }, "buttonFilter");
            Match row = Regex.Match(s.Html, "<tr[^>]*>((?:(?!</tr>).)*>" + Regex.Escape(subject) + "<(?:(?!</tr>).)*)</tr>", RegexOptions.Singleline);
            s.Submit(null, "buttonClear");
            Assert.True(row.Success, "the order is listed");
            string cells = Regex.Replace(row.Groups[1].Value, "<[^>]+>", " ");
            Assert.Contains("Computer", cells);
            Assert.Matches("\\b2\\b", cells);
            Assert.Contains("ACME Supply", cells);
        }
    }
}
