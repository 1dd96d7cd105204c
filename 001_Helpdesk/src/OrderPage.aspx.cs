/*
 * Loads one order into an edit form and saves it back, for staff users and for anonymous or
 * link-based visitors. Page_Load works out the order id, hides controls by access level and, on
 * the first request, fills the drop-down lists and reads the record together with its latest
 * logging row. Button_Save_Click inserts or updates the row through positional OleDb parameters,
 * checks that nobody changed the record since it was loaded, and drops unchanged columns from an
 * update. A new order with a quantity above zero also creates one parent asset and one child asset
 * per unit. The confirm and reject handlers act on a confirmation id that Page_Load stores in
 * ViewState.
 */
using System;
using System.Data;
using System.Configuration;
using System.Web;
using System.Web.UI.WebControls;
using System.Web.UI.HtmlControls;
using System.Data.OleDb;


public partial class OrderPage : BasePage
{
    /// <summary>
    /// Order id for this request; 0 means a new order. It is not persisted, so Page_Load sets it
    /// again on every request, including postbacks, before the button handlers read it.
    /// </summary>
    int nID;
    
    protected void Page_Load(object sender, EventArgs e)
    {
        // "Anonymous" starts as "0" on the first request and is kept across postbacks;
        // Button_Save_Click reads it to decide whether to register a customer and user from the
        // typed name and email.
        object objAnonymous = ViewState["Anonymous"];
        if (objAnonymous == null)
        {
            ViewState["Anonymous"] = "0";
        }

        // A UID in the query string opens an existing order by its stored UID instead of by
        // numeric ID. Any single quotes in it are doubled before it is placed inside the SQL
        // literal.
        string sUID = Request.QueryString["UID"];
        bool bUIDLogin = false;
        if (sUID != null && sUID.Length > 0)
        {
            nID = GLOBAL.SqlGetNumber("select ORDER_ID from TOrder where ORDER_UID = '" + sUID.Replace("'", "''") + "'");
            // An unknown UID stops the load here, so none of the hiding, list filling or record
            // reading below runs.
            if (nID == 0)
            {
                return;
            }
            bUIDLogin = true;
        }

        // Visitors who are not signed in, and anyone arriving through a UID link, get the reduced
        // form. Master panels, number, type, user and date inputs are hidden or locked, and status
        // cannot be changed.
        if (!User.Identity.IsAuthenticated || bUIDLogin)
        {
            ViewState["Anonymous"] = "1";
            Master.FindControl("Panel1").Visible = false;
            Master.FindControl("Panel2").Visible = false;
            Master.FindControl("Panel3").Visible = false;
            Master.FindControl("Panel4").Visible = false;
            LabelNumber.Visible = false;
            Number.Visible = false;
            LabelTypeList.Visible = false;
            TypeList.Visible = false;
            LabelUserList.Visible = false;
            UserList.Visible = false;
            StatusList.Enabled = false;
            // Only a UID visitor keeps the comments and attachments tabs, because only they are
            // looking at an existing order. The confirm tab is hidden in both cases by the lines
            // after this block.
            if (!bUIDLogin)
            {
                TabPanelComments.Visible = false;
                TabPanelComments.HeaderText = "";
                TabPanelAttachments.Visible = false;
                TabPanelAttachments.HeaderText = "";
                TabPanelConfirm.Visible = false;
                TabPanelConfirm.HeaderText = "";
            }
            TabPanelLogging.Visible = false;
            TabPanelLogging.HeaderText = "";
            TabPanelConfirm.Visible = false;
            TabPanelConfirm.HeaderText = "";
            LabelConfirmation.Visible = false;
            Image_Confirm.Visible = false;
            ImageDate.Visible = false;
            Date.Enabled = false;
        }
        else
        {
            // Signed-in users without a UID must pass this role check or are sent to Default.aspx.
            if (!CRoles.ValidateAccess(GLOBAL.GetObjectInt(Session["RoleID"]), 0, 15, 0, 1))
                Response.Redirect("Default.aspx");
        }

        // A UID login already set nID from the lookup above, so the ID query parameter is read
        // only otherwise. In that case the save button's visibility is left as declared in the
        // markup.
        if (!bUIDLogin)
        {
            nID = GLOBAL.GetObjectInt(Request.QueryString["ID"]);

            // The last argument to ValidateAccess differs by mode: 8 when editing an existing
            // order and 2 when creating one.
            Button_Save.Visible =
                CRoles.ValidateAccess(GLOBAL.GetObjectInt(Session["RoleID"]), 0, 15, 0, (nID != 0 ? 8 : 2));
        }

        if (!IsPostBack)
        {
            ((Label)ListHeader1.FindControl("Title")).Text = Resources.Resource.Order;

            // The number box is editable only when the AutoNumbering setting is 2; for any other
            // value it is read-only.
            Number.ReadOnly = (CSettings.GetNumber("AutoNumbering") == 2 ? false : true);

            // A separate role check controls the confirm tab, independent of the anonymous branch
            // above.
            if (!CRoles.ValidateAccess(GLOBAL.GetObjectInt(HttpContext.Current.Session["RoleID"]), 0, 54, 0, 1))
            {
                TabPanelConfirm.Visible = false;
                TabPanelConfirm.HeaderText = "";
            }

            int nUserID = GLOBAL.GetObjectInt(HttpContext.Current.Session["UserID"]);
            // When m_bEvlelix is set, the model cascading list's category carries the current user
            // id, e.g. "Model:42;" for user 42.
            if(GLOBAL.m_bEvlelix)
                CascadingDropDownModel.Category = "Model:" + nUserID + ";";
            else
                CascadingDropDownModel.Category = "Model";
            
            Date.Text = GLOBAL.GetObjectDate(DateTime.Now);

            CategoryList.DataValueField = "ITEMCATEGORY_ID";
            CategoryList.DataTextField = "ITEMCATEGORY_NAME";
            CategoryList.DataSource = GLOBAL.GetCategoryList(131072);
            CategoryList.DataBind();
            // HasItems is called before the blank entry is inserted, so it sees only the bound
            // rows. The blank entry with value "0" then stands for "none selected" and becomes 0
            // through GetObjectInt on save.
            GLOBAL.HasItems(LabelCategoryList, CategoryList);
            CategoryList.Items.Insert(0, "");
            CategoryList.Items[0].Value = "0";

            TypeList.DataValueField = "ITEMTYPE_ID";
            TypeList.DataTextField = "ITEMTYPE_NAME";
            TypeList.DataSource = GLOBAL.GetTypeList(131072);
            TypeList.DataBind();
            GLOBAL.HasItems(LabelTypeList, TypeList);
            TypeList.Items.Insert(0, "");
            TypeList.Items[0].Value = "0";

            StatusList.DataValueField = "ITEMSTATUS_ID";
            StatusList.DataTextField = "ITEMSTATUS_NAME";
            StatusList.DataSource = GLOBAL.GetItemStatusList(131072);
            StatusList.DataBind();
            GLOBAL.HasItems(LabelStatusList, StatusList);
            StatusList.Items.Insert(0, "");
            StatusList.Items[0].Value = "0";
            // Index 1 is the first bound status, because index 0 is the blank entry just inserted.
            StatusList.SelectedIndex = 1;

            UserList.DataValueField = "USER_ID";
            UserList.DataTextField = "USER_USERNAME";
            UserList.DataSource = GLOBAL.GetUserList(false);
            UserList.DataBind();
            UserList.Items.Insert(0, "");
            UserList.Items[0].Value = "0";
            // New orders default to the signed-in user; for an existing order this choice is
            // replaced by the stored ORDER_USER_ID further down.
            GLOBAL.SetCurrentDropDownListItem2(UserList, Session["UserID"], 128);

            AdminList.DataValueField = "USER_ID";
            AdminList.DataTextField = "USER_USERNAME";
            AdminList.DataSource = GLOBAL.GetUserList(true);
            AdminList.DataBind();
            AdminList.Items.Insert(0, "");
            AdminList.Items[0].Value = "0";

            // From here on only existing orders are read; the order date becomes fixed and its
            // calendar picker is turned off.
            if (nID != 0)
            {
                Date.ReadOnly = true;
                ImageDate.Enabled = false;
                CalendarExtenderDate.Enabled = false;
                int nUserIDForRead = 0;

                //confirm
                if (nUserID > 0)
                {
                    // Looks for a pending confirmation for this user on this order. If one is
                    // found, the confirmation controls are shown and its id goes into ViewState
                    // for the confirm and reject handlers.
                    int nID2 = GLOBAL.SqlGetNumber("select CONFIRM_ID from GetUserConfirmations(" + nUserID + ", " + 131072 + ") where ENTITY_ID = " + nID);
                    if (nID2 > 0)
                    {
                        LabelConfirmation.Visible = true;
                        Image_Confirm.Visible = true;
                        ViewState["ConfirmID"] = nID2;
                    }
                }

                OleDbConnection objConnection = new OleDbConnection(ConfigurationManager.ConnectionStrings["Helpdesk"].ConnectionString);

                try
                {
                    // "Logging" set to "1" means the record was read through its latest logging
                    // row, so LastModified is known and the save can check it. "0" means there was
                    // no logging row and the save skips that check.
                    ViewState["Logging"] = "1";
                    objConnection.Open();
                    // Joins the order with its logging rows and keeps only the newest one (highest
                    // LOGGINGDATA_ID), using the top/rownum helpers to limit the result to one
                    // row.
                    string sSQL = "select " + GLOBAL.GetTopQ(1) + " * from TOrder, TLoggingData where ORDER_ID = " + nID + " and LOGGINGDATA_TABLE_ID = " + GLOBAL.nOrderTableID + " and LOGGINGDATA_ENTITY_ID = ORDER_ID " + GLOBAL.GetRownum(1, true) + " order by LOGGINGDATA_ID desc";
                    OleDbCommand objCommand;
                    OleDbDataReader objDataReader;
                    // The loop runs at most twice. The first pass uses the logging join; if it
                    // returns nothing, Logging is set to "0" and the plain order query is tried.
                    // If that also returns nothing, the not-found warning is shown.
                    while (true)
                    {
                        objCommand = new OleDbCommand(sSQL, objConnection);
                        objDataReader = objCommand.ExecuteReader();
                        if (objDataReader.Read())
                        {
                            if (Convert.ToString(ViewState["Logging"]) == "1")
                            {
                                // The date of the newest logging row is kept in ViewState so
                                // Button_Save_Click can compare it with the current newest row and
                                // detect a change made in between.
                                ViewState["LastModified"] = objDataReader["LOGGINGDATA_DATE"];
                            }

                            nUserIDForRead = GLOBAL.GetObjectInt(objDataReader["ORDER_USER_ID"]);
                            // Ownership is checked against the order's stored user. A failure
                            // throws, and the catch block below shows the message in Label1
                            // instead of the form data.
                            if (!GLOBAL.ValidateSelf(nUserIDForRead, 15, 0, 131072, nID))
                                throw new ArgumentException(Resources.Resource.Warning_UnauthorizedAccess);

                            Date.Text = GLOBAL.GetObjectDate(objDataReader["ORDER_DATE"]);
                            DateShipped.Text = GLOBAL.GetObjectDate(objDataReader["ORDER_DATESHIPPED"]);

                            Number.Text = Convert.ToString(objDataReader["ORDER_NUMBER"]);
                            Subject.Text = Convert.ToString(objDataReader["ORDER_SUBJECT"]);
                            object objSource = objDataReader["ORDER_BODY"];
                            // The body is stored as bytes and decoded with Encoding.Default, the
                            // same encoding the save uses to write it.
                            if (!GLOBAL.IsNull2(objSource))
                                Text.Value = System.Text.Encoding.Default.GetString((byte[])objSource);
                            Supplier.Text = Convert.ToString(objDataReader["ORDER_SUPPLIER"]);
                            Quantity.Text = Convert.ToString(objDataReader["ORDER_QUANTITY"]);
                            Price.Text = Convert.ToString(objDataReader["ORDER_PRICE"]);

                            GLOBAL.SetCurrentDropDownListItem(CategoryList, GLOBAL.GetObjectInt(objDataReader["ORDER_CATEGORY_ID"]));
                            GLOBAL.SetCurrentDropDownListItem(TypeList, GLOBAL.GetObjectInt(objDataReader["ORDER_TYPE_ID"]));
                            GLOBAL.SetCurrentDropDownListItem(StatusList, GLOBAL.GetObjectInt(objDataReader["ORDER_STATUS_ID"]));
                            GLOBAL.SetCurrentDropDownListItem2(UserList, nUserIDForRead, 128);
                            GLOBAL.SetCurrentDropDownListItem2(AdminList, GLOBAL.GetObjectInt(objDataReader["ORDER_ADMIN_ID"]), 128);

                            CascadingDropDownAssetType.SelectedValue = GLOBAL.GetObjectString(objDataReader["ORDER_ASSETTYPE_ID"]);
                            CascadingDropDownModel.SelectedValue = GLOBAL.GetObjectString(objDataReader["ORDER_MODEL"]);

                            // The six extra date, string and number fields are filled only when
                            // m_bQuameNo is set and the current org unit equals m_nObjOrgUnitID,
                            // the same condition the save uses to include those columns.
                            if(GLOBAL.m_bQuameNo)
                            {
                                if(GLOBAL.GetCurrentOrgUnit() == GLOBAL.m_nObjOrgUnitID)
                                {
                                    Date1.Text = GLOBAL.GetObjectDate(objDataReader["ORDER_DATE1"]);
                                    Date2.Text = GLOBAL.GetObjectDate(objDataReader["ORDER_DATE2"]);
                                    String1.Text = Convert.ToString(objDataReader["ORDER_STRING1"]);
                                    String2.Text = Convert.ToString(objDataReader["ORDER_STRING2"]);
                                    Float1.Text = Convert.ToString(objDataReader["ORDER_FLOAT1"]);
                                    Float2.Text = Convert.ToString(objDataReader["ORDER_FLOAT2"]);
                                }
                            }

                            break;
                        }
                        else
                        {
                            if (ViewState["Logging"] == "0")
                            {
                                Label1.Visible = true;
                                Label1.Text = Resources.Resource.Warning_RecordNotFound;
                                break;
                            }
                            else
                            {
                                ViewState["Logging"] = "0";
                                sSQL = "select * from TOrder where ORDER_ID = " + nID;
                            }
                        }
                    }
                    objDataReader.Close();
                }
                catch (Exception objException)
                {
                    Label1.Visible = true;
                    Label1.Text = Resources.Resource.Error + ": " + objException.Message.ToString();
                    GLOBAL.LogMsg(Label1.Text);
                }
                // The connection is closed outside the try, so it also closes after an exception
                // was caught.
                if (objConnection.State == ConnectionState.Open)
                {
                    objConnection.Close();
                }

                // For an asset type equal to m_nAktivum, the read and write check boxes come from
                // attribute bits in the flags of the entity link that points at this order.
                if (GLOBAL.m_bQuameNo && GLOBAL.GetObjectInt(CascadingDropDownAssetType.SelectedValue) == GLOBAL.m_nAktivum)
                {
                    int nLinkFlags = GLOBAL.SqlGetNumber("select ENTITYLINK_FLAGS from TEntityLink where ENTITYLINK_ENTITY2_ID = " + nID + " and ENTITYLINK_ENTITYTYPE2_FLAG = " + 131072);
                    AktivumRead.Checked = GLOBAL.GetAttributeNumber(nLinkFlags, GLOBAL.m_nAttributeTypeRead) > 0;
                    AktivumWrite.Checked = GLOBAL.GetAttributeNumber(nLinkFlags, GLOBAL.m_nAttributeTypeWrite) > 0;
                    AktivumRead.Visible = true;
                    AktivumWrite.Visible = true;
                }
            }
            else
            {
                // A new order has no comments, log or confirmation yet, so those tabs are hidden.
                TabPanelComments.Visible = false;
                TabPanelComments.HeaderText = "";
                TabPanelLogging.Visible = false;
                TabPanelLogging.HeaderText = "";
                TabPanelConfirm.Visible = false;
                TabPanelConfirm.HeaderText = "";
            }

            // Under m_bQuameNo some labels get fixed texts, and the six extra fields become
            // visible only for the m_nObjOrgUnitID org unit.
            if(GLOBAL.m_bQuameNo)
            {
                if(GLOBAL.GetCurrentOrgUnit() == GLOBAL.m_nObjOrgUnitID)
                {
                    LabelAdminList.Text = "Schvalovatel";
                    LabelCategoryList.Text = "Způsob objednání:";
                    LabelDate1.Text = "Fa doručena dne";
                    LabelDate1.Visible = true;
                    Date1.Visible = true;
                    ImageDate1.Visible = true;
                    LabelDate2.Text = "Fa předána fin. útv. dne";
                    LabelDate2.Visible = true;
                    Date2.Visible = true;
                    ImageDate2.Visible = true;
                    LabelString1.Text = "Číslo fa/výd. dokladu";
                    LabelString1.Visible = true;
                    String1.Visible = true;
                    LabelFloat1.Text = "Očekávaná částka";
                    LabelFloat1.Visible = true;
                    Float1.Visible = true;
                }

                LabelAssetType.Text = "Objekt";
                LabelModel.Text = Resources.Resource.Type;
            }
        }
    }
    /// <summary>
    /// Builds one OleDb command whose positional parameters must be added in the same order as the
    /// question marks in the SQL text. Parameters are removed again for columns that did not
    /// change.
    /// </summary>
    protected void Button_Save_Click(object sender, EventArgs e)
    {
        bool bOK = false;
        bool UserRegistered = false; //if the user has filled nonexisting CustomerName and Email 
        int nNewCustomerID = 0;

        int nUserID = GLOBAL.GetObjectInt(UserList.SelectedValue);
        int nCustomerID = GLOBAL.GetObjectInt(ViewState["CustomerID"]);

        // GetAutoNumber receives the current id and the typed number. For an update its result is
        // not written, because the update text has no ORDER_NUMBER column.
        int nNumber = GLOBAL.GetAutoNumber("TOrder", GLOBAL.GetCurrentOrgUnit(), nID, Number.Text);

        int nUserID2 = 0;

        // Anonymous and UID visitors are registered on save. A customer is created only when a
        // name was typed, and a user only when the email passes EmailMatch. UserRegistered is set
        // even if neither is created, in which case the new ids stay 0.
        if (ViewState["Anonymous"].ToString() == "1")
        {
            UserRegistered = true;
            if (CustomerName.Text.Length > 0)
            {
                nNewCustomerID = GLOBAL.AddCustomer(CustomerName.Text, Email.Text, 6);
            }
            if (GLOBAL.EmailMatch(Email.Text))
            {
                nUserID2 = GLOBAL.AddUser(Email.Text, "", "", "", "", nNewCustomerID, 1, 6, GLOBAL.GetCurrentOrgUnit());
            }
        }

        OleDbConnection objConnection = new OleDbConnection(ConfigurationManager.ConnectionStrings["Helpdesk"].ConnectionString);

        try
        {
            string sSQL2 = "";
            string sSQL3 = "";
            // The six optional columns are added when m_bQuameNo is set and the org unit matches.
            // sSQL2 holds their names for the insert column list and sSQL3 the matching
            // placeholders.
            if (GLOBAL.m_bQuameNo && GLOBAL.GetCurrentOrgUnit() == GLOBAL.m_nObjOrgUnitID)
            {
                sSQL2 = ",ORDER_DATE1 ,ORDER_DATE2 ,ORDER_STRING1 ,ORDER_STRING2 ,ORDER_FLOAT1 ,ORDER_FLOAT2 ";
                sSQL3 = ",?,?,?,?,?,?";
            }
            
            objConnection.Open();
            OleDbCommand objCommand = new OleDbCommand();
            objCommand.Connection = objConnection;
            if (nID == 0)
            {
                // Insert has 21 base columns and 21 placeholders. The first three (UID, number,
                // date) are added here; the other 18 are shared with the update and added below.
                objCommand.CommandText = "insert into TOrder (ORDER_UID, ORDER_NUMBER, ORDER_DATE, ORDER_TYPE_ID, ORDER_CATEGORY_ID, ORDER_STATUS_ID, ORDER_USER_ID, ORDER_ADMIN_ID, ORDER_CUSTOMER_ID, ORDER_SUBJECT_ID, ORDER_SUBJECT, ORDER_BODY, ORDER_ASSETTYPE_ID, ORDER_MODEL, ORDER_SUPPLIER, ORDER_QUANTITY, ORDER_PRICE, ORDER_UNITPRICE, ORDER_DATESHIPPED, ORDER_ORGUNIT_ID, ORDER_FLAGS" + sSQL2 + ") values(?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?" + sSQL3 + ")";
                objCommand.Parameters.Add("ORDER_UID", OleDbType.VarChar, 256).Value = GLOBAL.NewGuid();
                objCommand.Parameters.Add("ORDER_NUMBER", OleDbType.Integer).Value = nNumber;
                objCommand.Parameters.Add("ORDER_DATE", OleDbType.Date).Value = GLOBAL.MyParseDate(Date.Text);
            }
            else
            {
                // Turns the column list into set clauses. For example ",ORDER_DATE1 ,ORDER_DATE2 "
                // becomes ",ORDER_DATE1=?,ORDER_DATE2=?" and then ", ORDER_DATE1=?,
                // ORDER_DATE2=?", which follows ORDER_FLAGS=? in the update.
                sSQL2 = sSQL2.Replace(" ", "=?").Replace(",", ", ");
                objCommand.CommandText = "update TOrder set ORDER_TYPE_ID=?, ORDER_CATEGORY_ID=?, ORDER_STATUS_ID=?, ORDER_USER_ID=?, ORDER_ADMIN_ID=?, ORDER_CUSTOMER_ID=?, ORDER_SUBJECT_ID=?, ORDER_SUBJECT=?, ORDER_BODY=?, ORDER_ASSETTYPE_ID=?, ORDER_MODEL=?, ORDER_SUPPLIER=?, ORDER_QUANTITY=?, ORDER_PRICE=?, ORDER_UNITPRICE=?, ORDER_DATESHIPPED=?, ORDER_ORGUNIT_ID=?, ORDER_FLAGS=?" + sSQL2 + " where ORDER_ID = " + nID;
            }

            objCommand.Parameters.Add("ORDER_TYPE_ID", OleDbType.Integer).Value = GLOBAL.GetObjectInt(TypeList.SelectedValue);
            objCommand.Parameters.Add("ORDER_CATEGORY_ID", OleDbType.Integer).Value = GLOBAL.GetObjectInt(CategoryList.SelectedValue);
            objCommand.Parameters.Add("ORDER_STATUS_ID", OleDbType.Integer).Value = GLOBAL.GetObjectInt(StatusList.SelectedValue);

            // The user chosen in the list wins. Only a registered visitor with no selection gets
            // the newly created user; the customer below follows the same rule with the ViewState
            // customer id.
            if (UserRegistered && nUserID == 0)
                objCommand.Parameters.Add("ORDER_USER_ID", OleDbType.Integer).Value = nUserID2;
            else
                objCommand.Parameters.Add("ORDER_USER_ID", OleDbType.Integer).Value = nUserID;

            objCommand.Parameters.Add("ORDER_ADMIN_ID", OleDbType.Integer).Value = GLOBAL.GetObjectInt(AdminList.SelectedValue);

            if (UserRegistered && nCustomerID == 0)
                objCommand.Parameters.Add("ORDER_CUSTOMER_ID", OleDbType.Integer).Value = nNewCustomerID;
            else
                objCommand.Parameters.Add("ORDER_CUSTOMER_ID", OleDbType.Integer).Value = nCustomerID;

            objCommand.Parameters.Add("ORDER_SUBJECT_ID", OleDbType.Integer).Value = 0;
            objCommand.Parameters.Add("ORDER_SUBJECT", OleDbType.VarChar, 256).Value = Subject.Text;

            // The body is written as bytes in Encoding.Default, with the parameter size set to the
            // byte count of the text.
            OleDbParameter objBinaryData = new OleDbParameter("@ORDER_BODY", OleDbType.VarBinary, System.Text.Encoding.Default.GetByteCount(Text.Value));
            objBinaryData.Value = System.Text.Encoding.Default.GetBytes(Text.Value);
            objCommand.Parameters.Add(objBinaryData);
           
            int nAssetType = GLOBAL.GetTextInt(AssetTypeList.SelectedValue);
            objCommand.Parameters.Add("ORDER_ASSETTYPE_ID", OleDbType.Integer).Value = nAssetType;
            objCommand.Parameters.Add("ORDER_MODEL", OleDbType.VarChar, 256).Value = ModelList.SelectedValue;
            objCommand.Parameters.Add("ORDER_SUPPLIER", OleDbType.VarChar, 256).Value = Supplier.Text;
            objCommand.Parameters.Add("ORDER_QUANTITY", OleDbType.Integer).Value = GLOBAL.GetTextInt(Quantity.Text);
            objCommand.Parameters.Add("ORDER_PRICE", OleDbType.Double).Value = GLOBAL.GetTextDouble(Price.Text);
            objCommand.Parameters.Add("ORDER_UNITPRICE", OleDbType.Double).Value = 0;
            objCommand.Parameters.Add("ORDER_DATESHIPPED", OleDbType.Date).Value = GLOBAL.MyParseDate(DateShipped.Text);
            objCommand.Parameters.Add("ORDER_ORGUNIT_ID", OleDbType.Integer).Value = GLOBAL.GetCurrentOrgUnit();
            objCommand.Parameters.Add("ORDER_FLAGS", OleDbType.Integer).Value = 1;
            
            if (GLOBAL.m_bQuameNo && GLOBAL.GetCurrentOrgUnit() == GLOBAL.m_nObjOrgUnitID)
            {
                objCommand.Parameters.Add("ORDER_DATE1", OleDbType.Date).Value = GLOBAL.MyParseDate(Date1.Text);
                objCommand.Parameters.Add("ORDER_DATE2", OleDbType.Date).Value = GLOBAL.MyParseDate(Date2.Text);
                objCommand.Parameters.Add("ORDER_STRING1", OleDbType.VarChar, 256).Value = String1.Text;
                objCommand.Parameters.Add("ORDER_STRING2", OleDbType.VarChar, 256).Value = String2.Text;
                objCommand.Parameters.Add("ORDER_FLOAT1", OleDbType.Double).Value = GLOBAL.GetTextDouble(Float1.Text);
                objCommand.Parameters.Add("ORDER_FLOAT2", OleDbType.Double).Value = GLOBAL.GetTextDouble(Float2.Text);
            }

            // The concurrency check and column pruning run only for existing orders that were
            // loaded through a logging row.
            if (nID > 0 && Convert.ToString(ViewState["Logging"]) == "1")
            {
                string sLastModified = Convert.ToString(ViewState["LastModified"]);
                string sSQL = "select " + GLOBAL.GetTopQ(1) + " * from TOrder, TLoggingData where ORDER_ID = " + nID + " and LOGGINGDATA_TABLE_ID = " + GLOBAL.nOrderTableID + " and LOGGINGDATA_ENTITY_ID = ORDER_ID " + GLOBAL.GetRownum(1, true) + " order by LOGGINGDATA_ID desc";
                OleDbCommand objCommand2 = new OleDbCommand(sSQL, objConnection);
                OleDbDataReader objDataReader2 = objCommand2.ExecuteReader();
                if (objDataReader2.Read())
                {
                    string sModified = Convert.ToString(objDataReader2["LOGGINGDATA_DATE"]);
                    // The newest logging date is compared as a string with the one saved at load
                    // time. Any difference aborts the save with a message and closes the reader
                    // and connection before returning.
                    if (sModified != sLastModified)
                    {
                        Label1.Visible = true;
                        Label1.Text = "Concurrency updates error: Another user already modified this record. Cannot save the item";
                        GLOBAL.LogMsg(Label1.Text);
                        objDataReader2.Close();
                        objConnection.Close();
                        return;
                    }
                    // Each result column from the last one down to index 1 is matched by name
                    // against the command's parameters, whose names have "@" removed so
                    // "@ORDER_BODY" matches ORDER_BODY. Parameters are walked from the end, so
                    // RemoveAt does not shift the ones still to be visited.
                    for (int l = objDataReader2.FieldCount - 1; l >= 1; l--)
                    {
                        string dr_field = objDataReader2.GetName(l);
                        string dr_value = Convert.ToString(objDataReader2[l]);
                        for (int i = objCommand.Parameters.Count - 1; i >= 0; i--)
                        {
                            string cm_name = Convert.ToString(objCommand.Parameters[i]).Replace("@", "");
                            string cm_value = Convert.ToString(objCommand.Parameters[i].Value);
                            if (dr_field == cm_name)
                            {
                                bool bBreak = false;
                                // The body is compared as decoded text with the text box value,
                                // because the stored value is a byte array.
                                if (cm_name == "ORDER_BODY")
                                {
                                    object objSource = objDataReader2[l];
                                    if (!GLOBAL.IsNull2(objSource))
                                        dr_value = System.Text.Encoding.Default.GetString((byte[])objSource);
                                    if (Text.Value == dr_value)
                                        bBreak = true;
                                }
                                else if (dr_value == cm_value)
                                    bBreak = true;
                                if (bBreak)
                                {
                                    objCommand.Parameters.RemoveAt(i);
                                    // Removing a parameter also removes its "COL=?" clause. The
                                    // first replace handles a clause followed by a comma; the
                                    // second handles the last clause before " where".
                                    objCommand.CommandText = objCommand.CommandText.Replace(cm_name + "=?, ", "");
                                    objCommand.CommandText = objCommand.CommandText.Replace(cm_name + "=? ", "");
                                }
                            }
                        }
                    }
                }
                objDataReader2.Close();
            }

            // Removing the final set clause leaves a dangling comma. For example
            // "ORDER_ORGUNIT_ID=?, ORDER_FLAGS=? where" becomes "ORDER_ORGUNIT_ID=?, where" and is
            // repaired here.
            objCommand.CommandText = objCommand.CommandText.Replace(", where ", " where ");

            // When every parameter was removed, nothing changed and no update is sent.
            if (objCommand.Parameters.Count > 0)
            {
                objCommand.ExecuteNonQuery();
            }

            //attachments
            bool bNew = false;
            if (nID == 0)
            {
                bNew = true;
                // The new order id is read on the same open connection right after the insert;
                // attachments uploaded before the order existed are then saved against that id.
                nID = GLOBAL.GetLastInsertedItemID(objConnection, "TOrder");
                //add attachments record
                Attachments.SaveNewAttachments(131072, nID);
            }

            if (bNew)
            {
                // A new order with quantity 3 creates one parent asset carrying supplier, number,
                // price, quantity and dates, plus three child assets under it. Each child gets the
                // asset type, the selected model and the same process id as the parent.
                int nQuantity = GLOBAL.GetObjectInt(Quantity.Text);
                if(nQuantity > 0)
                {
                    int nParentID = GLOBAL.AddAsset(0, 22, 0, 16);
                    
                    // add process
                    GLOBAL.AddAssetProcess(1000000017, nParentID);

                    // supplier
                    GLOBAL.SetAttributeString(nParentID, 0, 42, Supplier.Text);
                    
                    // order number
                    GLOBAL.SetAttributeString(nParentID, 0, 46, nNumber.ToString());

                    // price
                    GLOBAL.SetAttributeNumber(nParentID, 0, 1, GLOBAL.GetObjectInt(Price.Text));

                    // total number of assets
                    GLOBAL.SetAttributeNumber(nParentID, 0, 47, nQuantity);
                    
                    // order date
                    GLOBAL.SetAttributeDate(nParentID, 0, 45, GLOBAL.MyParseDate(Date.Text));

                    // delivery date
                    GLOBAL.SetAttributeDate(nParentID, 0, 48, GLOBAL.MyParseDate(DateShipped.Text));

                    // add processes to assets
                    for (int i = 0; i < nQuantity; i++)
                    {
                        int nChildID = GLOBAL.AddAsset(nAssetType, 0, nParentID, 16);

                        // model
                        GLOBAL.SetAttributeString(nChildID, 0, 16, ModelList.SelectedValue);

                        // add process
                        GLOBAL.AddAssetProcess(1000000017, nChildID);
                    }
                }
            }

            // bOK is set only after every step in the try block succeeded; any exception leaves it
            // false and shows the error in Label1.
            bOK = true;
        }
        catch (Exception objException)
        {
            Label1.Visible = true;
            Label1.Text = Resources.Resource.Error + ": " + objException.Message.ToString();
            GLOBAL.LogMsg(Label1.Text);
        }

        if (bOK)
        {
            // Signed-in users return to the order list; registered visitors get a fresh empty
            // order page.
            if (!UserRegistered)
            {
                Response.Redirect("OrderList.aspx");
            }
            else
            {
                Response.Redirect("OrderPage.aspx");
            }
        }

        if (objConnection.State == ConnectionState.Open)
        {
            objConnection.Close();
        }
    }

    /// <summary>
    /// Confirms the pending confirmation stored by Page_Load, with the note text, and reloads this
    /// order if GLOBAL.Confirm reports success. nID was set again by Page_Load on this postback.
    /// </summary>
    protected void Button_Confirm_Click(object sender, EventArgs e)
    {
        int nID2 = GLOBAL.GetObjectInt(ViewState["ConfirmID"]);
        if (GLOBAL.Confirm(nID2, ConfirmNote.Text, true))
        {
            Response.Redirect("OrderPage.aspx?ID=" + nID);
        }
    }

    /// <summary>
    /// Same as the confirm handler but passes false to GLOBAL.Confirm to reject the confirmation.
    /// </summary>
    protected void Button_Reject_Click(object sender, EventArgs e)
    {
        int nID2 = GLOBAL.GetObjectInt(ViewState["ConfirmID"]);
        if (GLOBAL.Confirm(nID2, ConfirmNote.Text, false))
        {
            Response.Redirect("OrderPage.aspx?ID=" + nID);
        }
    }
}
