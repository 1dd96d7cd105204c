/*
 * Attachments tab used on the entity pages. FrameworkInitialize builds every control in code: an
 * error label, a grid with delete, download and four text columns, then the upload field, a
 * description box and an upload button. Page_Load reads the entity id from ?ID= and takes the
 * entity type from the page's class name. It hides the grid and the upload button while the entity
 * has no id yet, and binds the list on first load. Both the upload and row commands use that id
 * and type. Every row command first checks that the attachment belongs to this entity.
 * SaveNewAttachments is called by the hosting page once a new entity has an id.
 */
using System;
using System.Data;
using System.Data.OleDb;
using System.Configuration;
using System.Globalization;
using System.Web;
using System.Web.UI;
using System.Web.UI.WebControls;

// The attachments tab of the entity pages (ticket, job, order, FAQ, ...): the files of the entity of
// ?ID= in TAttachment, an upload and a download of each file. Built in code, as the compiled
// controls in ASP/ are; Attachments.ascx.cs holds another product's control and stays out.
public partial class attachments_ascx : System.Web.UI.UserControl
{
    protected Label Label1;
    protected GridView GridView1;
    protected ASP.myfileupload_ascx MyFileUpload1;
    protected Label LabelDescription;
    protected TextBox Description;
    protected Button Button_Upload;

    private int nEntityID;
    private int nEntityTypeID;

    public attachments_ascx()
    {
        this.AppRelativeVirtualPath = "~/Attachments.ascx";
    }

    protected override void FrameworkInitialize()
    {
        // The controls are created here, not in Page_Load, so they already exist when view state
        // is loaded and when postback events such as the upload click and RowCommand are raised.
        base.FrameworkInitialize();

        Label1 = new Label();
        Label1.ID = "Label1";
        Label1.EnableTheming = false;
        Label1.ForeColor = System.Drawing.Color.Red;
        // Stays hidden until a warning or error sets its text and makes it visible.
        Label1.Visible = false;
        Controls.Add(Label1);

        GridView1 = new GridView();
        GridView1.ID = "GridView1";
        GridView1.AutoGenerateColumns = false;
        GridView1.DataKeyNames = new string[] { "ATTACHMENT_ID" };
        // Column order is: delete, file name, description, size, date, user. Only the delete
        // column has no header.
        GridView1.Columns.Add(BuildDeleteColumn());
        GridView1.Columns.Add(BuildFileColumn());
        GridView1.Columns.Add(BuildTextColumn("ATTACHMENT_DESCRIPTION", "Description"));
        GridView1.Columns.Add(BuildTextColumn("ATTACHMENT_FILESIZE", "Size"));
        GridView1.Columns.Add(BuildTextColumn("LOGGINGDATA_DATE", "Date"));
        GridView1.Columns.Add(BuildTextColumn("LOGGINGUSER_NAME", "User"));
        GridView1.RowCommand += new GridViewCommandEventHandler(GridView1_RowCommand);
        Controls.Add(GridView1);
        Controls.Add(new LiteralControl("<br />\r\n"));

        MyFileUpload1 = new ASP.myfileupload_ascx();
        MyFileUpload1.ID = "MyFileUpload1";
        Controls.Add(MyFileUpload1);

        LabelDescription = new Label();
        LabelDescription.ID = "LabelDescription";
        LabelDescription.Text = Text("Description");
        Controls.Add(LabelDescription);
        Controls.Add(new LiteralControl("&nbsp;"));

        Description = new TextBox();
        Description.ID = "Description";
        Controls.Add(Description);
        Controls.Add(new LiteralControl("&nbsp;"));

        Button_Upload = new Button();
        Button_Upload.ID = "Button_Upload";
        Button_Upload.Text = Text("Insert");
        Button_Upload.Click += new EventHandler(Button_Upload_Click);
        Controls.Add(Button_Upload);
    }

    /// <summary>
    /// Looks up a global "Resource" string in the current culture; a missing key gives an empty
    /// string.
    /// </summary>
    private static string Text(string key)
    {
        return Convert.ToString(HttpContext.GetGlobalResourceObject("Resource", key), CultureInfo.CurrentCulture);
    }

    private TemplateField BuildDeleteColumn()
    {
        TemplateField field = new TemplateField();
        // The builder runs once for each grid row and creates a fresh button. Its DataBinding
        // handler reads ATTACHMENT_ID from the row (the button's naming container) into
        // CommandArgument, which GridView1_RowCommand reads back.
        field.ItemTemplate = new CompiledBindableTemplateBuilder(container => {
            ImageButton button = new ImageButton();
            button.ID = "ID_DELETE";
            button.ImageUrl = "images/delete.gif";
            button.CommandName = "DeleteAttachment";
            button.AlternateText = Text("Delete");
            // If the user cancels the browser confirm, the click returns false and no postback
            // happens.
            button.OnClientClick = "return confirm('" + Text("Delete") + "?');";
            button.DataBinding += (sender, e) => {
                ImageButton bound = (ImageButton)sender;
                bound.CommandArgument = Convert.ToString(DataBinder.Eval(((IDataItemContainer)bound.NamingContainer).DataItem, "ATTACHMENT_ID"));
            };
            container.Controls.Add(button);
        }, null);
        field.ShowHeader = false;
        return field;
    }

    private TemplateField BuildFileColumn()
    {
        TemplateField field = new TemplateField();
        field.ItemTemplate = new CompiledBindableTemplateBuilder(container => {
            LinkButton link = new LinkButton();
            link.ID = "LinkDownload";
            link.CommandName = "Download";
            link.DataBinding += (sender, e) => {
                LinkButton bound = (LinkButton)sender;
                object item = ((IDataItemContainer)bound.NamingContainer).DataItem;
                // The file name is HTML-encoded because a LinkButton renders its Text as is.
                bound.Text = HttpUtility.HtmlEncode(Convert.ToString(DataBinder.Eval(item, "ATTACHMENT_FILENAME")));
                bound.CommandArgument = Convert.ToString(DataBinder.Eval(item, "ATTACHMENT_ID"));
            };
            container.Controls.Add(link);
        }, null);
        field.HeaderText = Text("File");
        return field;
    }

    private TemplateField BuildTextColumn(string dataField, string headerKey)
    {
        TemplateField field = new TemplateField();
        field.ItemTemplate = new CompiledBindableTemplateBuilder(container => {
            // Holds one data-bound string at index 0, filled for each row by the handler below.
            DataBoundLiteralControl literal = new DataBoundLiteralControl(1, 1);
            literal.DataBinding += (sender, e) => {
                DataBoundLiteralControl bound = (DataBoundLiteralControl)sender;
                object item = ((IDataItemContainer)bound.BindingContainer).DataItem;
                // Formatting uses the current culture, so dates and sizes follow the user's
                // language, and the result is HTML-encoded before it is written.
                bound.SetDataBoundString(0, HttpUtility.HtmlEncode(Convert.ToString(DataBinder.Eval(item, dataField), CultureInfo.CurrentCulture)));
            };
            container.Controls.Add(literal);
        }, null);
        field.HeaderText = Text(headerKey);
        return field;
    }

    protected void Page_Load(object sender, EventArgs e)
    {
        // A value that is not above 0 is treated below as an entity that has not been saved yet.
        nEntityID = GLOBAL.GetObjectInt(Request.QueryString["ID"]);

        // The entity type comes from the compiled page class name. For example, on ticketpage_aspx
        // it becomes ENT_TICKET. On any other page the field keeps its default of 0.
        string sPage = this.Page.GetType().Name;
        if (sPage == "ticketpage_aspx") nEntityTypeID = GLOBAL.ENTITY_TYPE.ENT_TICKET;
        if (sPage == "jobpage_aspx") nEntityTypeID = GLOBAL.ENTITY_TYPE.ENT_JOB;
        if (sPage == "orderpage_aspx") nEntityTypeID = GLOBAL.ENTITY_TYPE.ENT_ORDER;
        if (sPage == "customerpage_aspx") nEntityTypeID = GLOBAL.ENTITY_TYPE.ENT_CUSTOMER;
        if (sPage == "userpage_aspx") nEntityTypeID = GLOBAL.ENTITY_TYPE.ENT_USER;
        if (sPage == "faqpage_aspx") nEntityTypeID = GLOBAL.ET_Faq;

        // a new entity has no id yet: its page stores the chosen file with SaveNewAttachments
        Button_Upload.Visible = nEntityID > 0;
        GridView1.Visible = nEntityID > 0;

        // The list is bound only on the first load. On postbacks the grid comes back from view
        // state, and upload and delete rebind it themselves.
        if (!IsPostBack && nEntityID > 0)
        {
            BindAttachments();
        }
    }

    private void BindAttachments()
    {
        // The filter needs both conditions; the same numeric id can belong to entities of
        // different types.
        GridView1.DataSource = new GLOBAL().GetAttachments(" and ATTACHMENT_ENTITYTYPE_FLAG = " + nEntityTypeID + " and ATTACHMENT_ENTITY_ID = " + nEntityID);
        GridView1.DataBind();
    }

    private FileUpload GetFileUpload()
    {
        // The upload field sits inside MyFileUpload1. This can return null, and both callers check
        // for that.
        return (FileUpload)MyFileUpload1.FindControl("FileUpload_Attachment");
    }

    /// <summary>
    /// Stores the file chosen in the upload field as an attachment of the entity its page has just
    /// inserted.
    /// </summary>
    public void SaveNewAttachments(int nEntityType, int nID)
    {
        // The type and id come from the caller because a new entity gets its id only after the
        // page has inserted it. With no file chosen, nothing happens and no message is shown.
        FileUpload f = GetFileUpload();
        if (f != null && f.HasFile)
        {
            GLOBAL.AddAttachment(f, Label1, nEntityType, nID, Description.Text, "", 0);
        }
    }

    protected void Button_Upload_Click(object sender, EventArgs e)
    {
        FileUpload f = GetFileUpload();
        // Without a file the required-fields warning is shown and nothing is stored.
        if (f == null || !f.HasFile)
        {
            Label1.Visible = true;
            Label1.Text = Resources.Resource.Warning_FillRequiredFields;
            return;
        }
        GLOBAL.AddAttachment(f, Label1, nEntityTypeID, nEntityID, Description.Text, "", 0);
        // The description is cleared and the grid rebound so the new file shows at once.
        Description.Text = "";
        BindAttachments();
    }

    protected void GridView1_RowCommand(object sender, GridViewCommandEventArgs e)
    {
        // The id is the CommandArgument set during the row's data binding.
        int nAttachmentID = GLOBAL.GetObjectInt(e.CommandArgument);
        // only a file of this entity
        if (GLOBAL.SqlGetNumber("select count(*) from TAttachment where ATTACHMENT_ID = " + nAttachmentID + " and ATTACHMENT_ENTITYTYPE_FLAG = " + nEntityTypeID + " and ATTACHMENT_ENTITY_ID = " + nEntityID) == 0)
            return;

        // Both commands run only after the ownership check above; any other command name does
        // nothing.
        if (e.CommandName == "DeleteAttachment")
        {
            GLOBAL.DeleteAttachment(nAttachmentID);
            BindAttachments();
        }

        if (e.CommandName == "Download")
        {
            // Download ends the response, so nothing after it runs when it finds data.
            Download(nAttachmentID);
        }
    }

    private void Download(int nAttachmentID)
    {
        // These stay empty or null when no row matches or the read fails, and the null data makes
        // the method return early.
        string sFileName = "";
        string sContentType = "";
        byte[] aData = null;

        OleDbConnection oConn = new OleDbConnection(ConfigurationManager.ConnectionStrings["Helpdesk"].ConnectionString);
        try
        {
            oConn.Open();
            OleDbCommand cmd = new OleDbCommand("select ATTACHMENT_FILENAME, ATTACHMENT_CONTENTTYPE, ATTACHMENT_DATA from TAttachment where ATTACHMENT_ID = ?", oConn);
            cmd.Parameters.Add("ATTACHMENT_ID", OleDbType.Integer).Value = nAttachmentID;
            OleDbDataReader oReader = cmd.ExecuteReader();
            if (oReader.Read())
            {
                sFileName = Convert.ToString(oReader["ATTACHMENT_FILENAME"]);
                sContentType = Convert.ToString(oReader["ATTACHMENT_CONTENTTYPE"]);
                // A null column is checked before the cast, so an attachment stored without
                // content leaves aData null.
                if (!GLOBAL.IsNull2(oReader["ATTACHMENT_DATA"]))
                    aData = (byte[])oReader["ATTACHMENT_DATA"];
            }
            oReader.Close();
        }
        catch (Exception ex)
        {
            Label1.Visible = true;
            Label1.Text = Resources.Resource.Error + ": " + ex.Message;
            GLOBAL.LogMsg(Label1.Text);
        }
        // The connection is closed here whether or not the read threw.
        if (oConn.State == ConnectionState.Open)
        {
            oConn.Close();
        }

        if (aData == null)
            return;

        // Clearing drops the page output buffered so far, so the response holds only the file's
        // bytes.
        Response.Clear();
        // Without a stored content type the file is sent as generic binary data.
        Response.ContentType = sContentType.Length > 0 ? sContentType : "application/octet-stream";
        // Double quotes are removed so the name cannot end the quoted header value early; for
        // example, a"b.txt is sent as ab.txt.
        Response.AddHeader("Content-Disposition", "attachment; filename=\"" + sFileName.Replace("\"", "") + "\"");
        Response.BinaryWrite(aData);
        // Ends the request here, so the rest of the page is not rendered after the file.
        Response.End();
    }
}
