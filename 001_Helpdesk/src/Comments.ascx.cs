/*
 * Lists, adds and deletes comments for whatever entity the hosting page shows. Page_Load takes the
 * entity type and the required access right from the host page's runtime type name, and the entity
 * ID from the "ID" query value, falling back to nTicketID on the ticket page. On the first request
 * it shows or hides the insert and delete controls according to the session role, passes ID and
 * type to ObjectDataSource1 as select parameters, and fills the type and category lists.
 * Button_Save_Click inserts a TComment row built from those same fields and then redirects to the
 * current URL. Button_Delete_Click deletes each checked row by its data key and rebinds the list.
 */
using System;
using System.Data;
using System.Configuration;
using System.Web;
using System.Web.Security;
using System.Web.UI;
using System.Web.Profile;
using System.Web.UI.WebControls;
using System.Web.UI.WebControls.WebParts;
using System.Web.UI.HtmlControls;
using System.Data.OleDb;

public partial class Comments : System.Web.UI.UserControl
{
    /// <summary>
    /// Set again in every Page_Load; the save handler reads both fields, which works because click
    /// handlers run after Page_Load.
    /// </summary>
    private int nEntityID;
    private int nEntityTypeID;
    /// <summary>
    /// Public so the host page can supply the ticket ID; it is used only on the ticket page when
    /// the query ID comes back as 0, and it must be set before Page_Load runs.
    /// </summary>
    public int nTicketID;

    protected void Page_Load(object sender, EventArgs e)
    {
        nEntityID = GLOBAL.GetObjectInt (Request.QueryString["ID"]);

        int nRights = 0;
        // The runtime type name of the host page, e.g. "ticketpage_aspx" for the ticket page. Any
        // other page matches no case, so nRights and nEntityTypeID stay 0.
        string sPage = this.Page.GetType().Name;
        switch (sPage)
        {
            case "customerpage_aspx":
                nRights = (int)Global.Rights.AccessRight.Customers;
                nEntityTypeID = (int)Global.CommentEntityType.Customer;
                break;
            case "ticketpage_aspx":
                nRights = (int)Global.Rights.AccessRight.Tickets;
                nEntityTypeID = (int)Global.CommentEntityType.Ticket;
                if (nEntityID == 0)
                {
                    nEntityID = nTicketID;
                }
                break;
            case "jobpage_aspx":
                nRights = (int)Global.Rights.AccessRight.Jobs;
                nEntityTypeID = (int)Global.CommentEntityType.Job;
                break;
            case "orderpage_aspx":
                nRights = (int)Global.Rights.AccessRight.Orders;
                nEntityTypeID = (int)Global.CommentEntityType.Order;
                break;
            case "userpage_aspx":
                nRights = (int)Global.Rights.AccessRight.Users;
                nEntityTypeID = (int) Global.CommentEntityType.User;
                break;
            case "teampage_aspx":
                nRights = (int)Global.Rights.AccessRight.Teams;
                nEntityTypeID = (int)Global.CommentEntityType.Team;
                break;
            case "departmentpage_aspx":
                nRights = (int)Global.Rights.AccessRight.Departments;
                nEntityTypeID = (int)Global.CommentEntityType.Department;
                break;
         }

        if (!(IsPostBack))
        {
            // The rights check runs only when the page matched a case; otherwise both controls
            // keep the visibility set in markup.
            if (nRights > 0)
            {
                // Write permission controls the insert icon, and delete permission controls the
                // delete button; both are checked against the same access right.
                ImageInsert.Visible = CRoles.ValidateAccess(GLOBAL.GetObjectInt(Session["RoleID"]), (int)Global.ObjectAccessType.Access, nRights, 0, (int)GLOBAL.Permission.WriteP);
                Button_Delete.Visible = CRoles.ValidateAccess(GLOBAL.GetObjectInt(Session["RoleID"]), (int)Global.ObjectAccessType.Access, nRights, 0, (int)GLOBAL.Permission.DeleteP);
            }

            // Select parameters are added only on the first request, carrying the entity ID and
            // type as Int32 values.
            ObjectDataSource1.SelectParameters.Add("nID", System.TypeCode.Int32, nEntityID.ToString());
            ObjectDataSource1.SelectParameters.Add("nEntityTypeID", System.TypeCode.Int32, nEntityTypeID.ToString());

            // The postback happens only if the client function confirmmsg returns true.
            Button_Delete.Attributes.Add("onclick", "return confirmmsg();");

            TypeList.DataValueField = "ITEMTYPE_ID";
            TypeList.DataTextField = "ITEMTYPE_NAME";
            TypeList.DataSource = GLOBAL.GetTypeList((int)Global.ItemTypes.Comment);
            TypeList.DataBind();
            if (GLOBAL.HasItems(LabelTypeList, TypeList))
            {
                TypeList.Items.Insert(0, "");
                TypeList.Items[0].Value = "0";
                // Index 3 counts the blank entry inserted at 0, so this selects the third bound
                // comment type (items: blank, type 1, type 2, type 3).
                TypeList.SelectedIndex = 3;
            }

            CategoryList.DataValueField = "ITEMCATEGORY_ID";
            CategoryList.DataTextField = "ITEMCATEGORY_NAME";
            CategoryList.DataSource = GLOBAL.GetCategoryList((int)Global.ItemTypes.Comment);
            CategoryList.DataBind();
            if (GLOBAL.HasItems(LabelCategoryList, CategoryList))
            {
                CategoryList.Items.Insert(0, "");
                // The blank entry has value "0", so a comment saved with no category stores
                // category 0.
                CategoryList.Items[0].Value = "0";
            }
        }

        ClientScriptManager cs = Page.ClientScript;

        // Runs on every request and emits the client ID of each row's chkSelect into a JavaScript
        // array named CheckBoxIDs, so client script can reach the checkboxes.
        for (int i = 0; i < DataListComments.Items.Count; i++)
        {
            CheckBox CheckBoxInfo = (CheckBox)DataListComments.Items[i].FindControl("chkSelect");
            cs.RegisterArrayDeclaration("CheckBoxIDs", String.Concat("'", CheckBoxInfo.ClientID, "'"));
        }
    }

    protected void Button_Save_Click(object sender, EventArgs e)
    {
        OleDbConnection oConn = new OleDbConnection(System.Configuration.ConfigurationManager.ConnectionStrings["Helpdesk"].ConnectionString);

        try
        {
            oConn.Open();
            OleDbCommand command = null;
            // OleDb binds ? placeholders by position, not by name, so the parameters below must be
            // added in the same order as the column list.
            command = new OleDbCommand("insert into TComment (COMMENT_ENTITYTYPE_FLAG, COMMENT_ENTITY_ID, COMMENT_DATE, COMMENT_TEXT, COMMENT_USER_ID, COMMENT_TYPE_ID, COMMENT_CATEGORY_ID, COMMENT_FLAGS) values(?,?,?,?,?,?,?,?)", oConn);
            command.Parameters.Add("COMMENT_ENTITYTYPE_FLAG", OleDbType.Integer).Value = nEntityTypeID;
            command.Parameters.Add("COMMENT_ENTITY_ID", OleDbType.Integer).Value = nEntityID;
            // The comment is stamped with the server's local time.
            command.Parameters.Add("COMMENT_DATE", OleDbType.Date).Value = DateTime.Now;
            // The comment text is sent as VarChar with a size of 4000.
            command.Parameters.Add("COMMENT_TEXT", OleDbType.VarChar, 4000).Value = Description.Text;
            command.Parameters.Add("COMMENT_USER_ID", OleDbType.Integer).Value = GLOBAL.GetObjectInt(Session["UserID"]);
            // The blank first entry has value "0", so a comment with no type selected stores 0.
            command.Parameters.Add("COMMENT_TYPE_ID", OleDbType.Integer).Value = GLOBAL.GetObjectInt(TypeList.SelectedValue);
            command.Parameters.Add("COMMENT_CATEGORY_ID", OleDbType.Integer).Value = GLOBAL.GetObjectInt(CategoryList.SelectedValue);
            command.Parameters.Add("COMMENT_FLAGS", OleDbType.Integer).Value = 0;
            command.ExecuteNonQuery();
        }
        catch (Exception ex)
        {
            // On failure the error is shown and logged, the connection is closed, and the method
            // returns early; the text box keeps its content and no redirect happens.
            Label1.Visible = true;
            Label1.Text = Resources.Resource.Error + ": " + ex.Message.ToString();
            GLOBAL.LogMsg(Label1.Text);
            if (oConn.State == ConnectionState.Open) oConn.Close();
            return;
        }
        if (oConn.State == ConnectionState.Open) oConn.Close();

        Description.Text = "";
        // Clears the popup's committed value before the redirect.
        popupextNewComment.Commit("");

        // Redirecting to the same URL turns the postback into a fresh GET, which reloads the list
        // with the new comment and keeps a browser refresh from inserting it again.
        Response.Redirect(this.Context.Request.Url.ToString());
    }

    protected void Button_Delete_Click(object sender, EventArgs e)
    {
        // DataKeys[i] matches Items[i], so each checked row maps to its comment ID.
        for (int i = 0; i < DataListComments.Items.Count; i++)
        {
            CheckBox chkSelect = (CheckBox)DataListComments.Items[i].FindControl("chkSelect");
            if (chkSelect.Checked == true)
            {
                int nCommentID = Convert.ToInt32(DataListComments.DataKeys[i]);
                GLOBAL.DeleteComment(nCommentID);
            }
        }
        // Rebinding makes the deleted comments disappear from the list within this same response.
        DataListComments.DataBind();
    }

    protected System.Web.Profile.DefaultProfile Profile
    {
        get
        {
            // Typed access to the request's profile, cast to DefaultProfile.
            return ((System.Web.Profile.DefaultProfile)(this.Context.Profile));
        }
    }
    protected ASP.global_asax ApplicationInstance
    {
        get
        {
            // Typed access to the running application object, cast to the global_asax class.
            return ((ASP.global_asax)(this.Context.ApplicationInstance));
        }
    }
}
