/*
 * Lets an editor view and change one survey subject row chosen by the autoid query-string value:
 * the bad, mid and good texts and a coin value picked from a drop-down. The first GET fills the
 * controls from survery_subjects, and the button postback writes the edited values back to the
 * same row.
 */
using System;
using System.Data;
using System.Globalization;
using System.Web;
using System.Web.Security;
using System.Web.UI;
using System.Web.UI.WebControls;
using System.Web.UI.WebControls.WebParts;
using System.Web.UI.HtmlControls;

namespace Portal.Survery
{
    public partial class CoinAndText : System.Web.UI.Page
    {
        protected void Page_Load(object sender, EventArgs e)
        {
            if (!Page.IsPostBack)
            {
                int autoid;
                // A missing or non-numeric autoid leaves the controls at their markup defaults;
                // after parsing, only an integer reaches the SQL.
                if (!int.TryParse(Request.QueryString["autoid"], out autoid))
                {
                    return;
                }

                string sql = " SELECT  [bad]\r\n      ,[mid]\r\n      ,[good]\r\n      ,[coin] \r\n  FROM  [survery_subjects] where autoid=" + autoid;
                DataSet ds = DBHelper.Instance.ExeDataSet(sql);
                // If no row matches, Rows[0] throws and the empty catch leaves the form unfilled.
                // Setting Text on the coin drop-down selects the item with that value, and a value
                // not in the list also throws into the same catch.
                try
                {
                    bad.Text = ds.Tables[0].Rows[0]["bad"].ToString();
                    mid.Text = ds.Tables[0].Rows[0]["mid"].ToString();
                    good.Text = ds.Tables[0].Rows[0]["good"].ToString();
                    coin.Text = ds.Tables[0].Rows[0]["coin"].ToString();
                }
                catch { }
            }
        }

        protected void Button1_Click(object sender, EventArgs e)
        {
            int autoid;
            if (!int.TryParse(Request.QueryString["autoid"], out autoid))
            {
                return;
            }

            decimal coinValue;
            // coin is parsed and written with the invariant culture, so a value such as 1.5 keeps
            // its dot on any server culture.
            if (!decimal.TryParse(coin.Text, NumberStyles.Number, CultureInfo.InvariantCulture, out coinValue))
            {
                return;
            }

            // Single quotes are stripped from the three texts rather than escaped, so its is what
            // gets stored for it's.
            string sql = " update survery_subjects set bad='" + bad.Text.Replace("'", "") + "', [mid]='"+mid.Text.Replace("'","")+"' , good='"+good.Text.Replace("'","")+"' , coin="+coinValue.ToString(CultureInfo.InvariantCulture)+" where autoid="+autoid;
            DBHelper.Instance.ExeNonquery(sql);
        }
        
    }
}
