/*
 * Backs a page that shows, creates and edits one download record, stored in TDownload either as a
 * plain link or with a file attachment in TAttachment. Page_Load checks the session role and reads
 * the record id and an optional Base64 Path from the query string. It fills the type and category
 * lists and, on the first load of an existing record, loads its fields, the user's rating and
 * whether an attachment exists. Because the id in nID is read again on every request, the save,
 * download and rating handlers that run after Page_Load work on the same record. Saving inserts or
 * updates the row, adds the attachment for new file records, and redirects on success.
 */
using System;
using System.Configuration;
using System.Data;
using System.Linq;
using System.Text;
using System.Web;
using System.Web.Security;
using System.Web.UI;
using System.Web.UI.HtmlControls;
using System.Web.UI.WebControls;
using System.Web.UI.WebControls.WebParts;

using System.Data.Odbc;
using System.Data.OleDb;

public partial class DownloadPage : BasePage
{
    /// <summary>
    /// Record id from the ID query parameter, where 0 means a new record. Page_Load sets it on
    /// every request, postbacks included, and Button_Save_Click replaces it with the new row's id
    /// after an insert.
    /// </summary>
    private int nID;
    // download_id

    protected void Page_Load(Object sender, System.EventArgs e)
    {
        // Anonymous - zda v aplikaci pracuje anonymni uzivatel
        Object o = ViewState["Anonymous"];
        // The flag is kept in ViewState so Button_Save_Click can tell on postback whether the
        // visitor was unauthenticated; "0" is only a default, written when nothing is stored yet.
        if (o == null)
            ViewState["Anonymous"] = "0";

        if (User.Identity.IsAuthenticated == false)
        {
            ViewState["Anonymous"] = "1";

            // Unauthenticated visitors lose the master page panels and get the customer name and
            // email fields instead, which Button_Save_Click uses to create an anonymous customer
            // and user.
            Master.FindControl("Panel1").Visible = false;
            Master.FindControl("Panel2").Visible = false;
            Master.FindControl("Panel3").Visible = false;
            Master.FindControl("Panel4").Visible = false;

            LabelCustomer.Visible = true;
            CustomerName.Visible = true;
            LabelEmail.Visible = true;
            Email.Visible = true;
        }

        // zda uzivatel maa pravo ctení klientu
        if (!CRoles.ValidateAccess(GLOBAL.GetObjectInt(Session["RoleID"]), 0, 23, 0, (int)ROLEACCESS.ACCESSDATA))
            Response.Redirect("Default.aspx");
        
        // Parametry
        String sID = Request.QueryString["ID"];
        // Convert.ToInt32 turns a missing ID (null) into 0, so a request without ID opens an empty
        // form for a new record; a non-numeric value throws FormatException here.
        nID = System.Convert.ToInt32(sID);
        String sPath = Request.QueryString["Path"];

        if (!IsPostBack)
        {
            System.Web.UI.WebControls.Label title = (System.Web.UI.WebControls.Label)ListHeader1.FindControl("Title");
            title.Text = Resources.Resource.Download;

            // zda ma pravo na zmenu informace
            if (!CRoles.ValidateAccess(GLOBAL.GetObjectInt(Session["RoleID"]), 0, 23, 0, (int)ROLEACCESS.ACCESSCREATE))
                Button_Save.Visible = false;

            TypeList.DataValueField = "ITEMTYPE_ID";
            TypeList.DataTextField = "ITEMTYPE_NAME";
            TypeList.DataSource = GLOBAL.GetTypeList((int)ITEMTYPE.DOWNLOAD);
            TypeList.DataBind();
            GLOBAL.HasItems(LabelTypeList, TypeList);

            // The blank entry is inserted after binding and after HasItems, with value 0, so
            // GetObjectInt of the selected value gives 0 when no type is chosen; the selected
            // index that follows counts this blank entry as index 0.
            TypeList.Items.Insert(0, "");
            TypeList.Items[0].Value = "0";
            TypeList.SelectedIndex = 3;

            CategoryList.DataValueField = "ITEMCATEGORY_ID";
            CategoryList.DataTextField = "ITEMCATEGORY_NAME";
            CategoryList.DataSource = GLOBAL.GetCategoryList((int)ITEMCATEGORY.DOWNLOAD);
            CategoryList.DataBind();
            GLOBAL.HasItems(LabelCategoryList, CategoryList);
            CategoryList.Items.Insert(0, "");
            CategoryList.Items[0].Value = "0";

            if (nID != 0)
            {
                // Shows the current user's own rating of this record, matched by entity type, the
                // session's user id and the record id.
                Rating.CurrentRating = GLOBAL.SqlGetNumber("select RATING_VALUE from TRating where RATING_ENTITYTYPE_FLAG = " + ((int)ITEM.DOWNLOAD).ToString() +
                                                               " and RATING_USER_ID = " + Session["UserID"].ToString() +
                                                               " and RATING_ENTITY_ID = " + nID.ToString());

                Button_Download.Visible = true;

                // One connection serves both readers; the normal path closes it after the second
                // reader, and the catch closes it only if it was left open.
                OleDbConnection cn = new OleDbConnection(System.Configuration.ConfigurationManager.ConnectionStrings["Helpdesk"].ConnectionString);
                try
                {
                    cn.Open();
                    OleDbCommand cmd = new OleDbCommand("select * from TDownload where DOWNLOAD_ID = " + nID.ToString(), cn);

                    OleDbDataReader dr = cmd.ExecuteReader();

                    if (dr.Read())
                    {
                        Date.Text = GLOBAL.GetObjectDate(dr["DOWNLOAD_DATE"]);
                        Name.Text = Convert.ToString(dr["DOWNLOAD_NAME"]);
                        Description.Text = Convert.ToString(dr["DOWNLOAD_DESCRIPTION"]);
                        Link.Text = Convert.ToString(dr["DOWNLOAD_LINK"]);
                        // An existing record keeps its file: the upload control is disabled, and
                        // Button_Save_Click only attaches files on insert.
                        FileUpload1.Enabled = false;

                        // nastaveni aktualni hodnoty
                        GLOBAL.SetCurrentDropDownListItem(TypeList, GLOBAL.GetObjectInt(dr["DOWNLOAD_TYPE_ID"]));
                        GLOBAL.SetCurrentDropDownListItem(CategoryList, GLOBAL.GetObjectInt(dr["DOWNLOAD_CATEGORY_ID"]));
                    }
                    else
                    {
                        Label1.Visible = true;
                        Label1.Text = Resources.Resource.Warning_RecordNotFound;
                    }

                    dr.Close();

                    // Existence prilohy Link (bez atchmentu) or File (s attachmentem)
                    cmd = new OleDbCommand("select * from TAttachment where ATTACHMENT_ENTITYTYPE_FLAG = " + ((int)ITEM.DOWNLOAD).ToString() +
                                                        " and ATTACHMENT_ENTITY_ID = " + nID.ToString(), cn);

                    dr = cmd.ExecuteReader();

                    // Any attachment row for this record means the record is file-based, so the
                    // link checkbox is cleared; no row means it is a plain link.
                    if (dr.Read())
                    {
                        CheckBox_Link.Checked = false;
                    }
                    else
                    {
                        CheckBox_Link.Checked = true;
                    }

                    dr.Close();

                    cn.Close();

                }
                catch (System.Exception ex)
                {
                    Label1.Visible = true;
                    Label1.Text = Resources.Resource.Error + ": " + ex.Message.ToString();
                    GLOBAL.LogMsg(Label1.Text);

                    if (cn.State == ConnectionState.Open)
                        cn.Close();
                }
            }

            // Link fields are shown only when no Path parameter was passed and the checkbox is
            // checked; otherwise the upload fields are shown, and for a Path request they are
            // hidden again below.
            IsLink((sPath == null && CheckBox_Link.Checked) ? true : false);

            if (nID == 0)
            {
                Date.Text = GLOBAL.GetObjectDate(DateTime.Now); 

                // pouze pri cteni z GetArticle.dll
                // Path
                if (sPath != null && sPath.Length > 0)
                {
                    // Path arrives Base64-encoded and is turned into text with the server's
                    // default code page; invalid Base64 throws FormatException outside any catch.
                    byte[] decbuff = Convert.FromBase64String(sPath);

                    FilePath.Text = Encoding.Default.GetString(decbuff);
                    FilePath.Visible = true;
                    // skrytí FileUpload
                    FileUpload1.Visible = false;

                    // odstraneni moznosti pridat Link
                    CheckBox_Link.Visible = false;
                }
            }
        }
    }

    protected void Button_Save_Click(object sender, EventArgs e)
    {
        bool bErrors = false;

        // Anonymous user in the application
        bool bAddCustomer = false;
        int nCustomerId = 0; int nUserId = 0; 

        // Page_Load filled this ViewState entry on the first request, and it comes back with the
        // postback.
        if (ViewState["Anonymous"].ToString() == "1")
        {
            // The customer is added only when a name was typed, otherwise nCustomerId stays 0; the
            // user is added only when the email matches, otherwise nUserId stays 0 and that 0 is
            // saved as DOWNLOAD_USER_ID below.
            bAddCustomer = true;
            // zda klient uz neexistuje
            if (CustomerName.Text.Length > 0)
                nCustomerId = GLOBAL.AddCustomer(CustomerName.Text, Email.Text, (int)CUSTOMER_TYPE.ANONYMOUS);

            // Zda korektni email
            if (GLOBAL.EmailMatch(Email.Text))
            {
                // novy uzivatel z anonymnho klienta
                nUserId = GLOBAL.AddUser(Email.Text, "", "", "", "", nCustomerId, (int)USER_ISOWNER.CUSTOMER, (int)USER_TYPE.ANONYMOUS, GLOBAL.GetCurrentOrgUnit());
            }
        }

        OleDbConnection cn = new OleDbConnection(System.Configuration.ConfigurationManager.ConnectionStrings["Helpdesk"].ConnectionString);
        try
        {
            cn.Open();

            OleDbCommand cmd = null;

            if (nID == 0)
            {
                cmd = new OleDbCommand("insert into TDownload (DOWNLOAD_DATE, DOWNLOAD_TYPE_ID, DOWNLOAD_CATEGORY_ID, DOWNLOAD_NAME, DOWNLOAD_DESCRIPTION, DOWNLOAD_LINK, DOWNLOAD_USER_ID, DOWNLOAD_ORGUNIT_ID) values(?,?,?,?,?,?,?,?)", cn);
            }
            else
            {
                // DOWNLOAD_LINK is part of the update only in link mode, so the stored name of a
                // file record is left unchanged.
                string sSet = "update TDownload set DOWNLOAD_DATE=?, DOWNLOAD_TYPE_ID=?, DOWNLOAD_CATEGORY_ID=?, DOWNLOAD_NAME=?, DOWNLOAD_DESCRIPTION=?, ";
                
                if (CheckBox_Link.Checked)
                    sSet = sSet + "DOWNLOAD_LINK=?, ";

                sSet = sSet + "DOWNLOAD_USER_ID=?,";
                sSet = sSet + "DOWNLOAD_ORGUNIT_ID=?";

                sSet = sSet + " where DOWNLOAD_ID = ";

                cmd = new OleDbCommand (sSet + nID.ToString(), cn);
            }

            // OleDb binds ? markers by position, not by parameter name, so the Parameters.Add
            // calls must follow the column order of the SQL above; that is why DOWNLOAD_LINK is
            // added conditionally, in step with the update text.
            cmd.Parameters.Add("DOWNLOAD_DATE", OleDbType.Date).Value = DateTime.Now;
            cmd.Parameters.Add("DOWNLOAD_TYPE_ID", OleDbType.Integer).Value = GLOBAL.GetObjectInt(TypeList.SelectedValue);
            cmd.Parameters.Add("DOWNLOAD_CATEGORY_ID", OleDbType.Integer).Value = GLOBAL.GetObjectInt(CategoryList.SelectedValue);
            cmd.Parameters.Add("DOWNLOAD_NAME", OleDbType.VarChar, 50).Value = Name.Text;
            cmd.Parameters.Add("DOWNLOAD_DESCRIPTION", OleDbType.VarChar, 256).Value = Description.Text;

            // Link or File
            string sAttach = ""; string sDir;

            if (CheckBox_Link.Checked)
                sAttach = Link.Text;
            // pouze pri cteni z GetArticle.dll
            else if (FilePath.Text.Length > 0)
            {
                // the file is taken from the upload folder only
                FilePath.Text = Service.GetPathInFolder(Server.MapPath(ConfigurationManager.AppSettings["UploadPath"]), FilePath.Text);
                // GetPathInFolder resolves the file against the configured upload folder, and
                // SplitPath keeps only the file name in sAttach, which becomes the stored link
                // text of a new record.
                GLOBAL.SplitPath(FilePath.Text, out sDir, out sAttach);
            }
            else
                sAttach = FileUpload1.FileName;

            // For an insert, sAttach covers all three cases (link text, Path file name or uploaded
            // file name); for an update, only link mode writes the column, taking Link.Text
            // directly.
            if (nID == 0)
            {
                cmd.Parameters.Add("DOWNLOAD_LINK", OleDbType.VarChar, 256).Value = sAttach;
            }
            else if (CheckBox_Link.Checked)
            {
                cmd.Parameters.Add("DOWNLOAD_LINK", OleDbType.VarChar, 256).Value = Link.Text;
            }

            int nUser = 0;
            // Anonymous Add
            if (bAddCustomer)
                nUser = nUserId; //AddUser = a nove vytvoreneho uzivatele dosadime jeho novy UserID
            else
                nUser = GLOBAL.GetObjectInt(Session["UserID"]);

            cmd.Parameters.Add("DOWNLOAD_USER_ID", OleDbType.Integer).Value = nUser;
            cmd.Parameters.Add("DOWNLOAD_ORGUNIT_ID", OleDbType.Integer).Value = GLOBAL.GetCurrentOrgUnit();

            cmd.ExecuteNonQuery();

            if (nID == 0) 
            {
                // Must run on the still-open connection right after the insert and before
                // AddAttachment, which needs the new id to tie the TAttachment row to this record.
                nID = GLOBAL.GetLastInsertedItemID(cn, "TDownload");

                // pridani prilohy
                if (!CheckBox_Link.Checked)
                {
                    // pouze pri cteni z GetArticle.dll
                    if (FilePath.Text.Length > 0)
                        // Pouze pokud je spravne nastaven FilePath.Visible = true a FilePath.Enabled = true
                        GLOBAL.AddAttachment(FilePath.Text, (Label)Label1, (int)ITEM.DOWNLOAD, nID, Description.Text, "", 0);
                    else
                        GLOBAL.AddAttachment(FileUpload1, (Label)Label1, (int)ITEM.DOWNLOAD, nID, Description.Text, "", 0);
                }
            }
            
            // The flag is true only when every statement above succeeded and triggers the redirect
            // below; any exception leaves it false, so the page stays and shows the error in
            // Label1.
            bErrors = true;
        }
        catch (System.Exception ex)
        {
            Label1.Visible = true;
            Label1.Text = Resources.Resource.Error + ": " + ex.Message.ToString();
            GLOBAL.LogMsg(Label1.Text);
        }

        if (cn.State == ConnectionState.Open)
            cn.Close();

        // A save started from a Path request leaves the application instead of returning to the
        // download list.
        if (bErrors)
        {
            // pouze pri cteni z GetArticle.dll - Nasledne je treba uzavrit
            if (FilePath.Text.Length > 0)
                Response.Redirect("http://www.company.example");
            else
                Response.Redirect("DownloadList.aspx");
        }
    }

    /// <summary>
    /// Switches between link entry and file upload; Page_Load calls it on the first request, and
    /// the checkbox handler calls it on postback.
    /// </summary>
    protected void IsLink(bool bLink)
    {
        if (bLink)
        {
            Label_Link.Visible = true;
            Link.Visible = true;

            FileUpload1.Visible = false;
            Label_FileUpload1.Visible = false;
        }
        else
        {
            Label_Link.Visible = false;
            Link.Visible = false;

            FileUpload1.Visible = true;
            Label_FileUpload1.Visible = true;
        }
    }

    protected void CheckBox_Link_CheckedChanged(object sender, System.EventArgs e)
    {
        IsLink(CheckBox_Link.Checked);
    }
    protected void Button_Download_Click(object sender, EventArgs e)
    {
        // Looks up the attachment id that belongs to this record by entity type and record id, and
        // passes it to DownloadFile.aspx in the ID parameter.
        int nAttachment = GLOBAL.SqlGetNumber("select ATTACHMENT_ID from TAttachment where ATTACHMENT_ENTITYTYPE_FLAG = " + ((int)ITEM.DOWNLOAD).ToString() +
                                          " and ATTACHMENT_ENTITY_ID = " + nID.ToString());
        // Otevreni pro cteni
        Response.Redirect("DownloadFile.aspx?ID=" + nAttachment.ToString());
    }
    protected void Rating_Changed(object sender, AjaxControlToolkit.RatingEventArgs e)
    {
        // Passes the entity type, record id, session user and new rating to RatingChanged; a
        // non-empty returned message is shown in Label1 and logged.
        string sMsg = GLOBAL.RatingChanged((int)ITEM.DOWNLOAD, nID, GLOBAL.GetObjectInt(Session["UserID"]), Rating.CurrentRating);

        if (sMsg.Length > 0)
        {
            Label1.Visible = true;
            Label1.Text = sMsg;
            GLOBAL.LogMsg(Label1.Text);
        }
    }
}
