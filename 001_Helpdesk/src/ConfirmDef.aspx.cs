/*
 * Creates or edits a single row of TConfirmDef, a confirmation definition. Page_Load checks login
 * and role rights, reads the record ID from the query string and, on the first request only, fills
 * every drop-down. For a non-zero ID it then copies the stored row into the controls, unpacking
 * CONFIRMDEF_FLAGS into check boxes and the confirmation type. Button_Save_Click packs the same
 * controls back into positional parameters and a flags value, inserts when the ID is 0 and updates
 * otherwise, and returns to ConfirmDefList.aspx on success. Database errors are shown in Label1
 * and logged through GLOBAL.LogMsg.
 */
using System;
using System.Data;
using System.Configuration;
using System.Web;
using System.Web.Security;
using System.Web.UI;
using System.Web.UI.WebControls;
using System.Web.UI.WebControls.WebParts;
using System.Web.UI.HtmlControls;
using System.Data.OleDb;
using System.Net.Mail;

public partial class ConfirmDefPage : BasePage
{
    /// <summary>
    /// Record key read from the ID query value on every request, postbacks included, so the save
    /// handler knows whether to insert (0) or update.
    /// </summary>
    private int nID;

    protected void Page_Load(object sender, EventArgs e)
    {
        if (!User.Identity.IsAuthenticated)
        {
            // Anonymous visitors are sent to the login page before any rights check or database
            // work.
            Response.Redirect("LoginPage.aspx");
        }
        // Rights
        if (!CRoles.ValidateAccess(GLOBAL.GetObjectInt(Session["RoleID"]), 0, 54, 0, 1))
        {
            Response.Redirect("Default.aspx");
        }

        String srid = Request.QueryString["ID"];
        // Convert.ToInt32 turns a missing ID (null) into 0, meaning a new record; a non-numeric ID
        // throws FormatException here, outside any try block.
        nID = Convert.ToInt32(srid);

        // Lists are bound and the record is read only on the first request; on postback the
        // controls keep their items and selections, which Button_Save_Click then reads.
        if (!IsPostBack)
        {
            // Security
            Button_Save.Visible = CRoles.ValidateAccess(GLOBAL.GetObjectInt(Session["RoleID"]), 0, 54, 0, nID == 0 ? 2 : 8);

            (ListHeader1.FindControl("Title") as Label).Text = Resources.Resource.ConfirmDef;
            // Default for a new record; for an existing one it is overwritten from bit 1 of the
            // stored flags.
            Active.Checked = true;

            UserList.DataValueField = "USER_ID";
            UserList.DataTextField = "USER_USERNAME";
            UserList.DataSource = GLOBAL.GetUserList(true);
            UserList.DataBind();
            // Each bound list gets a blank first entry with value "0", so choosing nothing is
            // saved as 0 through GetObjectInt and a stored 0 selects the blank again on load.
            UserList.Items.Insert(0, "");
            UserList.Items[0].Value = "0";

            TeamList.DataValueField = "TEAM_ID";
            TeamList.DataTextField = "TEAM_NAME";
            TeamList.DataSource = GLOBAL.GetTeams();
            TeamList.DataBind();
            TeamList.Items.Insert(0, "");
            TeamList.Items[0].Value = "0";

            // Entity types are fixed entries whose values, 1 and 131072, are stored as they are in
            // CONFIRMDEF_ENTITYTYPE_FLAG and matched back on load.
            EntityTypeList.Items.Insert(0, Resources.Resource.Ticket);
            EntityTypeList.Items[0].Value = "1";
            EntityTypeList.Items.Insert(1, Resources.Resource.Order);
            EntityTypeList.Items[1].Value = "131072";

            CategoryList.DataValueField = "ITEMCATEGORY_ID";
            CategoryList.DataTextField = "ITEMCATEGORY_NAME";
            CategoryList.DataSource = GLOBAL.GetCategoryList(5);
            CategoryList.DataBind();
            // Called after binding but before the blank entry is added, so it sees only the rows
            // from the database.
            GLOBAL.HasItems(LabelCategoryList, CategoryList);
            CategoryList.Items.Insert(0, "");
            CategoryList.Items[0].Value = "0";

            TypeList.DataValueField = "ITEMTYPE_ID";
            TypeList.DataTextField = "ITEMTYPE_NAME";
            TypeList.DataSource = GLOBAL.GetTypeList(5);
            TypeList.DataBind();
            GLOBAL.HasItems(LabelTypeList, TypeList);
            TypeList.Items.Insert(0, "");
            TypeList.Items[0].Value = "0";
            TypeList.SelectedIndex = 0;

            // Serial has value "0" and parallel "1"; only "1" sets bit 16 in the saved flags.
            ConfirmTypeList.Items.Insert(0, Resources.Resource.ConfirmationType_Serial);
            ConfirmTypeList.Items[0].Value = "0";
            ConfirmTypeList.Items.Insert(1, Resources.Resource.ConfirmationType_Parallel);
            ConfirmTypeList.Items[1].Value = "1";
            // Changing the confirmation type runs the client-side UpdateType script without a
            // postback.
            ConfirmTypeList.Attributes.Add("onChange", "UpdateType()");

            DepartmentList.DataValueField = "DEPARTMENT_ID";
            DepartmentList.DataTextField = "DEPARTMENT_NAME";
            DepartmentList.DataSource = GLOBAL.GetDepartmentList();
            DepartmentList.DataBind();
            DepartmentList.Items.Insert(0, "");
            DepartmentList.Items[0].Value = "0";

            Template1List.DataValueField = "TEMPLATE_ID";
            Template1List.DataTextField = "TEMPLATE_NAME";
            Template1List.DataSource = GLOBAL.GetTemplateList();
            Template1List.DataBind();
            Template1List.Items.Insert(0, "");
            Template1List.Items[0].Value = "0";

            Template2List.DataValueField = "TEMPLATE_ID";
            Template2List.DataTextField = "TEMPLATE_NAME";
            Template2List.DataSource = GLOBAL.GetTemplateList();
            Template2List.DataBind();
            Template2List.Items.Insert(0, "");
            Template2List.Items[0].Value = "0";

            AssetUserList.DataValueField = "ATTRIBUTEENUM_NATIVEID";
            AssetUserList.DataTextField = "ATTRIBUTEENUM_VALUE";
            AssetUserList.DataSource = GLOBAL.GetAssetShareTypes();
            AssetUserList.DataBind();
            AssetUserList.Items.Insert(0, "");
            AssetUserList.Items[0].Value = "0";

            if (GLOBAL.m_bQuameNo)
            {
                AssetUser.Visible = true;
                AssetUserList.Visible = true;
                // The asset-share list is shown only when GLOBAL.m_bQuameNo is set, and then
                // starts on its fourth entry, counting the blank one.
                AssetUserList.SelectedIndex = 3;
            }

            if(nID != 0)
            {
                OleDbConnection MyCon = new OleDbConnection(ConfigurationManager.ConnectionStrings["Helpdesk"].ConnectionString);
                try
                {
                    MyCon.Open();
                    // nID is an int, so only digits are placed in the query text.
                    OleDbCommand MyCommand = new OleDbCommand("select * from TConfirmDef where CONFIRMDEF_ID = " + nID.ToString(), MyCon);
                    OleDbDataReader MyReader = MyCommand.ExecuteReader();
                    if (MyReader.Read())
                    {
                        // Each flag bit maps to one control; for example a stored 49 is 1+16+32,
                        // giving Active checked, parallel type and the first e-mail notification.
                        int nFlags = GLOBAL.GetObjectInt(MyReader["CONFIRMDEF_FLAGS"]);
                        Active.Checked = ((nFlags & 1) > 0);
                        UserDepartmentLeader.Checked = ((nFlags & 2) > 0);
                        UserTeamLeader.Checked = ((nFlags & 4) > 0);
                        AssignedUser.Checked = ((nFlags & 8) > 0);
                        // Only the parallel case is set here; otherwise the list stays on its
                        // first entry, serial.
                        if ((nFlags & 16) > 0)
                            ConfirmTypeList.SelectedValue = "1";
                        ConfirmNotifyByEmail1.Checked = ((nFlags & 32) > 0);
                        ConfirmNotifyByEmail2.Checked = ((nFlags & 64) > 0);
                        ConfirmNotifyDueToDepartmentLeaders.Checked = ((nFlags & 256) > 0);

                        Date.Text = GLOBAL.GetObjectDate(MyReader["CONFIRMDEF_DATE"]);
                        Name.Text = Convert.ToString(MyReader["CONFIRMDEF_NAME"]);
                        Description.Text = Convert.ToString(MyReader["CONFIRMDEF_DESCRIPTION"]);
                        Level.Text = Convert.ToString(MyReader["CONFIRMDEF_LEVEL"]);
                        // User and team use the ...Item2 variant with an extra argument, unlike
                        // the other lists.
                        GLOBAL.SetCurrentDropDownListItem2(UserList, GLOBAL.GetObjectInt(MyReader["CONFIRMDEF_USER_ID"]), 128);
                        GLOBAL.SetCurrentDropDownListItem2(TeamList, GLOBAL.GetObjectInt(MyReader["CONFIRMDEF_TEAM_ID"]), 4096);
                        GLOBAL.SetCurrentDropDownListItem(DepartmentList, GLOBAL.GetObjectInt(MyReader["CONFIRMDEF_DEPARTMENT_ID"]));
                        GLOBAL.SetCurrentDropDownListItem(EntityTypeList, GLOBAL.GetObjectInt(MyReader["CONFIRMDEF_ENTITYTYPE_FLAG"]));
                        GLOBAL.SetCurrentDropDownListItem(Template1List, GLOBAL.GetObjectInt(MyReader["CONFIRMDEF_TEMPLATE1_ID"]));
                        GLOBAL.SetCurrentDropDownListItem(Template2List, GLOBAL.GetObjectInt(MyReader["CONFIRMDEF_TEMPLATE2_ID"]));
                        GLOBAL.SetCurrentDropDownListItem(CategoryList, GLOBAL.GetObjectInt(MyReader["CONFIRMDEF_CATEGORY_ID"]));
                        GLOBAL.SetCurrentDropDownListItem(TypeList, GLOBAL.GetObjectInt(MyReader["CONFIRMDEF_TYPE_ID"]));
                    }
                    else
                    {
                        // With no matching row the controls keep their defaults and the warning is
                        // shown; nID stays non-zero, so a later save runs an update for this ID.
                        Label1.Visible = true;
                        Label1.Text = Resources.Resource.Warning_RecordNotFound;
                    }
                    MyReader.Close();
                }
                catch (Exception theException)
                {
                    Label1.Visible = true;
                    Label1.Text = Resources.Resource.Error + ": " + theException.Message.ToString();
                    GLOBAL.LogMsg(Label1.Text);
                }
                // Close only when Open succeeded, since the catch block also covers a failed Open.
                if (MyCon.State == ConnectionState.Open)
                    MyCon.Close();
            }
        }
    }

    /// <summary>
    /// Inserts or updates the record from the current control values, then redirects back to the
    /// list only if the command ran without an exception.
    /// </summary>
    protected void Button_Save_Click(object sender, EventArgs e)
    {
        bool bSuccess = false;
        OleDbConnection MyCon = new OleDbConnection(ConfigurationManager.ConnectionStrings["Helpdesk"].ConnectionString);
        try
        {
            MyCon.Open();
            OleDbCommand MyCommand = null;
            if (nID == 0)
            {
                MyCommand = new OleDbCommand("insert into TConfirmDef (CONFIRMDEF_DATE, CONFIRMDEF_NAME, CONFIRMDEF_DESCRIPTION, CONFIRMDEF_TYPE_ID, CONFIRMDEF_CATEGORY_ID, CONFIRMDEF_ENTITYTYPE_FLAG, CONFIRMDEF_LEVEL, CONFIRMDEF_USER_ID, CONFIRMDEF_TEAM_ID, CONFIRMDEF_CUSTOMER_ID, CONFIRMDEF_DEPARTMENT_ID, CONFIRMDEF_TEMPLATE1_ID, CONFIRMDEF_TEMPLATE2_ID, CONFIRMDEF_ORGUNIT_ID, CONFIRMDEF_FLAGS) values(?,?,?,?,?,?,?,?,?,?,?,?,?,?,?)", MyCon);
                // The creation date is set only on insert and is the first positional parameter;
                // the update statement leaves CONFIRMDEF_DATE as stored.
                MyCommand.Parameters.Add("CONFIRMDEF_DATE", OleDbType.Date).Value = DateTime.Now;
            }
            else
                MyCommand = new OleDbCommand("update TConfirmDef set CONFIRMDEF_NAME=?, CONFIRMDEF_DESCRIPTION=?, CONFIRMDEF_TYPE_ID=?, CONFIRMDEF_CATEGORY_ID=?, CONFIRMDEF_ENTITYTYPE_FLAG=?, CONFIRMDEF_LEVEL=?, CONFIRMDEF_USER_ID=?, CONFIRMDEF_TEAM_ID=?, CONFIRMDEF_CUSTOMER_ID=?, CONFIRMDEF_DEPARTMENT_ID=?, CONFIRMDEF_TEMPLATE1_ID=?, CONFIRMDEF_TEMPLATE2_ID=?, CONFIRMDEF_ORGUNIT_ID=?, CONFIRMDEF_FLAGS=? where CONFIRMDEF_ID = " + nID.ToString(), MyCon);

            // OleDb binds each ? by position, not by name, so the order of these Add calls must
            // match the column order in both SQL statements.
            MyCommand.Parameters.Add("CONFIRMDEF_NAME", OleDbType.VarChar, 256).Value = Name.Text;
            MyCommand.Parameters.Add("CONFIRMDEF_DESCRIPTION", OleDbType.VarChar, 256).Value = Description.Text;
            MyCommand.Parameters.Add("CONFIRMDEF_TYPE_ID", OleDbType.Integer).Value = GLOBAL.GetObjectInt(TypeList.SelectedValue);
            MyCommand.Parameters.Add("CONFIRMDEF_CATEGORY_ID", OleDbType.Integer).Value = GLOBAL.GetObjectInt(CategoryList.SelectedValue);
            MyCommand.Parameters.Add("CONFIRMDEF_ENTITYTYPE_FLAG", OleDbType.Integer).Value = GLOBAL.GetObjectInt(EntityTypeList.SelectedValue);
            // Level comes from free text and is converted through GetObjectInt rather than taken
            // from a list.
            MyCommand.Parameters.Add("CONFIRMDEF_LEVEL", OleDbType.Integer).Value = GLOBAL.GetObjectInt(Level.Text);
            MyCommand.Parameters.Add("CONFIRMDEF_USER_ID", OleDbType.Integer).Value = GLOBAL.GetObjectInt(UserList.SelectedValue);
            MyCommand.Parameters.Add("CONFIRMDEF_TEAM_ID", OleDbType.Integer).Value = GLOBAL.GetObjectInt(TeamList.SelectedValue);
            // Customer is written as 0 on both insert and update; this page has no control for it.
            MyCommand.Parameters.Add("CONFIRMDEF_CUSTOMER_ID", OleDbType.Integer).Value = 0;
            MyCommand.Parameters.Add("CONFIRMDEF_DEPARTMENT_ID", OleDbType.Integer).Value = GLOBAL.GetObjectInt(DepartmentList.SelectedValue);
            MyCommand.Parameters.Add("CONFIRMDEF_TEMPLATE1_ID", OleDbType.Integer).Value = GLOBAL.GetObjectInt(Template1List.SelectedValue);
            MyCommand.Parameters.Add("CONFIRMDEF_TEMPLATE2_ID", OleDbType.Integer).Value = GLOBAL.GetObjectInt(Template2List.SelectedValue);
            // The org unit is taken from the current session at save time, so an update also
            // overwrites the stored value.
            MyCommand.Parameters.Add("CONFIRMDEF_ORGUNIT_ID", OleDbType.Integer).Value = GLOBAL.GetCurrentOrgUnit();
            // Packs the controls with the same bits Page_Load unpacks (1, 2, 4, 8, 16, 32, 64,
            // 256); bit 128 is not set here.
            int nConfirmFlags =
                (Active.Checked ? 1 : 0) |
                (UserDepartmentLeader.Checked ? 2 : 0) |
                (UserTeamLeader.Checked ? 4 : 0) |
                (AssignedUser.Checked ? 8 : 0) |
                (ConfirmTypeList.SelectedValue == "1" ? 16 : 0) |
                (ConfirmNotifyByEmail1.Checked ? 32 : 0) |
                (ConfirmNotifyByEmail2.Checked ? 64 : 0) |
                (ConfirmNotifyDueToDepartmentLeaders.Checked ? 256 : 0);
            MyCommand.Parameters.Add("CONFIRMDEF_FLAGS", OleDbType.Integer).Value = nConfirmFlags;

            MyCommand.ExecuteNonQuery();
            bSuccess = true;
        }
        catch (Exception theException)
        {
            Label1.Visible = true;
            Label1.Text = Resources.Resource.Error + ": " + theException.Message.ToString();
            GLOBAL.LogMsg(Label1.Text);
        }
        if (MyCon.State == ConnectionState.Open)
            MyCon.Close();
        // The redirect comes after the connection is closed and only when the command succeeded;
        // on failure the page stays with the error in Label1.
        if (bSuccess)
        {
            Response.Redirect("ConfirmDefList.aspx");
        }
    }
    protected void Button_ShowTemplate1_Click(object sender, EventArgs e)
    {
        // Opens the chosen template by ID; with the blank entry selected the ID passed is 0.
        Response.Redirect("TemplatePage.aspx?ID=" + Template1List.SelectedValue.ToString());
    }
    protected void Button_ShowTemplate2_Click(object sender, EventArgs e)
    {
        // Same as the first template button, but for the second template list.
        Response.Redirect("TemplatePage.aspx?ID=" + Template2List.SelectedValue.ToString());
    }
}
