/*
 * Shows a paged list of announcements filtered by values kept in session. On first load,
 * FillGridViewFilter runs the announcement procedure only to read the total count, then binds
 * GridView1 to ObjectDataSource1, whose Selecting handler adds the parent org unit from session.
 * Selecting a row or pressing Insert stores or clears ANNOUNCEMENT_ID in session and redirects to
 * AnnouncementPage.aspx. Delete and sorting change data or session state and then rebuild the list
 * through FillGridViewFilter.
 */
using System;
using System.Data;
using System.Configuration;
using System.Collections;
using System.Web;
using System.Web.Security;
using System.Web.UI;
using System.Web.UI.WebControls;
using System.Web.UI.WebControls.WebParts;
using System.Web.UI.HtmlControls;
using Helpdesk;
using BradaLia;
using System.Data.SqlClient;
using System.Web.Mail;
using AjaxControlToolkit;
using System.Security.Cryptography;
using System.Security.Principal;
using System.DirectoryServices.Protocols;

using System.Linq;
using System.Collections.Generic;

using Utils;

public partial class AnnouncementList : System.Web.UI.Page
{
    protected void Page_Load(object sender, EventArgs e)
    {
        // Turning off history and storage keeps the browser from serving this list from its cache.
        Response.Cache.SetAllowResponseInBrowserHistory(false);
        Response.Cache.SetNoStore();

        // A missing USERID in session leads to a sign-out through FormsAuth.
        if (Session["USERID"] == null)
            FormsAuth.SignOut();

        if (!Page.IsPostBack)
        {
           
            // Ak sa login pouzil cez AD tak heslo neexistuje
            if (Session["PASSWORD"] != null)
            {
                if (Session["PASSWORD"].ToString() == "DOMAIN")
                    Session.Remove("PASSWORD");
            }

            GLOBAL.Message = "";
            Session.Remove("ANNOUNCEMENT_ID");
            FillGridViewFilter();
            GridView1.PageSize = Convert.ToInt32(Session["PAGING"]);
        }
    }


    protected void ObjectDataSource1_Selecting(object sender, ObjectDataSourceSelectingEventArgs e)
    {
        // Convert.ToInt32 turns a missing session value into 0.
        e.InputParameters["orgUnitParentID"] = Convert.ToInt32(Session["ORGUNITPARENTID"]);

    }


    protected string GLOBALGetOrgUnitParentName(int ORGUNITID)
    {
        return GLOBAL.GetOrgUnitParentName(ORGUNITID);
    }


    private void FillGridViewFilter()
    {
        GTMDataContext db = GLOBAL.DB;

        DateTime dateFromFilter = Convert.ToDateTime(Session["DateFromFilter"]);
        DateTime dateToFilter = Convert.ToDateTime(Session["DateToFilter"]);
        int itemTypeFilter = Convert.ToInt32(Session["ItemTypeFilter"]);
        int requesterIDFilter = Convert.ToInt32(Session["RequesterIDFilter"]);
        // Unlike the other filters, ReleaseFilter must already be in session, because ToString on
        // a missing value throws instead of defaulting.
        string ReleaseFilter = Session["ReleaseFilter"].ToString();

        int contextFilter = Convert.ToInt32(Session["ContextFilter"]);
        int userIDFilter = Convert.ToInt32(Session["USERID"]);
        int orgUnitParentIDFilter = Convert.ToInt32(Session["ORGUNITPARENTID"]);
        int orgUnitIDFilter = Convert.ToInt32(Session["ORGUNITID"]);
        
        // Context 2 limits the list to the current user's own requests and drops the org unit
        // filter by setting it to -1.
        if (contextFilter == 2)
        {
            orgUnitIDFilter = -1;
            requesterIDFilter = userIDFilter;
        }

        // Context 3 lifts the requester filter by setting it to -1.
        if (contextFilter == 3)
        {
            userIDFilter = -1;
            requesterIDFilter = -1;
        }

        CMMN.ResultSetCommon minMax = new CMMN.ResultSetCommon();
        IEnumerable<CMMN.ResultSetCommon> ResultSet;
        
        // A user in the main org unit is not limited to one parent unit.
        if (Session["ORGUNITID"].ToString() == Convert.ToString(Session["MAINORGUNITID"]))
            orgUnitParentIDFilter = -1;


        // A missing appSettings key gives a minimum rating of 0.
        int minimumRating = Convert.ToInt32(System.Configuration.ConfigurationManager.AppSettings["minimumAnnouncementRating"]);
        int orgSysOfficerRoleID = GLOBAL.GetOfficerRoleID("Systems");
        CMMN.Message = "announcementfilter: " + orgSysOfficerRoleID.ToString();
        CMMN.Debug();

        ResultSet = db.p09_ANNOUNCEMENTLIST(dateFromFilter, dateToFilter, itemTypeFilter, requesterIDFilter, orgUnitIDFilter, orgUnitParentIDFilter, ReleaseFilter, minimumRating, orgSysOfficerRoleID).AsEnumerable();

        // The first row carries TOTAL_COUNT. An empty result falls back to a default
        // ResultSetCommon, so the label still gets a value.
        minMax = ResultSet.FirstOrDefault() ?? minMax;
        LabelTotal.Visible = true;
        LabelTotal.Text = Resources.Resource.Total + ": " + minMax.TOTAL_COUNT;        
        GridView1.PageSize = Convert.ToInt32(Session["PAGING"]);
        // The rows shown come from ObjectDataSource1, not from the ResultSet above.
        GridView1.DataSourceID = "ObjectDataSource1";
        GridView1.DataBind();

        if (GridView1.Rows.Count == 0)
        {
           LabelTotal.Visible = false;
           CMMN.CreateMessage(this.Page, Resources.Resource.No_rows, 250);
        }
        else
        {
           LabelTotal.Visible = true;
        }
    }


    protected void GridView1_Sorting(object sender, GridViewSortEventArgs e)
    {
        // The order flips on each sort, so DESC becomes ASC and anything else becomes DESC. If
        // SortOrder was never set, it stays unset.
        Session["SortName"] = e.SortExpression.ToString();

        if (Session["SortOrder"] != null)
        {
            if (Session["SortOrder"].ToString() == "DESC")
                Session["SortOrder"] = "ASC";
            else
                Session["SortOrder"] = "DESC";
        }

        FillGridViewFilter();
    }
    
    
    protected void GridView1_RowDataBound(object sender, GridViewRowEventArgs e)
    {
    }


    protected void GridView1_SelectedIndexChanged(object sender, EventArgs e)
    {
        // SelectedValue is the data key of the clicked row.
        Session["ANNOUNCEMENT_ID"] = GridView1.SelectedValue.ToString();
        Response.Redirect("AnnouncementPage.aspx");
    }


    protected void Button_Insert_Click(object sender, EventArgs e)
    {
        // Clearing the ID means no earlier selection is carried into AnnouncementPage.aspx.
        Session.Remove("ANNOUNCEMENT_ID");
        Response.Redirect("AnnouncementPage.aspx");
    }


    protected void Button_Delete_Click(object sender, EventArgs e)
    {
        foreach (GridViewRow row in this.GridView1.Rows)
        {
            // Each row must contain a CheckBox named chkSelect, or the cast fails.
            if (((CheckBox)row.FindControl("chkSelect")).Checked)
            {
                // The first data key value of the row is taken as the announcement ID.
                int announcementID = Convert.ToInt32(GridView1.DataKeys[row.RowIndex].Values[0]);
                GLOBAL.DeleteAnnouncement(announcementID);
            }
        }

        // Rebinding removes the deleted rows from the grid and refreshes the total.
        FillGridViewFilter();
    }


}
