/*
 * Builds the shared master-page frame for each request: the org unit and language pickers, the
 * login buttons, the search box and its options, and a site-map tree loaded from the database. On
 * the first load, Page_Load restores these controls from session values and starts the tree build.
 * PopulateSubLevel and PopulateNodes call each other recursively: one query per node fetches that
 * node's children, filtered by the user's role. The click and change handlers write their choices
 * back into session keys (UserID, OrgUnit, UserLanguage, the Search* keys) and redirect, so the
 * next first load picks them up.
 */
using System;
using System.Data;
using System.Collections;
using System.Configuration;
using System.Web;
using System.Web.Security;
using System.Web.UI;
using System.Web.UI.WebControls;
using System.Web.UI.WebControls.WebParts;
using System.Web.UI.HtmlControls;
using System.Data.OleDb;


public partial class Navigation : System.Web.UI.MasterPage
{
	/// <summary>
	/// Typed wrappers over the context's profile and application objects, cast to the site's
	/// generated types.
	/// </summary>
	protected System.Web.Profile.DefaultProfile Profile
	{
		get
		{
			return (System.Web.Profile.DefaultProfile)Context.Profile;
		}
	}
	
	protected ASP.global_asax ApplicationInstance
	{
		get
		{
			return (ASP.global_asax)Context.ApplicationInstance;
		}
	}
	
    protected void Page_Load(object sender, EventArgs e)
    {
        if (!IsPostBack)
        {
            Button_Logout.Text = Button_Logout.Text.ToUpper();
            // Enter pressed in the search box clicks the search button on the client and returns
            // false, which suppresses the browser's default form submit. The button is found by
            // its rendered ClientID.
            SearchText.Attributes.Add("onkeydown", "if(event.which || event.keyCode){if ((event.which == 13) || (event.keyCode == 13)) {document.getElementById('" + Button_Search.ClientID + "').click();return false;}} else {return true}; ");

            OrgUnitList.DataValueField = "ORGUNIT_ID";
            OrgUnitList.DataTextField = "ORGUNIT_NAME";
            OrgUnitList.DataSource = GLOBAL.GetOrgUnitList(GLOBAL.GetObjectInt(Session["UserID"]), GLOBAL.GetObjectInt(Session["UserOrgUnit"]));
            OrgUnitList.DataBind();
            // Session["OrgUnit"] must be set before this runs, because ToString on null throws.
            // Its value must also match one of the bound ORGUNIT_ID values.
            OrgUnitList.SelectedValue = Session["OrgUnit"].ToString();         
         
            Language.SelectedValue = GLOBAL.GetObjectString(Session["UserLanguage"]);
            Unregistered.Visible = !GLOBAL.IsRegistered();

            int c = 0;            
            // Parent id 0 with no parent node builds the root entries; the level starts at 0 and
            // is raised to 1 inside PopulateSubLevel.
            PopulateSubLevel(c, 0, null);
            
            // Restores the search state that Button_Search_Click stored as "True"/"False" strings.
            // A missing key gives false, because Convert.ToBoolean returns false for null.
            SearchText.Text = Convert.ToString(Session["SearchText"]);
            CheckBox_Tickets.Checked = Convert.ToBoolean(Session["SearchTickets"]);
            CheckBox_Emails.Checked = Convert.ToBoolean(Session["SearchEmails"]);
            CheckBox_Jobs.Checked = Convert.ToBoolean(Session["SearchJobs"]);
            CheckBox_Orders.Checked = Convert.ToBoolean(Session["SearchOrders"]);
            CheckBox_Announcements.Checked = Convert.ToBoolean(Session["SearchAnnouncements"]);
            CheckBox_FAQ.Checked = Convert.ToBoolean(Session["SearchFAQ"]);
            CheckBox_Downloads.Checked = Convert.ToBoolean(Session["SearchDownloads"]);
            CheckBox_Attachments.Checked = Convert.ToBoolean(Session["SearchAttachments"]);
            CheckBox_Comments.Checked = Convert.ToBoolean(Session["SearchComments"]);

            // The configured logo replaces the markup's image only when the setting is non-empty.
            string strLogo = CSettings.GetString("HelpdeskLogo");
            if (strLogo.Length > 0)
            {
                SelriRo.ImageUrl = strLogo;
            }
        }

        // Runs on postbacks too; a user id of 0 or less (as set by logout) leaves both buttons in
        // their markup state.
        if (GLOBAL.GetObjectInt(Session["UserID"]) > 0)
        {
            Button_CurrentUser.Visible = true;
            Button_Logout.Visible = true;
            Button_CurrentUser.Text = Session["Username"].ToString().ToUpper();
        }
    }

    /// <summary>
    /// Fetches the children of parentid that the current user's role may see and hands them to
    /// PopulateNodes, which recurses back here for every child. The number of queries therefore
    /// grows with the number of visible nodes.
    /// </summary>
    private void PopulateSubLevel(int nLevel, int parentid, TreeNode parentNode) 
    {
        nLevel = nLevel + 1;
        
        OleDbConnection myOleDbConnection = new OleDbConnection(ConfigurationManager.ConnectionStrings["Helpdesk"].ConnectionString);
        // The query excludes a site-map entry when the user's role has a TRoleAccess row for it
        // with flag bit 1 clear. The extra unnamed column counts each row's children. Rows are
        // ordered by SITEMAP_NATIVEID, which the break in PopulateNodes relies on.
        string strSQL = "select A.*, (select count(*) from TSiteMap where SITEMAP_PARENT_ID = A.SITEMAP_ID) from TSiteMap A where SITEMAP_PARENT_ID = ? and SITEMAP_ID not in (select ROLEACCESS_SITEMAP_ID from TRoleAccess where (ROLEACCESS_FLAGS & 1) = 0 and ROLEACCESS_ROLE_ID in (select USER_ROLE_ID from TUser where USER_ID = ?)) order by SITEMAP_NATIVEID";
        
        if (GLOBAL.m_bOracle)
        {
	        // The Oracle rewrite matches the condition text exactly, so any edit to that condition
	        // in strSQL must be made here as well.
	        strSQL = strSQL.Replace("(ROLEACCESS_FLAGS & 1) = 0", "bitops2.bitand(ROLEACCESS_FLAGS, 1) = 0");	        
        }
        
        OleDbCommand myCommand = new OleDbCommand(strSQL, myOleDbConnection);
        // OleDb parameters are positional, so they must be added in the order of the ? marks:
        // parent id first, then user id.
        myCommand.Parameters.AddWithValue("?", parentid);
        myCommand.Parameters.AddWithValue("?", GLOBAL.GetObjectInt(Session["UserID"]));
        OleDbDataAdapter myOleDbDataAdapter = new OleDbDataAdapter(myCommand);
        DataTable dt = new DataTable();
        // Fill opens and closes the connection itself, so the connection is never opened
        // explicitly.
        myOleDbDataAdapter.Fill(dt);
 
        // A null parent means top-level entries, which go straight into the TreeView's root
        // collection.
        PopulateNodes(nLevel, dt, parentNode == null ? TreeView_Sitemap.Nodes : parentNode.ChildNodes);
    }
 
    /// <summary>
    /// Turns each row into a TreeNode, adds any archive-year children, then recurses to load the
    /// node's database children.
    /// </summary>
    private void PopulateNodes(int nLevel, DataTable dt, TreeNodeCollection nodes) 
    {
	    foreach (DataRow dr in dt.Rows) 
	    {
		    int nNativeID = Convert.ToInt32(dr["SITEMAP_NATIVEID"]);
            // This is a direct cast, so Session["UserOrgUnit"] must hold a boxed int, not a
            // string.
            int nUserOrgUnit = (int) Session["UserOrgUnit"];

            // Rows arrive sorted by native id, so once one id above 2000 is hit for a user outside
            // org units 1 and 2, the break skips it and every later sibling at this level.
            if (nNativeID > 2000 && nUserOrgUnit != 2 && nUserOrgUnit != 1)
            {		    
                break;
            }
            
		    TreeNode tn = new TreeNode();
		    tn.Value = dr["SITEMAP_ID"].ToString();
		    // The SITEMAP_NAME value is used as a key into the global Resource file. When no entry
		    // is found, the raw name is shown; either way the text is uppercased.
		    object objRes = GetGlobalResourceObject("Resource", dr["SITEMAP_NAME"].ToString());
			if (objRes != null)
			{
			    tn.Text = objRes.ToString().ToUpper();
			}
			else
			{
			    tn.Text = dr["SITEMAP_NAME"].ToString().ToUpper();
			}
			
		    string strURL = dr["SITEMAP_URL"].ToString();
		    if (strURL.Length > 0)
		    {
			    tn.NavigateUrl = strURL;
		    }
		    else
		    {
			    // Entries without a URL render as plain labels that do nothing when clicked.
			    tn.SelectAction = TreeNodeSelectAction.None;
		    }
		    tn.ImageUrl = dr["SITEMAP_IMAGE"].ToString();
      
		    // Level 1 nodes are expanded, level 2 nodes keep the TreeNode default, and level 3 and
		    // deeper are collapsed.
		    if (nLevel == 1)
		    {
			    tn.Expanded = true;
		    }
		    else if (nLevel != 2)
		    {
			    tn.Expanded = false;
		    }                  
		    nodes.Add(tn);
		    
		    // The entry with native id 60 gets one child per archived year for tickets, jobs,
		    // orders and emails, each group shown only if the role passes its Show access check.
		    // For example, archived tickets in 2019 and 2021 add "Tickets/2019" and
		    // "Tickets/2021". Both link to the same TicketList.aspx?Archive=1; the year is carried
		    // only in Value and Text.
		    if (nNativeID == 60)
		    {
		        if (CRoles.ValidateAccess(GLOBAL.GetObjectInt(Session["RoleID"]), 0, (int) Constants.SectionTypes.SECTION_DATABASE_TICKETS_ARCHIVE, 0, (int) Constants.AccessLevel.Show))
			    {
			        ArrayList myArrayList = new ArrayList();
                    // Flag bit 256 on a row selects archived records, and the distinct years come
                    // back in ascending order.
                    GLOBAL.SqlGetIntArray("select distinct DATEPART(yy, TICKET_DATE) as Year1 from TTicket where (coalesce(TICKET_FLAGS, 0) & 256) = 256 order by Year1", "Year1", ref myArrayList);
                    for (int i = 0; i < myArrayList.Count; i++)
                    {
                        TreeNode tnSub = new TreeNode();
                        tnSub.Value = myArrayList[i].ToString();
                        tnSub.Text = Resources.Resource.Tickets + '/' + myArrayList[i].ToString();
		                tnSub.NavigateUrl = "TicketList.aspx?Archive=1";           
		                tn.ChildNodes.Add(tnSub);
	                }
			    }		    

		        if (CRoles.ValidateAccess(GLOBAL.GetObjectInt(Session["RoleID"]), 0, (int) Constants.SectionTypes.SECTION_DATABASE_JOBS_ARCHIVE, 0, (int) Constants.AccessLevel.Show))
			    {
			        ArrayList myArrayList = new ArrayList();
                    GLOBAL.SqlGetIntArray("select distinct DATEPART(yy, JOB_DATE) as Year1 from TJob where (coalesce(JOB_FLAGS, 0) & 256) = 256 order by Year1", "Year1", ref myArrayList);
                    for (int i = 0; i < myArrayList.Count; i++)
                    {
                        TreeNode tnSub = new TreeNode();
                        tnSub.Value = myArrayList[i].ToString();
                        tnSub.Text = Resources.Resource.Jobs + '/' + myArrayList[i].ToString();
		                tnSub.NavigateUrl = "JobList.aspx?Archive=1";           
		                tn.ChildNodes.Add(tnSub);
	                }
			    }		    

		        if (CRoles.ValidateAccess(GLOBAL.GetObjectInt(Session["RoleID"]), 0, (int) Constants.SectionTypes.SECTION_DATABASE_ORDERS_ARCHIVE, 0, (int) Constants.AccessLevel.Show))
			    {
			        ArrayList myArrayList = new ArrayList();
                    GLOBAL.SqlGetIntArray("select distinct DATEPART(yy, ORDER_DATE) as Year1 from TOrder where (coalesce(ORDER_FLAGS, 0) & 256) = 256 order by Year1", "Year1", ref myArrayList);
                    for (int i = 0; i < myArrayList.Count; i++)
                    {
                        TreeNode tnSub = new TreeNode();
                        tnSub.Value = myArrayList[i].ToString();
                        tnSub.Text = Resources.Resource.Orders + '/' + myArrayList[i].ToString();
		                tnSub.NavigateUrl = "OrderList.aspx?Archive=1";           
		                tn.ChildNodes.Add(tnSub);
	                }
			    }		    

		        if (CRoles.ValidateAccess(GLOBAL.GetObjectInt(Session["RoleID"]), 0, (int) Constants.SectionTypes.SECTION_DATABASE_EMAILS_ARCHIVE, 0, (int) Constants.AccessLevel.Show))
			    {
			        ArrayList myArrayList = new ArrayList();
                    GLOBAL.SqlGetIntArray("select distinct DATEPART(yy, EMAIL_DATE) as Year1 from TEmail where (coalesce(EMAIL_FLAGS, 0) & 256) = 256 order by Year1", "Year1", ref myArrayList);
                    for (int i = 0; i < myArrayList.Count; i++)
                    {
                        TreeNode tnSub = new TreeNode();
                        tnSub.Value = myArrayList[i].ToString();
                        tnSub.Text = Resources.Resource.Emails + '/' + myArrayList[i].ToString();
		                tnSub.NavigateUrl = "EmailList.aspx?Archive=1";           
		                tn.ChildNodes.Add(tnSub);
	                }
			    }		    
		    }
		    
		    // Database children are appended after any archive-year children already added to this
		    // node.
		    PopulateSubLevel(nLevel, int.Parse(dr["SITEMAP_ID"].ToString()), tn);
	    }
    }

    protected void Button_Logout_Click(object sender, EventArgs e)
    {
        // Setting the id to 0 makes the check in Page_Load treat the session as logged out.
        // Redirect ends the response.
        Session["UserID"] = 0;
        
        Response.Redirect("LoginPage.aspx?Logout=1"); 
    }

    protected void Button_CurrentUser_Click(object sender, EventArgs e)
    {
        Response.Redirect("UserPage.aspx?ID=" + Session["UserID"].ToString()); 
    }

    protected void TreeView_Sitemap_TreeNodeExpanded(object sender, TreeNodeEventArgs e)
    {
    }

    protected void TreeView_Sitemap_TreeNodeCollapsed(object sender, TreeNodeEventArgs e)
    {
    }

    protected void OrgUnitList_SelectedIndexChanged(object sender, EventArgs e)
    {
        // After the settings reload, the redirect to the same URL makes the next request a first
        // load, so the tree and lists are rebuilt for the new org unit.
        Session["OrgUnit"] = OrgUnitList.SelectedValue;
        CSettings.Load();        
        Response.Redirect(Request.Url.ToString());
    }

    protected void Language_SelectedIndexChanged(object sender, EventArgs e)
    {
        Session["UserLanguage"] = Language.SelectedValue;
        // The language is kept both in the session and in the user's stored settings, so it
        // carries over to later sessions.
        UserSettings myUserSettings = new UserSettings(GLOBAL.GetObjectInt(Session["UserID"]));
        myUserSettings.Set("Language", Language.SelectedValue);
        Response.Redirect("Default.aspx");
    }

    protected void Button_Search_Click(object sender, EventArgs e)
    {
        // Stored as strings, which Page_Load converts back with Convert.ToBoolean on the next
        // first load.
        Session["SearchText"] = SearchText.Text;
        Session["SearchTickets"] = CheckBox_Tickets.Checked.ToString();
        Session["SearchEmails"] = CheckBox_Emails.Checked.ToString();
        Session["SearchJobs"] = CheckBox_Jobs.Checked.ToString();
        Session["SearchOrders"] = CheckBox_Orders.Checked.ToString();
        Session["SearchAnnouncements"] = CheckBox_Announcements.Checked.ToString();
        Session["SearchFAQ"] = CheckBox_FAQ.Checked.ToString();
        Session["SearchDownloads"] = CheckBox_Downloads.Checked.ToString();
        Session["SearchAttachments"] = CheckBox_Attachments.Checked.ToString();
        Session["SearchComments"] = CheckBox_Comments.Checked.ToString();                                        
    
        Response.Redirect("SearchResults.aspx");
    }

    protected void TreeView_Sitemap_SelectedNodeChanged(object sender, EventArgs e)
    {
    }
}
