/*
 * Maps the hosting page's runtime class name to an entity type number, passes it to the grid's
 * data source on first load, and shows an inactive notice when that type's logging table is not
 * flagged active.
 */
using System;
using System.Web;
using System.Web.Security;
using System.Web.UI;
using System.Web.UI.WebControls;
using System.Web.UI.WebControls.WebParts;
using System.Web.UI.HtmlControls;

public partial class Logging : System.Web.UI.UserControl
{
    public int nEntityTypeID;
    protected void Page_Load(object sender, EventArgs e)
    {
        // Compared against compiled page class names such as "ticketpage_aspx"; any other page
        // leaves nEntityTypeID at 0.
        string sPageName = this.Page.GetType().Name;

        if (sPageName == "customerpage_aspx")
            nEntityTypeID = 8;

        if (sPageName == "ticketpage_aspx")
            nEntityTypeID = 1;

        if (sPageName == "jobpage_aspx")
            nEntityTypeID = 4;

        if (sPageName == "orderpage_aspx")
            nEntityTypeID = 131072;

        if (sPageName == "userpage_aspx")
            nEntityTypeID = 128;

        if (sPageName == "teampage_aspx")
            nEntityTypeID = 4096;

        if (!IsPostBack)
        {
            GLOBAL.MakeColumnsUpper(GridView1);

            // Added only on first load; the number travels as a string and is converted to Int32.
            ObjectDataSource1.SelectParameters.Add("nEntityTypeID", TypeCode.Int32, nEntityTypeID.ToString());

            // logging not available
            int nActive = GLOBAL.SqlGetNumber("select LOGGINGTABLE_ACTIVE from TLoggingTable, TEntityType where LOGGINGTABLE_NAME = ENTITYTYPE_NAME and ENTITYTYPE_FLAG = " + nEntityTypeID.ToString());
            // Only the lowest bit counts: an active value of 2 reads as inactive, 3 as active.
            if ((nActive & 1) == 0)
                LabelInfo.Text = Resources.Resource.Inactive;
        }
    }
    protected System.Web.Profile.DefaultProfile Profile
    {
        get
        {
            return ((System.Web.Profile.DefaultProfile)(this.Context.Profile));
        }
    }
    protected ASP.global_asax ApplicationInstance
    {
        get
        {
            return ((ASP.global_asax)(this.Context.ApplicationInstance));
        }
    }
}
