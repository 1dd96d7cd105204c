/*
 * Shows and saves one customer record in a helpdesk web page. On each request, Page_Load checks
 * sign-in and read access, then reads the customer id from the query string into nID. On the first
 * request it also fills the type, category, priority and SLA lists and, for a nonzero id, loads
 * the matching TCustomer row into the form. On a postback, Button_Save_Click runs after Page_Load
 * and uses that same nID to choose between insert and update; it returns to the customer list only
 * when the write succeeded, and errors are shown in Label1 and logged.
 */
using System;
using System.Data;
using System.Configuration;
using System.Data.OleDb;
using System.Web;
using System.Web.Security;
using System.Web.UI;
using System.Web.UI.WebControls;
using System.Web.UI.WebControls.WebParts;
using System.Web.UI.HtmlControls;

public partial class CustomerPage : BasePage
{
    /// <summary>
    /// Customer id for the current request; 0 means a new customer. The field is not kept between
    /// requests, so Page_Load must set it again before the save handler reads it.
    /// </summary>
    private int nID;

    protected void Page_Load(object sender, EventArgs e)
    {
        if (!User.Identity.IsAuthenticated)
        {
            // Users who are not signed in are sent to the login page before any data is read.
            Response.Redirect("LoginPage.aspx");
        }

        // Users whose role lacks read access are sent back to the start page.
        if (!CRoles.ValidateAccess(GLOBAL.GetObjectInt(Session["RoleID"]), 0, 35, 0, (byte)CRoles.access_type.READ))
        {
            Response.Redirect("Default.aspx");
        }

        string IDString = Request.QueryString["ID"];
        // A missing ID gives null, which Convert.ToInt32 turns into 0, so the page opens in
        // new-record mode; a non-numeric value throws here.
        nID = Convert.ToInt32(IDString);

        if (!IsPostBack)
        {
            // The Save button is shown only if the role has the right for this mode: change for an
            // existing id, insert for id 0.
            Button_Save.Visible = CRoles.ValidateAccess(GLOBAL.GetObjectInt(Session["RoleID"]), 0, 35, 0,
                nID != 0 ? (byte)CRoles.access_type.CHANGE : (byte)CRoles.access_type.INSERT);

            ((Label)ListHeader1.FindControl("Title")).Text = Resources.Resource.Customer;

            // Default for a new customer; it is overwritten from the row when one is loaded.
            Active.Checked = true;

            TypeList.DataValueField = "ITEMTYPE_ID";
            TypeList.DataTextField = "ITEMTYPE_NAME";
            TypeList.DataSource = GLOBAL.GetItemTypeList((byte)GLOBAL.itemtypes.Customer);
            TypeList.DataBind();
            GLOBAL.HasItems(LabelTypeList, TypeList);
            // A blank first entry with value "0" lets the user leave the field unset. It is
            // inserted after DataBind, because binding would otherwise rebuild the list without
            // it.
            TypeList.Items.Insert(0, "");
            TypeList.Items[0].Value = "0";

            CategoryList.DataValueField = "ITEMCATEGORY_ID";
            CategoryList.DataTextField = "ITEMCATEGORY_NAME";
            CategoryList.DataSource = GLOBAL.GetCategoryList((byte)GLOBAL.itemtypes.Customer);
            CategoryList.DataBind();
            GLOBAL.HasItems(LabelCategoryList, CategoryList);
            CategoryList.Items.Insert(0, "");
            CategoryList.Items[0].Value = "0";

            PriorityList.DataValueField = "ITEMPRIORITY_ID";
            PriorityList.DataTextField = "ITEMPRIORITY_NAME";
            PriorityList.DataSource = GLOBAL.GetPriorityList((byte)GLOBAL.itemtypes.Customer);
            PriorityList.DataBind();
            GLOBAL.HasItems(LabelPriorityList, PriorityList);
            PriorityList.Items.Insert(0, "");
            PriorityList.Items[0].Value = "0";

            SlaList.DataValueField = "SLA_ID";
            SlaList.DataTextField = "SLA_NAME";
            SlaList.DataSource = GLOBAL.GetSlaList();
            SlaList.DataBind();
            SlaList.Items.Insert(0, "");
            SlaList.Items[0].Value = "0";

            if (nID != 0)
            {
                // Opens the connection string named Helpdesk from configuration; the save handler
                // uses the same one.
                OleDbConnection conn = new OleDbConnection(ConfigurationManager.ConnectionStrings["Helpdesk"].ConnectionString);

                try
                {
                    conn.Open();

                    // nID is already an int, so only digits enter the query text.
                    OleDbCommand cmd = new OleDbCommand("select * from TCustomer where CUSTOMER_ID = " + nID, conn);
                    OleDbDataReader rd = cmd.ExecuteReader();

                    if (rd.Read())
                    {
                        // The save below stores the flag as 0 or 1; when read back, any nonzero
                        // value counts as active.
                        Active.Checked = Convert.ToBoolean(rd["CUSTOMER_FLAGS"]);
                        Name.Text = Convert.ToString(rd["CUSTOMER_NAME"]);
                        Description.Text = Convert.ToString(rd["CUSTOMER_DESCRIPTION"]);
                        Email1.Text = Convert.ToString(rd["CUSTOMER_EMAIL1"]);
                        Email2.Text = Convert.ToString(rd["CUSTOMER_EMAIL2"]);
                        GLOBAL.SetCurrentDropDownListItem(TypeList, GLOBAL.GetObjectInt(rd["CUSTOMER_TYPE_ID"]));
                        GLOBAL.SetCurrentDropDownListItem(CategoryList, GLOBAL.GetObjectInt(rd["CUSTOMER_CATEGORY_ID"]));
                        GLOBAL.SetCurrentDropDownListItem(PriorityList, GLOBAL.GetObjectInt(rd["CUSTOMER_PRIORITY_ID"]));
                        GLOBAL.SetCurrentDropDownListItem(SlaList, GLOBAL.GetObjectInt(rd["CUSTOMER_SLA_ID"]));
                        Rating.CurrentRating = GLOBAL.GetObjectInt(rd["CUSTOMER_RATING"]);
                    }
                    else
                    {
                        // A nonzero id with no matching row leaves the form at its defaults and
                        // shows a warning.
                        Label1.Visible = true;
                        Label1.Text = Resources.Resource.Warning_RecordNotFound;
                    }

                    rd.Close();
                    conn.Close();
                }
                catch (Exception x)
                {
                    Label1.Visible = true;
                    Label1.Text = Resources.Resource.Error + ": " + x.Message.ToString();
                    GLOBAL.LogMsg(Label1.Text);
                    if (conn.State == ConnectionState.Open)
                    {
                        conn.Close();
                    }
                }
            }
            else
            {
                // The comments and logging tabs are hidden for a new customer, who has no saved
                // record yet.
                TabPanelComments.Visible = false;
                TabPanelComments.HeaderText = "";
                TabPanelLogging.Visible = false;
                TabPanelLogging.HeaderText = "";
            }
        }
    }
    protected void Button_Save_Click(object sender, EventArgs e)
    {
        // Set only after the command runs, so any failure keeps the user on this page with the
        // error visible.
        bool updated = false;

        OleDbConnection conn = new OleDbConnection(ConfigurationManager.ConnectionStrings["Helpdesk"].ConnectionString);

        try
        {
            conn.Open();

            OleDbCommand cmd = null;

            // The same nID test as in Page_Load decides between insert and update.
            if (nID == 0)
            {
                cmd = new OleDbCommand("insert into TCustomer (CUSTOMER_NAME, CUSTOMER_DESCRIPTION, CUSTOMER_EMAIL1, CUSTOMER_EMAIL2, CUSTOMER_TYPE_ID, CUSTOMER_CATEGORY_ID, CUSTOMER_PRIORITY_ID, CUSTOMER_SLA_ID, CUSTOMER_RATING, CUSTOMER_ORGUNIT_ID, CUSTOMER_FLAGS) " +
                  "values(?,?,?,?,?,?,?,?,?,?,?)", conn);
            }
            else
            {
                cmd = new OleDbCommand("update TCustomer set CUSTOMER_NAME=?, CUSTOMER_DESCRIPTION=?, CUSTOMER_EMAIL1=?, CUSTOMER_EMAIL2=?, CUSTOMER_TYPE_ID=?, CUSTOMER_CATEGORY_ID=?, CUSTOMER_PRIORITY_ID=?, CUSTOMER_SLA_ID=?, CUSTOMER_RATING=?, CUSTOMER_ORGUNIT_ID=?, CUSTOMER_FLAGS=? where CUSTOMER_ID = " + nID, conn);
            }

            // OleDb binds parameters by position, not by name, so these Add calls must stay in the
            // order of the ? marks in both statements.
            cmd.Parameters.Add("CUSTOMER_NAME", OleDbType.VarChar, 256).Value = Name.Text;
            cmd.Parameters.Add("CUSTOMER_DESCRIPTION", OleDbType.VarChar, 256).Value = Description.Text;
            cmd.Parameters.Add("CUSTOMER_EMAIL1", OleDbType.VarChar, 256).Value = Email1.Text;
            cmd.Parameters.Add("CUSTOMER_EMAIL2", OleDbType.VarChar, 256).Value = Email2.Text;
            cmd.Parameters.Add("CUSTOMER_TYPE_ID", OleDbType.Integer).Value = GLOBAL.GetObjectInt(TypeList.SelectedValue);
            cmd.Parameters.Add("CUSTOMER_CATEGORY_ID", OleDbType.Integer).Value = GLOBAL.GetObjectInt(CategoryList.SelectedValue);
            cmd.Parameters.Add("CUSTOMER_PRIORITY_ID", OleDbType.Integer).Value = GLOBAL.GetObjectInt(PriorityList.SelectedValue);
            cmd.Parameters.Add("CUSTOMER_SLA_ID", OleDbType.Integer).Value = GLOBAL.GetObjectInt(SlaList.SelectedValue);
            cmd.Parameters.Add("CUSTOMER_RATING", OleDbType.Integer).Value = Rating.CurrentRating;
            // The org unit comes from GLOBAL.GetCurrentOrgUnit rather than from the form, and an
            // update rewrites it as well.
            cmd.Parameters.Add("CUSTOMER_ORGUNIT_ID", OleDbType.Integer).Value = GLOBAL.GetCurrentOrgUnit();
            // Example: a checked Active box stores 1; an unchecked box stores 0.
            cmd.Parameters.Add("CUSTOMER_FLAGS", OleDbType.Integer).Value = Active.Checked == false ? 0 : 1;

            cmd.ExecuteNonQuery();
            updated = true;
        }
        catch (Exception x)
        {
            Label1.Visible = true;
            Label1.Text = Resources.Resource.Error + ": " + x.Message.ToString();
            GLOBAL.LogMsg(Label1.Text);
        }

        // This close runs on both the success path and the error path.
        if (conn.State == ConnectionState.Open)
        {
            conn.Close();
        }

        if (updated)
        {
            Response.Redirect("CustomerList.aspx");
        }
    }
    protected void AutCreateTicketFromEmail_CheckedChanged(object sender, EventArgs e)
    {
    }
}
