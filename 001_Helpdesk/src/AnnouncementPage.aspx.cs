/*
 * Loads one announcement into editable controls, saves it back as a new or changed row, and
 * records the current user's rating of it. Page_Load runs on every request: it checks sign-in and
 * role access and reads the query-string ID into nID. Only on the first load does it fill the
 * three drop-down lists and, for a nonzero ID, load the stored rating and row. Button_Save_Click
 * and Rating_Changed run after Page_Load on a postback and rely on the nID it set. Save chooses
 * between insert and update by nID and redirects to the list only when the command succeeds.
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
using Lucene.Net.Analysis.Standard;
using Lucene.Net.Index;
using Lucene.Net.QueryParsers;
using Lucene.Net.Search;
using System.Web.Configuration;
using System.Text;


public partial class AnnouncementPage : BasePage
{
    /// <summary>
    /// Set from the query string on every request, postbacks included; 0 means a new announcement
    /// and selects the insert branch on save.
    /// </summary>
    private int nID;

    protected void Page_Load(object sender, EventArgs e)
    {
        // Response.Redirect(string) ends the response, so no code below runs for a user who is not
        // signed in.
        if (!Request.IsAuthenticated)
        {
            Response.Redirect("LoginPage.aspx");
        }

        int nRoleID = GLOBAL.GetObjectInt(Session["RoleID"]);

        // The check with flag 1 decides whether the page opens at all; the check with flag 8
        // further down only decides whether the editing controls stay usable.
        if (!CRoles.ValidateAccess(nRoleID, 0, 22, 0, 1))
            Response.Redirect("Default.aspx");     

        string str = Request.QueryString["ID"];
        // Convert.ToInt32 returns 0 for a missing (null) ID, so opening the page without one
        // starts a new record; a non-numeric ID throws here.
        nID = Convert.ToInt32(str);

        // Controls are filled only on the first request, because on postback ViewState carries the
        // user's edits and refilling would overwrite them before Save reads them.
        if (!Page.IsPostBack)
        {
            
            Label Title = (Label)ListHeader1.FindControl("Title"); 
            Title.Text = Resources.Resource.Announcement;

            // Without the flag-8 right, the page becomes read-only in practice: the admin list is
            // disabled, Save is hidden and the editor shows only the collapsed basic toolbar.
            if (!CRoles.ValidateAccess(nRoleID, 0, 22, 0, 8))
            {
                this.AdminList.Enabled = false;
                this.Button_Save.Visible = false;
                this.Body.ToolbarSet = "Basic";
                this.Body.ToolbarStartExpanded = false;

            }

            this.AdminList.DataValueField = "USER_ID";
            this.AdminList.DataTextField = "USER_USERNAME";
            this.AdminList.DataSource = GLOBAL.GetUserList(true);
            this.AdminList.DataBind();
            GLOBAL.HasItems(this.LabelAdminList, this.AdminList);      
            // The blank item is inserted after DataBind, which would otherwise replace it; its
            // value "0" is what Save stores when nothing is chosen.
            this.AdminList.Items.Insert(0, "");
            this.AdminList.Items[0].Value = "0";
            // Preselects the signed-in user as the default admin; for an existing record the
            // stored admin replaces this choice below.
            GLOBAL.SetCurrentDropDownListItem2(this.AdminList, Session["UserID"], 128);

            this.TypeList.DataValueField = "ITEMTYPE_ID";
            this.TypeList.DataTextField = "ITEMTYPE_NAME";
            this.TypeList.DataSource = GLOBAL.GetItemTypeList(512);
            this.TypeList.DataBind();
            GLOBAL.HasItems(this.LabelTypeList, this.TypeList);
            this.TypeList.Items.Insert(0, "");
            this.TypeList.Items[0].Value = "0"; 
         

            this.CategoryList.DataValueField = "ITEMCATEGORY_ID";
            this.CategoryList.DataTextField = "ITEMCATEGORY_NAME";
            this.CategoryList.DataSource = GLOBAL.GetCategoryList(512);
            this.CategoryList.DataBind();
            GLOBAL.HasItems(this.LabelCategoryList, this.CategoryList);
            this.CategoryList.Items.Insert(0, "");
            this.CategoryList.Items[0].Value = "0";
            this.CategoryList.SelectedIndex = 0;

           
            if (nID != 0)
            {
               
                // Reads this user's own rating of this announcement, using the same 512 entity
                // flag that Rating_Changed passes when saving.
                this.Rating.CurrentRating = GLOBAL.SqlGetNumber("select RATING_VALUE from TRating where RATING_ENTITYTYPE_FLAG = " + 512.ToString() + " and RATING_USER_ID = " + Session["UserID"].ToString() + " and RATING_ENTITY_ID = " + nID.ToString());

                OleDbConnection conn = new OleDbConnection(System.Configuration.ConfigurationManager.ConnectionStrings["Helpdesk"].ConnectionString);
                try
                {
                    conn.Open();
                    OleDbCommand cmd = new OleDbCommand("select * from TAnnouncement where ANNOUNCEMENT_ID = " + nID.ToString(), conn);
                    OleDbDataReader reader = cmd.ExecuteReader();
                    // Only the first row is used; when nothing matches, the else branch shows a
                    // warning and the fields stay empty.
                    if (reader.Read())
                    {
                        object objDate = reader["ANNOUNCEMENT_DATESTART"];
                        // A NULL start or end date leaves its textbox empty instead of failing the
                        // cast to DateTime.
                        if (objDate != System.DBNull.Value)
                        {
                            this.StartDate.Text = ((DateTime)objDate).ToString(Resources.Resource.DateFormat);
                        }

                        object objDateEnd = reader["ANNOUNCEMENT_DATEEND"];
                        if (objDateEnd != System.DBNull.Value)
                        {
                            this.EndDate.Text = ((DateTime)objDateEnd).ToString(Resources.Resource.DateFormat);
                        }

                        // Converted with Convert.ToString, so this date uses the current culture's
                        // format rather than Resources.Resource.DateFormat.
                        this.Date.Text = Convert.ToString(reader["ANNOUNCEMENT_DATE"]);
                        this.Name.Text = Convert.ToString(reader["ANNOUNCEMENT_NAME"]);                    
                        this.Body.Value = GLOBAL.GetObjectDataText(reader["ANNOUNCEMENT_BODY"]);
                       
                        GLOBAL.SetCurrentDropDownListItem2(this.AdminList, GLOBAL.GetObjectInt(reader["ANNOUNCEMENT_ADMIN_ID"]), 128);
                        GLOBAL.SetCurrentDropDownListItem(this.CategoryList, GLOBAL.GetObjectInt(reader["ANNOUNCEMENT_CATEGORY_ID"]));                    
                        GLOBAL.SetCurrentDropDownListItem(this.TypeList, GLOBAL.GetObjectInt(reader["ANNOUNCEMENT_TYPE_ID"]));
                      
                    }
                    else 
                    {
                        Label1.Visible = true;
                        Label1.Text = Resources.Resource.Warning_RecordNotFound;
                    }
                    reader.Close();
                    conn.Close();
                }
                catch (Exception ex)
                {
                    // The error is shown and logged; the connection is closed here because the
                    // Close call in the try block was skipped.
                    Label1.Visible = true;
                    Label1.Text = Resources.Resource.Error + ": " + ex.Message.ToString();
                    GLOBAL.LogMsg(Label1.Text);
                    if (conn.State == ConnectionState.Open)
                        conn.Close();
                }
            }
        }
    }
        
    protected void Button_Save_Click(object sender, EventArgs e)
    {
        bool bSuccess = false;

        OleDbConnection conn = new OleDbConnection(System.Configuration.ConfigurationManager.ConnectionStrings["Helpdesk"].ConnectionString);
        try
        {
            conn.Open();

            OleDbCommand cmd = null;
            // nID 0 inserts a new row; any other value updates the row with that ID.
            if (nID == 0)
            {
                cmd = new OleDbCommand("insert into TAnnouncement (ANNOUNCEMENT_DATE, ANNOUNCEMENT_DATESTART, ANNOUNCEMENT_DATEEND, ANNOUNCEMENT_NAME, ANNOUNCEMENT_BODY, ANNOUNCEMENT_ADMIN_ID, ANNOUNCEMENT_TYPE_ID, ANNOUNCEMENT_CATEGORY_ID, ANNOUNCEMENT_ORGUNIT_ID, ANNOUNCEMENT_FLAGS) values(?,?,?,?,?,?,?,?,?,?)", conn);
            }
            else
            {
                cmd = new OleDbCommand("update TAnnouncement set ANNOUNCEMENT_DATE=?, ANNOUNCEMENT_DATESTART=?, ANNOUNCEMENT_DATEEND=?, ANNOUNCEMENT_NAME=?, ANNOUNCEMENT_BODY=?, ANNOUNCEMENT_ADMIN_ID=?, ANNOUNCEMENT_TYPE_ID = ?, ANNOUNCEMENT_CATEGORY_ID = ?, ANNOUNCEMENT_ORGUNIT_ID = ?, ANNOUNCEMENT_FLAGS=? where ANNOUNCEMENT_ID = " + nID.ToString(), conn);
            }
                       
            // OleDb binds parameters by position, not name, so these Add calls must stay in the
            // same order as the ten ? placeholders. For example, swapping the TYPE and CATEGORY
            // lines would store each value in the other's column.
            cmd.Parameters.Add("ANNOUNCEMENT_DATE", OleDbType.Date).Value = DateTime.Now;
            cmd.Parameters.Add("ANNOUNCEMENT_DATESTART", OleDbType.Date).Value = GLOBAL.MyParseDate(this.StartDate.Text);
            cmd.Parameters.Add("ANNOUNCEMENT_DATEEND", OleDbType.Date).Value = GLOBAL.MyParseDate(this.EndDate.Text);
            cmd.Parameters.Add("ANNOUNCEMENT_NAME", OleDbType.VarChar, 256).Value = this.Name.Text;

            // The body is stored as bytes in the system default ANSI code page, with the size set
            // to the exact byte count; characters that code page cannot represent are replaced
            // during encoding.
            OleDbParameter objfield = new OleDbParameter("@ANNOUNCEMENT_BODY", OleDbType.VarBinary, System.Text.Encoding.Default.GetByteCount(Body.Value));
            objfield.Value = System.Text.Encoding.Default.GetBytes(this.Body.Value);
            cmd.Parameters.Add(objfield);
           
            
            // The blank list item has value "0", so an empty selection is stored as 0.
            cmd.Parameters.Add("ANNOUNCEMENT_ADMIN_ID", OleDbType.Integer).Value = GLOBAL.GetObjectInt(this.AdminList.SelectedValue);
            cmd.Parameters.Add("ANNOUNCEMENT_TYPE_ID", OleDbType.Integer).Value = GLOBAL.GetObjectInt(this.TypeList.SelectedValue);
            cmd.Parameters.Add("ANNOUNCEMENT_CATEGORY_ID", OleDbType.Integer).Value = GLOBAL.GetObjectInt(this.CategoryList.SelectedValue);
            cmd.Parameters.Add("ANNOUNCEMENT_ORGUNIT_ID", OleDbType.Integer).Value = GLOBAL.GetCurrentOrgUnit();          
            // Flags are always written as 0, so an update clears any flags the row had.
            cmd.Parameters.Add("ANNOUNCEMENT_FLAGS", OleDbType.Integer).Value = 0;         
            cmd.ExecuteNonQuery();

            bSuccess =  true;
        }
        catch (Exception ex)
        {
            this.Label1.Visible = true;
            this.Label1.Text = Resources.Resource.Error + ": " + ex.Message.ToString();
            GLOBAL.LogMsg(Label1.Text);
        }
     
        // The close sits outside the try so it runs after both success and failure; it comes
        // before the redirect, which ends the response.
        if (conn.State == ConnectionState.Open)
            conn.Close();

        if (bSuccess)
        {
            // On failure the page stays open with the error and the user's entered values.
            Response.Redirect("AnnouncementList.aspx");
        }       

    }
    protected void Rating_Changed(object sender, AjaxControlToolkit.RatingEventArgs e)
    {        
        // Uses the nID read in Page_Load, so on a new, unsaved announcement the rating is sent for
        // ID 0. A non-empty result is an error text, which is shown and logged.
        string strResult = GLOBAL.RatingChanged(512, nID, GLOBAL.GetObjectInt(Session["UserID"]), this.Rating.CurrentRating);
        if (strResult.Length > 0)
        {
            this.Label1.Visible = true;
            this.Label1.Text = strResult;
            GLOBAL.LogMsg(Label1.Text);
        }       
    }
}
