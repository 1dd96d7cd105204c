/*
 * Edits one helpdesk department: a numeric ID in the query string loads an existing department,
 * and a missing ID (stored as 0) sets the page up to create a new one. Page_Load fills the name,
 * description, e-mail and phone fields and binds the member and non-member grids. Each grid's
 * RowDataBound handler gives every row an org-unit dropdown. Control visibility is then set from
 * the session access level and the user's roles. Add and Remove move checked users between the two
 * grids through GLOBAL helpers, then MembersList_Change rebinds both grids and refreshes their
 * footer totals; Save runs the add or update stored procedure, may set the department leader, and
 * redirects to the department list.
 */
using System;
using System.Data;
using System.Data.SqlClient;
using System.Web;
using System.Web.Security;
using System.Web.UI;
using System.Web.UI.WebControls;
using System.Web.UI.WebControls.WebParts;
using System.Web.UI.HtmlControls;
using ASP;

public partial class DepartmentPage : System.Web.UI.Page
{
    /// <summary>
    /// Department ID, re-read from the query string on every request; 0 means a department not yet
    /// saved, and Button_Save_Click replaces it with the ID returned by the add procedure.
    /// </summary>
    int m_nID;

    protected void Page_Error(object sender, EventArgs e)
    {
        GLOBAL.PageError(this, sender, e);
    } // Page_Error()

    protected void Page_Init(object sender, System.EventArgs e)
    {
        GLOBAL.EnableInvariantCultureOnPage(this);
        this.Title = "Helpdesk";
    } // Page_Init()

    protected void Page_Load(object sender, System.EventArgs e)
    {
        GLOBAL.SetPageBackgroundColor(this);

        // A non-numeric ID makes int.Parse throw, and that unhandled exception reaches Page_Error.
        if (this.Request.QueryString["ID"]!=null)
            m_nID=int.Parse(this.Request.QueryString["ID"]);
        else
            m_nID=0;

        if (!Page.IsPostBack)
        {
            if (m_nID!=0)
            {
                // Fields are cleared first so that if the procedure returns no row they stay empty
                // rather than keeping posted values.
                this.Name.Text="";
                this.Description.Text="";
                this.Email.Text="";
                this.Number.Text="";
                this.GridView_Members.DataBind();

                using (SqlConnection cn=GLOBAL.GetConnection())
                {
                    cn.Open();

                    using (SqlCommand cmd=new SqlCommand())
                    {
                        cmd.Connection=cn;
                        // Both the stored procedure names and the reader column names on this page
                        // are built by prefixing GLOBAL.Database.
                        cmd.CommandText=GLOBAL.Database+".[asGetDepartmentByID]";
                        cmd.CommandType=System.Data.CommandType.StoredProcedure;

                        SqlParameter Param;
                        Param=new SqlParameter("@Department_ID",m_nID);
                        cmd.Parameters.Add(Param);
                        SqlDataReader ds=cmd.ExecuteReader();
                        // Only the first row is used; the name is cast directly and must be a
                        // string, while the other three go through Convert.ToString, which turns a
                        // database null into an empty string.
                        if (ds.Read())
                        {
                            this.Name.Text=(string)ds[GLOBAL.Database+"DEPARTMENT_NAME"];
                            this.Description.Text=(string)(Convert.ToString(ds[GLOBAL.Database+"DEPARTMENT_DESCRIPTION"]));
                            this.Email.Text=(string)(Convert.ToString(ds[GLOBAL.Database+"DEPARTMENT_EMAIL"]));
                            this.Number.Text=(string)(Convert.ToString(ds[GLOBAL.Database+"DEPARTMENT_TELEPHONENUMBER"]));
                        }
                        ds.Close();
                    }
                }
            }
            else
            {
                // A new department has no members yet, so both grid labels are hidden.
                this.LabelMembers.Visible=false;
                this.LabelUsers.Visible=false;
            }

            // Binding raises RowDataBound for each row, which fills that row's org-unit dropdown;
            // this has to happen before the selection loop below reads those dropdowns.
            this.GridView_Members.DataBind();
            this.GridView_NonMembers.DataBind();

            // For a new department with the SE language, e-mail and phone are prefilled from the
            // signed-in user's session values when those are not empty.
            if (SessionVariables.Language=="SE" && m_nID==0)
            {
                if (SessionVariables.UserEmail!="")
                    this.Email.Text=SessionVariables.UserEmail;

                if (SessionVariables.UserTelNo!="")
                    this.Number.Text=SessionVariables.UserTelNo;
            }

            this.BindOrgUnitList();
            this.BindLeaderList();

            // For each member row, selects the dropdown item whose integer value equals the row's
            // hidden org-unit ID, e.g. hidden value "7" selects the item valued 7; if nothing
            // matches, the placeholder added in RowDataBound stays selected.
            if (m_nID!=0)
            {
                GridViewRow gvr=null;
                HiddenField hidden;
                DropDownList drop;
                for (int i=0;i<this.GridView_Members.Rows.Count;i++)
                {
                    gvr=this.GridView_Members.Rows[i];
                    hidden=(HiddenField)gvr.FindControl("HiddenField_OrgUnit");
                    drop=(DropDownList)gvr.FindControl("DropDownList_OrgUnit");
                    if (hidden==null||drop==null)
                        continue;

                    ListItem item;
                    // The hidden value must be an integer or int.Parse throws.
                    int nOrgUnit_ID=int.Parse(hidden.Value.ToString());
                    for (int j=0;j<drop.Items.Count;j++)
                    {
                        item=drop.Items[j];
                        int nOrgUnit_ID2;
                        // Items whose value is not an integer are skipped instead of stopping the
                        // search.
                        if (!int.TryParse((string)item.Value,out nOrgUnit_ID2))
                            continue;
                        if (nOrgUnit_ID==nOrgUnit_ID2)
                        {
                            drop.SelectedIndex=j;
                            break;
                        }
                    }
                }

                // An existing department's org unit and leader cannot be changed here; both lists
                // are editable only while creating.
                this.OrgUnitList.Enabled=false;
                this.LeaderList.Enabled=false;

                // For an existing department, Save is disabled when the session level is not below
                // Administrator.
                if (!(SessionVariables.UserLevel<AccessLevel.Administrator)) // If not an admin
                    this.Button_Save.Enabled=false;
            }
            else
            {
                this.OrgUnitList.Enabled=true;
                this.LeaderList.Enabled=true;
            }

            if (m_nID != 0)
            {
                // For an existing department the leader controls start hidden; the checkbox comes
                // back only when the stored DEPARTMENT_LEADER_ID is zero or negative.
                this.CheckBox_Leader.Visible = false;

                this.LeaderList.Visible = false;
                this.Label.Visible = false;

                using (SqlConnection cn = GLOBAL.GetConnection())
                {
                    cn.Open();
                    string strSQL = "SELECT DEPARTMENT_LEADER_ID FROM " + GLOBAL.Database + "tblDepartment WHERE DEPARTMENT_ID = @Department_ID";
                    using (SqlCommand cmd = new SqlCommand(strSQL, cn))
                    {
                        SqlParameter Param;
                        Param = new SqlParameter("@Department_ID", m_nID);
                        cmd.Parameters.Add(Param);

                        using (SqlDataReader ds = cmd.ExecuteReader())
                        {
                            if (ds.Read())
                            {
                                // The leader ID is turned into a string and then parsed, so the
                                // column value must read as an integer.
                                int nLeader_ID = int.Parse((string)(Convert.ToString(ds[GLOBAL.Database + "DEPARTMENT_LEADER_ID"])));
                                if (nLeader_ID <= 0)
                                {
                                    this.CheckBox_Leader.Visible = true;
                                }
                            }
                        }
                    }
                } // using (SqlConnection
            }
            else
            {
                this.CheckBox_Leader.Visible = true;
            }
        }
        else
        {
            // On postback both grids are rebound and totals refreshed before any click handler
            // runs; handlers that change membership call this again afterwards.
            MembersList_Change();
        }

        // Runs on every request after the branches above, so a level from TeamLeader up to just
        // below Administrator never sees the leader checkbox.
        if ((SessionVariables.UserLevel>=AccessLevel.TeamLeader)&&(SessionVariables.UserLevel<AccessLevel.Administrator))
            this.CheckBox_Leader.Visible=false;

        this.Button_Save.Visible=true;

        // The org-unit picker is shown only to the admin and super-technician roles, checked again
        // on each request.
        if (Page.User.IsInRole(AccessLevel.AdminRole)||Page.User.IsInRole(AccessLevel.SuperTechnicianRole))
        {
            this.OrgUnitList.Visible=true;
            this.LabelOrgUnit.Visible=true;
        }
        else
        {
            this.OrgUnitList.Visible=false;
            this.LabelOrgUnit.Visible=false;
        }
    } // Page_Load()

    /// <summary>
    /// Each data row runs its own asGetOrgUnitList call, so a grid of N rows makes N database
    /// calls; the placeholder is added before DataBind, and AppendDataBoundItems keeps it ahead of
    /// the bound items.
    /// </summary>
    protected void GridView_Members_RowDataBound(Object sender, GridViewRowEventArgs e)
    {
        if (e.Row.RowType==DataControlRowType.DataRow)
        {
            DropDownList drop=(DropDownList)e.Row.FindControl("DropDownList_OrgUnit");
            if (drop==null)
                return;

            using (SqlCommand cmd=new SqlCommand(GLOBAL.Database+"asGetOrgUnitList",GLOBAL.GetConnection()))
            {
                cmd.CommandType=System.Data.CommandType.StoredProcedure;
                cmd.Connection.Open();
                // CloseConnection makes closing the reader also close the connection that was
                // opened on the line before.
                SqlDataReader ds=cmd.ExecuteReader(CommandBehavior.CloseConnection);
                drop.DataSource=ds;
                drop.DataTextField=GLOBAL.Database+"ORGUNIT_NAME";
                drop.DataValueField=GLOBAL.Database+"ORGUNIT_ID";
                drop.AppendDataBoundItems=true;
                // ListItem(text, value, enabled): the placeholder shows empty text and carries the
                // PleaseSelect resource as its value.
                ListItem item=new ListItem("",Resources.Resource.PleaseSelect,true);
                item.Selected=true;
                drop.Items.Add(item);
                drop.DataBind();
                ds.Close();
            }
        }
    } // GridView_Members_RowDataBound()

    /// <summary>
    /// Same per-row dropdown filling as the members grid, here for users outside the department.
    /// </summary>
    protected void GridView_NonMembers_RowDataBound(Object sender, GridViewRowEventArgs e)
    {
        if (e.Row.RowType==DataControlRowType.DataRow)
        {
            DropDownList drop=(DropDownList)e.Row.FindControl("DropDownList_OrgUnit");
            if (drop==null)
                return;

            using (SqlCommand cmd=new SqlCommand(GLOBAL.Database+"asGetOrgUnitList",GLOBAL.GetConnection()))
            {
                cmd.CommandType=System.Data.CommandType.StoredProcedure;
                cmd.Connection.Open();
                SqlDataReader ds=cmd.ExecuteReader(CommandBehavior.CloseConnection);
                drop.DataSource=ds;
                drop.DataTextField=GLOBAL.Database+"ORGUNIT_NAME";
                drop.DataValueField=GLOBAL.Database+"ORGUNIT_ID";
                drop.AppendDataBoundItems=true;
                ListItem item=new ListItem("",Resources.Resource.PleaseSelect,true);
                item.Selected=true;
                drop.Items.Add(item);
                drop.DataBind();
                ds.Close();
            }
        }
    } // GridView_NonMembers_RowDataBound()

    /// <summary>
    /// Adds every checked non-member through GLOBAL.AddUserToDepartment, using the row's hidden
    /// org-unit ID, or 0 when the row has no such field.
    /// </summary>
    protected void Button_Add_Click(object sender,EventArgs e)
    {
        Button_Add.Focus();

        int nDepartment_ID=0;		// 0 == NEW DEPARTMENT SAVED YET.

        if (Request.QueryString["ID"]!=null)
        {
            string strID=Convert.ToString(Request.QueryString["ID"]);
            nDepartment_ID=int.Parse(strID);
        }

        bool bLeader=this.CheckBox_Leader.Checked;

        // When the leader box is checked and the level is TeamLeader or above, nobody is added and
        // the shared error page is shown instead.
        if ((SessionVariables.UserLevel>=AccessLevel.TeamLeader)&&(bLeader))
        {
            GLOBAL.PageError(this,GLOBAL.UnauthorizedErrorText,Resources.Resource.NotAuthorized);
            return;
        }

        foreach (GridViewRow row in this.GridView_NonMembers.Rows)
        {
            if (((CheckBox)row.FindControl("chkSelect")).Checked)
            {
                // The user ID comes from the grid's DataKeys at the row's index, not from a cell.
                int nUser_ID=int.Parse(this.GridView_NonMembers.DataKeys[row.RowIndex].Value.ToString());

                HiddenField hidden;
                hidden=(HiddenField)row.FindControl("HiddenField_OrgUnit");
                int nOrgUnit_ID=hidden!=null?int.Parse(hidden.Value.ToString()):0;

                GLOBAL.AddUserToDepartment(nUser_ID,nOrgUnit_ID,nDepartment_ID,bLeader);
            }
        }

        // Rebinding moves the added users from the non-member grid into the member grid and
        // updates the totals.
        MembersList_Change();
    } // Button_Add_Click()

    /// <summary>
    /// Mirror of Button_Add_Click: each checked member is removed with its row's org-unit ID; there
    /// is no leader or access-level check here.
    /// </summary>
    protected void Button_Remove_Click(object sender,EventArgs e)
    {
        Button_Remove.Focus();

        int nDepartment_ID=0; // 0 == NEW DEPARTMENT SAVED YET.

        if (Request.QueryString["ID"]!=null)
        {
            string strID=Convert.ToString(Request.QueryString["ID"]);
            nDepartment_ID=int.Parse(strID);
        }

        foreach (GridViewRow row in this.GridView_Members.Rows)
        {
            if (((CheckBox)row.FindControl("chkSelect")).Checked)
            {
                int nUser_ID=int.Parse(this.GridView_Members.DataKeys[row.RowIndex].Value.ToString());

                HiddenField hidden;
                hidden=(HiddenField)row.FindControl("HiddenField_OrgUnit");
                int nOrgUnit_ID=hidden!=null?int.Parse(hidden.Value.ToString()):0;

                GLOBAL.RemoveUserFromDepartment(nUser_ID,nOrgUnit_ID,nDepartment_ID);
            }
        }

        MembersList_Change();
    } // Button_Remove_Click()

    /// <summary>
    /// Grids are bound first so their footer rows exist when ManageUsersForms looks for the total
    /// labels.
    /// </summary>
    private void MembersList_Change()
    {
        this.GridView_Members.DataBind();
        this.GridView_NonMembers.DataBind();
        this.ManageUsersForms();
    } // MembersList_Change()

    /// <summary>
    /// Totals come from fresh queries for members and non-members rather than from the grids' own
    /// rows; e.g. 3 members gives the footer text "Total: 3", and 0 members also hides both grid
    /// labels.
    /// </summary>
    private void ManageUsersForms()
    {
        DataTable dt=GLOBAL.GetDepartmentUsers(m_nID).Tables[0];
        int nTotal = dt.Rows.Count;

        Label label=null;
        if (this.GridView_Members.FooterRow!=null)
            label=(Label)this.GridView_Members.FooterRow.FindControl("LabelTotal");
        if (label!=null)
            label.Text=Resources.Resource.Total+": "+dt.Rows.Count;

        if (nTotal == 0)
        {
            LabelUsers.Visible = false;
            LabelMembers.Visible = false;
        }

        dt=GLOBAL.GetNonDepartmentUsers(m_nID).Tables[0];
        label=null;
        if (this.GridView_NonMembers.FooterRow!=null)
            label=(Label)this.GridView_NonMembers.FooterRow.FindControl("LabelTotal");
        if (label!=null)
            label.Text=Resources.Resource.Total+": "+dt.Rows.Count;

        this.GridView_Members.Focus();
    } // ManageUsersForms()

    protected void CheckBox_Leader_CheckedChanged(object sender,EventArgs e)
    {
        // The leader list is editable only while the leader box is checked.
        this.LeaderList.Enabled=this.CheckBox_Leader.Checked;
    } // CheckBox_Leader_CheckedChanged()

    private void BindLeaderList()
    {
        // The GLOBAL.GetAllUsers arguments (true, false) and the result's column use are as shown;
        // each row supplies the ID, name, surname and username.
        DataTable dt=GLOBAL.GetAllUsers(true,false); // With User Access Levels including leaders

        ListItem item;
        // The placeholder sits at index 0, which Button_Save_Click reads as "no leader chosen"
        // through SelectedIndex>0.
        item=new ListItem("",Resources.Resource.PleaseSelect,true);
        item.Selected=true;
        this.LeaderList.Items.Add(item);

        for (int i = 0; i < dt.Rows.Count; i++)
        {
            // One org-unit lookup per user; an empty name is shown as "N/A".
            string strOrgUnit = GLOBAL.GetOrgUnitName(GLOBAL.GetUserOrgUnitList(GLOBAL.GetObjectInt(dt.Rows[i][GLOBAL.Database + "USER_ID"])));

            if (strOrgUnit == "")
            {
                strOrgUnit = "N/A";
            }

            ListItem itemLeader = new ListItem();
            itemLeader.Value = GLOBAL.GetObjectString(dt.Rows[i][GLOBAL.Database + "USER_ID"]);
            // The text reads "name surname (username) OU:unit" and the value is the user ID as a
            // string.
            itemLeader.Text = GLOBAL.GetObjectString(dt.Rows[i][GLOBAL.Database + "USER_NAME"]) + " "
                + GLOBAL.GetObjectString(dt.Rows[i][GLOBAL.Database + "USER_SURNAME"]) + " ("
                            + GLOBAL.GetObjectString(dt.Rows[i][GLOBAL.Database + "USER_USERNAME"])+")"
                            + " OU:" + strOrgUnit;
            this.LeaderList.Items.Add(itemLeader);
        }
        // Keeps the list's enabled state in step with the checkbox after binding.
        this.LeaderList.Enabled=this.CheckBox_Leader.Checked;
    } // BindLeaderList()

    /// <summary>
    /// Fills the page-level org-unit list with a selected placeholder first, kept through DataBind
    /// by AppendDataBoundItems.
    /// </summary>
    private void BindOrgUnitList()
    {
        DataSet ds=GLOBAL.GetOrgUnitList();
        this.OrgUnitList.DataSource=ds;
        this.OrgUnitList.DataTextField=GLOBAL.Database+"ORGUNIT_NAME";
        this.OrgUnitList.DataValueField=GLOBAL.Database+"ORGUNIT_ID";
        this.OrgUnitList.AppendDataBoundItems=true;
        ListItem item=new ListItem("",Resources.Resource.PleaseSelect,true);
        item.Selected=true;
        this.OrgUnitList.Items.Add(item);
        this.OrgUnitList.DataBind();
    } // BindOrgUnitList()

    protected void Button_Save_Click(Object sender,EventArgs e)
    {
        using (SqlConnection cn=GLOBAL.GetConnection())
        {
            string strCmd;

            // An empty e-mail or phone is sent as a single space instead of an empty string.
            if (string.IsNullOrEmpty(this.Email.Text))
            {
                this.Email.Text=" "; // To make sure its not null since the front-end code doesnt think so otherwise :-(
            }

            if (string.IsNullOrEmpty(this.Number.Text))
            {
                this.Number.Text=" "; // To make sure its not null since the front-end code doesnt think so otherwise :-(
            }

            cn.Open();

            // A nonzero ID selects the update procedure; 0 selects the add procedure.
            if (m_nID!=0)
            {
                strCmd=GLOBAL.Database+"asUpdateDepartment";
            }
            else
            {
                strCmd=GLOBAL.Database+"asAddDepartment";
            }

            using (SqlCommand cmd=new SqlCommand(strCmd,cn))
            {
                // The connection is closed here and opened again just before the command runs.
                cn.Close();

                cmd.Connection=cn;
                cmd.CommandType=System.Data.CommandType.StoredProcedure;
                SqlParameter Param;
                Param=new SqlParameter("@Department_ID",m_nID);
                cmd.Parameters.Add(Param);
                Param=new SqlParameter("@Department_Name",Name.Text);
                cmd.Parameters.Add(Param);
                Param=new SqlParameter("@Department_Description",Description.Text);
                cmd.Parameters.Add(Param);
                Param=new SqlParameter("@Department_Email",Email.Text);
                cmd.Parameters.Add(Param);
                Param=new SqlParameter("@Department_TelephoneNumber",Number.Text);
                cmd.Parameters.Add(Param);
                // The org-unit parameter is 0 on both paths.
                Param=new SqlParameter("@Department_OrgUnit_ID",0);
                cmd.Parameters.Add(Param);

                // An update sends user 1; an add sends the chosen leader's ID, or 0 when the
                // placeholder at index 0 is still selected.
                if (m_nID!=0)
                {
                    Param=new SqlParameter("@Department_User_ID",1);
                    cmd.Parameters.Add(Param);
                }
                else
                {
                    int nUser_ID=LeaderList.SelectedIndex>0?int.Parse(this.LeaderList.SelectedItem.Value):0;

                    Param=new SqlParameter("@Department_User_ID",nUser_ID);
                    cmd.Parameters.Add(Param);
                }

                cmd.Connection.Open();

                if (m_nID==0)
                {
                    // The add procedure's first returned value is taken as the new department ID;
                    // if it is not positive, no leader is set.
                    m_nID=Convert.ToInt32(cmd.ExecuteScalar()); // Get newly inserted department id

                    if (m_nID>0)
                    {
                        if (this.CheckBox_Leader.Checked)
                        {
                            int nUser_ID=LeaderList.SelectedIndex>0?int.Parse(this.LeaderList.SelectedItem.Value):0;
                            GLOBAL.SetDepartmentLeader(m_nID,nUser_ID);
                        }
                    }
                }
                else
                {
                    cmd.ExecuteNonQuery();
                }

                cmd.Connection.Close();
            }

            // Runs for both new and existing departments whenever the ID is positive and the box
            // is checked; for a new department this repeats the SetDepartmentLeader call above
            // with the same values.
            if (m_nID>0&&this.CheckBox_Leader.Checked) // Department updated, update leader flags
            {
                int nUser_ID=LeaderList.SelectedIndex>0?int.Parse(this.LeaderList.SelectedItem.Value):0;

                GLOBAL.SetDepartmentLeader(m_nID,nUser_ID);
            }
        }

        // Every save ends by leaving the page for the department list, so no field values are
        // shown again after saving.
        Response.Redirect("listpage.aspx?type="+GLOBAL.LIST_DEPARTMENTS);
    } // Button_Save_Click()
}
