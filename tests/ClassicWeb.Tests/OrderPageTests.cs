/*
 * Creates an order on OrderPage.aspx, uses Site.Row to check the stock records the save wrote to
 * the database, then finds the order in the filtered OrderList. The save comes after the asset
 * type postback because that postback fills the model list the order's model is picked from.
 */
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
            // The model option has to exist before it can be posted as ModelList.
            Assert.Contains("<option value=\"Latitude 5440\">", s.Html);
            s.Submit(new Dictionary<string, string> { { "Subject", subject }, { "Supplier", "ACME Supply" }, { "Quantity", "2" }, { "Price", "1500" },
                { "ModelList", "Latitude 5440" } }, "Button_Save");

            // the order's stock: an order asset with the order's details, and one asset of the type with the model per unit
            string stock = Site.Row("select p.ASSET_ASSETTYPE_ID, s.ATTRIBUTE_STRING, n.ATTRIBUTE_STRING = cast(o.ORDER_NUMBER as text), pr.ATTRIBUTE_NUMBER, "
                + "q.ATTRIBUTE_NUMBER, d.ATTRIBUTE_DATE = o.ORDER_DATE, (select count(*) from TAsset c join TAttribute m on m.ATTRIBUTE_ASSET_ID = c.ASSET_ID "
                + "and m.ATTRIBUTE_ATTRIBUTETYPE_ID = 16 and m.ATTRIBUTE_STRING = o.ORDER_MODEL where c.ASSET_PARENT_ID = p.ASSET_ID and c.ASSET_ASSETTYPE_ID = 1) "
                + "from TOrder o join TAttribute n on n.ATTRIBUTE_ATTRIBUTETYPE_ID = 46 and n.ATTRIBUTE_STRING = cast(o.ORDER_NUMBER as text) "
                + "join TAsset p on p.ASSET_ID = n.ATTRIBUTE_ASSET_ID join TAttribute s on s.ATTRIBUTE_ASSET_ID = p.ASSET_ID and s.ATTRIBUTE_ATTRIBUTETYPE_ID = 42 "
                + "join TAttribute pr on pr.ATTRIBUTE_ASSET_ID = p.ASSET_ID and pr.ATTRIBUTE_ATTRIBUTETYPE_ID = 1 "
                + "join TAttribute q on q.ATTRIBUTE_ASSET_ID = p.ASSET_ID and q.ATTRIBUTE_ATTRIBUTETYPE_ID = 47 "
                + "join TAttribute d on d.ATTRIBUTE_ASSET_ID = p.ASSET_ID and d.ATTRIBUTE_ATTRIBUTETYPE_ID = 45 where o.ORDER_SUBJECT = '" + subject + "'");
            // The columns follow the select in order: the order asset's type, its supplier,
            // whether its number attribute equals the order number, price 1500, quantity 2,
            // whether its date equals the order date, and the count of its type-1 children
            // carrying the order's model. With Quantity 2 that count is 2, one per unit. The two
            // comparisons come back as t.
            Assert.Equal("22|ACME Supply|t|1500|2|t|2", stock);

            // Saving returns to the list, so the filter can be applied on the page already loaded.
            Assert.EndsWith("/OrderList.aspx", s.Url.AbsolutePath);
            s.Submit(new Dictionary<string, string> { { "ListFilter$TextBox3", subject } }, "buttonFilter");
            Match row = Regex.Match(s.Html, "<tr[^>]*>((?:(?!</tr>).)*>" + Regex.Escape(subject) + "<(?:(?!</tr>).)*)</tr>", RegexOptions.Singleline);
            // The filter is cleared before the assertions, so the clearing runs even if one of
            // them fails.
            s.Submit(null, "buttonClear");
            Assert.True(row.Success, "the order is listed");
            // Tags are replaced by spaces so the cell texts can be searched as plain words. \b2\b
            // then matches the quantity only as a whole number, not as a digit inside a number
            // such as 1500.
            string cells = Regex.Replace(row.Groups[1].Value, "<[^>]+>", " ");
            Assert.Contains("Computer", cells);
            Assert.Matches("\\b2\\b", cells);
            Assert.Contains("ACME Supply", cells);
        }
    }
}
