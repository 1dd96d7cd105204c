/*
 * Builds SQL text for the helpdesk's team, department, customer, announcement and job lists and
 * fills a fresh DataSet for each with an OleDbDataAdapter on the "Helpdesk" connection string.
 * Most list methods grow a filter tail in sCmd: they start from a filter string kept in session
 * state, or from an empty string. They call AppendFilter before each added condition and add the
 * org unit clause from GetOrgUnitQuery, then put the tail after a fixed select. Where SQL Server
 * and Oracle syntax differ, the m_bOracle flag chooses the text. Smaller helpers join leader
 * names, select ids in a DropDownList and return single-purpose reports.
 */
using System;
using System.Data;
using System.Web;
using System.Web.SessionState;
using System.Web.UI.HtmlControls;
using System.Web.UI.WebControls;
using FredCK.FCKeditorV2;
using System.Data.OleDb;

public partial class GLOBAL
{
    /// <summary>
    /// Returns the teams that USER_ID belongs to when nMember is positive, and the teams the user
    /// is not in when nMember is zero or negative. Each row also carries the org unit name, the
    /// distinct member count (USERS) and the distinct leader count (LEADERSCOUNT). AppendFilter is
    /// called before the membership condition and again before the org unit clause, so each
    /// fragment is joined onto the tail separately.
    /// </summary>
    public static DataSet GetTeams2(int USER_ID, int nMember)
    {
        string sCmd = "";
        AppendFilter(ref sCmd);
        if (nMember > 0)
        {
            sCmd += " TEAM_ID in (select TEAMMEMBER_TEAM_ID from TTeamMember where TEAMMEMBER_USER_ID = " + USER_ID.ToString() + ") ";
        }
        else
        {
            sCmd += " TEAM_ID not in (select TEAMMEMBER_TEAM_ID from TTeamMember where TEAMMEMBER_USER_ID = " + USER_ID.ToString() + ") ";
        }

        AppendFilter(ref sCmd);
        sCmd += GetOrgUnitQuery(GetCurrentOrgUnit(), "TEAM", false, false);

        OleDbConnection eventsConn = new OleDbConnection(System.Configuration.ConfigurationManager.ConnectionStrings["Helpdesk"].ConnectionString);
        // The adapter opens and closes the connection itself during Fill, so no explicit Open or
        // Close is needed. Leaders are members whose TEAMMEMBER_FLAGS equals the eTeamMemberLeader
        // value exactly, so a member row carrying other bits as well is not counted as a leader.
        OleDbDataAdapter rCommand = new OleDbDataAdapter("select A.*, ORGUNIT_NAME, (select count(distinct TEAMMEMBER_USER_ID) from TTeamMember where TEAMMEMBER_TEAM_ID = TEAM_ID) as USERS, (select count(distinct TEAMMEMBER_USER_ID) from TTeamMember where TEAMMEMBER_TEAM_ID = TEAM_ID and TEAMMEMBER_FLAGS = " + ((int)GenderEnum.eTeamMemberLeader).ToString() + ") as LEADERSCOUNT from TTeam A left join TOrgUnit on TEAM_ORGUNIT_ID = ORGUNIT_ID " + sCmd + " order by TEAM_NAME", eventsConn);
        DataSet ds = new DataSet();
        rCommand.Fill(ds);
        return ds;
    }

    public static void DeleteTeam(int TEAM_ID)
    {
        // The statement prefix and the id are passed separately, and SqlExecute combines them; the
        // other Delete methods in this file follow the same pattern.
        SqlExecute("delete from TTeam where TEAM_ID = ", TEAM_ID);
    }

    /// <summary>
    /// Plain department rows limited by the current org unit, with no counts and no session filter.
    /// It is used where only the department names and ids are needed.
    /// </summary>
    public static DataSet GetDepartmentList()
    {

        string sCmd = "";
        AppendFilter(ref sCmd);
        sCmd += GetOrgUnitQuery(GetCurrentOrgUnit(), "DEPARTMENT", false, false);

        OleDbConnection eventsConn = new OleDbConnection(System.Configuration.ConfigurationManager.ConnectionStrings["Helpdesk"].ConnectionString);
        OleDbDataAdapter rCommand = new OleDbDataAdapter("select * from TDepartment " + sCmd + " order by DEPARTMENT_NAME", eventsConn);
        DataSet ds = new DataSet();
        rCommand.Fill(ds);
        return ds;
    }

    public static DataSet GetDepartments()
    {
        // Starts from the filter the department list page keeps under "FilterDepartment", so the
        // result follows the user's current on-screen filter.
        string sCmd = GetObjectString(HttpContext.Current.Session["FilterDepartment"]);
        AppendFilter(ref sCmd);
        sCmd += GetOrgUnitQuery(GetCurrentOrgUnit(), "DEPARTMENT", false, false);

        OleDbConnection eventsConn = new OleDbConnection(System.Configuration.ConfigurationManager.ConnectionStrings["Helpdesk"].ConnectionString);
        // The select matches GetDepartments2, so both callers receive the same columns (USERS,
        // LEADERSCOUNT and ORGUNIT_NAME); only the filter tail differs between them.
        OleDbDataAdapter rCommand = new OleDbDataAdapter("select A.*, ORGUNIT_NAME, (select count(distinct DEPARTMENTMEMBER_USER_ID) from TDepartmentMember where DEPARTMENTMEMBER_DEPARTMENT_ID = DEPARTMENT_ID) as USERS, (select count(distinct DEPARTMENTMEMBER_USER_ID) from TDepartmentMember where DEPARTMENTMEMBER_DEPARTMENT_ID = DEPARTMENT_ID and DEPARTMENTMEMBER_FLAGS = " + ((int)GenderEnum.eDepartmentMemberLeader).ToString() + ") as LEADERSCOUNT from TDepartment A left join TOrgUnit on DEPARTMENT_ORGUNIT_ID = ORGUNIT_ID " + sCmd + " order by DEPARTMENT_NAME", eventsConn);
        DataSet ds = new DataSet();
        rCommand.Fill(ds);
        return ds;
    }

    public static void DeleteDepartment(int DEPARTMENT_ID)
    {
        SqlExecute("delete from TDepartment where DEPARTMENT_ID = ", DEPARTMENT_ID);
    }

    /// <summary>
    /// Department version of GetTeams2: a positive nMember keeps the departments USER_ID is a
    /// member of, and any other value keeps the departments the user is not in.
    /// </summary>
    public static DataSet GetDepartments2(int USER_ID, int nMember)
    {
        string sCmd = "";
        AppendFilter(ref sCmd);
        if (nMember > 0)
        {
            sCmd += " DEPARTMENT_ID in (select DEPARTMENTMEMBER_DEPARTMENT_ID from TDepartmentMember where DEPARTMENTMEMBER_USER_ID = " + USER_ID.ToString() + ") ";
        }
        else
        {
            sCmd += " DEPARTMENT_ID not in (select DEPARTMENTMEMBER_DEPARTMENT_ID from TDepartmentMember where DEPARTMENTMEMBER_USER_ID = " + USER_ID.ToString() + ") ";
        }

        AppendFilter(ref sCmd);
        sCmd += GetOrgUnitQuery(GetCurrentOrgUnit(), "DEPARTMENT", false, false);

        OleDbConnection eventsConn = new OleDbConnection(System.Configuration.ConfigurationManager.ConnectionStrings["Helpdesk"].ConnectionString);
        OleDbDataAdapter rCommand = new OleDbDataAdapter("select A.*, ORGUNIT_NAME, (select count(distinct DEPARTMENTMEMBER_USER_ID) from TDepartmentMember where DEPARTMENTMEMBER_DEPARTMENT_ID = DEPARTMENT_ID) as USERS, (select count(distinct DEPARTMENTMEMBER_USER_ID) from TDepartmentMember where DEPARTMENTMEMBER_DEPARTMENT_ID = DEPARTMENT_ID and DEPARTMENTMEMBER_FLAGS = " + ((int)GenderEnum.eDepartmentMemberLeader).ToString() + ") as LEADERSCOUNT from TDepartment A left join TOrgUnit on DEPARTMENT_ORGUNIT_ID = ORGUNIT_ID " + sCmd + " order by DEPARTMENT_NAME", eventsConn);
        DataSet ds = new DataSet();
        rCommand.Fill(ds);
        return ds;
    }

    /// <summary>
    /// Returns the usernames of the department's leaders joined by ";", for example "u1;u2", or ""
    /// when there are none. A caller that already knows the leader count, such as LEADERSCOUNT from
    /// GetDepartments, passes it as nCount; zero skips the database round trip entirely.
    /// </summary>
    public static string GetDepartmentLeaders(int nDepartmentID, int nCount)
    {
        string sLeaders = "";

        if (nCount > 0)
        {
            OleDbConnection con = new OleDbConnection(System.Configuration.ConfigurationManager.ConnectionStrings["Helpdesk"].ConnectionString);
            try
            {
                con.Open();
                OleDbCommand cmdLeaders = new OleDbCommand("select USER_USERNAME from TUser, TDepartmentMember where DEPARTMENTMEMBER_FLAGS = " + ((int)GenderEnum.eDepartmentMemberLeader).ToString() + " and DEPARTMENTMEMBER_USER_ID = USER_ID and DEPARTMENTMEMBER_DEPARTMENT_ID =" + nDepartmentID.ToString(), con);
                OleDbDataReader drLeaders = cmdLeaders.ExecuteReader();
                while (drLeaders.Read())
                {
                    // A separator is added only between names, so the result never starts or ends
                    // with ";".
                    if (sLeaders.Length > 0)
                    {
                        sLeaders += ";";
                    }
                    sLeaders += Convert.ToString(drLeaders["USER_USERNAME"]);
                }
                drLeaders.Close();
            }

            catch (Exception err)
            {
                // A failure is logged and not rethrown, so the caller receives whatever names were
                // read before the error, possibly "".
                LogMsg(Resources.Resource.Error + ": " + err.Message.ToString());
            }

            // This check runs after the try/catch, so the connection is closed on both the success
            // and the error path.
            if (con.State == ConnectionState.Open)
            {
                con.Close();
            }
        }

        return sLeaders;
    }

    public static DataSet GetDepartmentUsers(int DEPARTMENT_ID)
    {
        // Reuses the "FilterDepartmentUsers1" session filter. That filter starts with its own "
        // where ", but this query already has a where clause, so the keyword becomes " and " to
        // extend it. Rows are ordered by DEPARTMENTMEMBER_FLAGS descending, which puts flagged
        // members such as leaders first.
        string sCmd = GetObjectString(HttpContext.Current.Session["FilterDepartmentUsers1"]);
        if (sCmd.Length > 0)
        {
            sCmd = sCmd.Replace(" where ", " and ");
        }
        OleDbConnection eventsConn = new OleDbConnection(System.Configuration.ConfigurationManager.ConnectionStrings["Helpdesk"].ConnectionString);
        OleDbDataAdapter rCommand = new OleDbDataAdapter("select A.*, DEPARTMENTMEMBER_FLAGS from TUser A, TDepartmentMember where USER_ID = DEPARTMENTMEMBER_USER_ID and DEPARTMENTMEMBER_DEPARTMENT_ID = " + DEPARTMENT_ID.ToString() + " " + sCmd + " order by DEPARTMENTMEMBER_FLAGS desc, USER_USERNAME", eventsConn);
        DataSet ds = new DataSet();
        rCommand.Fill(ds);
        return ds;
    }

    /// <summary>
    /// Lists the users who are not in the department, limited by the org unit clause for users. The
    /// same session filter as GetDepartmentUsers applies here, but its " where " is removed and the
    /// remainder is joined through AppendFilter after the org unit clause.
    /// </summary>
    public static DataSet GetNonDepartmentUsers(int DEPARTMENT_ID)
    {
        string sCmd = GetOrgUnitQuery(GetCurrentOrgUnit(), "USER", true, false);
        string sFilterCmd = GetObjectString(HttpContext.Current.Session["FilterDepartmentUsers1"]);
        if (sFilterCmd.Length > 0)
        {
            AppendFilter(ref sCmd);
            sCmd += sFilterCmd.Replace(" where ", "");
        }

        OleDbConnection eventsConn = new OleDbConnection(System.Configuration.ConfigurationManager.ConnectionStrings["Helpdesk"].ConnectionString);
        OleDbDataAdapter rCommand = new OleDbDataAdapter("select * from TUser where USER_ID not in (select DEPARTMENTMEMBER_USER_ID from TDepartmentMember where DEPARTMENTMEMBER_DEPARTMENT_ID = " + DEPARTMENT_ID.ToString() + ") " + sCmd + " order by USER_USERNAME", eventsConn);
        DataSet ds = new DataSet();
        rCommand.Fill(ds);
        return ds;
    }
    /// <summary>
    /// With both ids positive, only the org units matched by GetOrgUnitQuery for nOrgUnitID are
    /// returned. If either id is zero or negative, every org unit is returned. nUserID is used only
    /// as part of this guard.
    /// </summary>
    public static DataSet GetOrgUnitList(int nUserID, int nOrgUnitID)
    {
        OleDbConnection eventsConn = new OleDbConnection(System.Configuration.ConfigurationManager.ConnectionStrings["Helpdesk"].ConnectionString);

        string sCmd = "select * from TOrgUnit";
        if (nUserID > 0 && nOrgUnitID > 0)
        {
            sCmd = "select * from TOrgUnit where " + GetOrgUnitQuery(nOrgUnitID, "", false, true);
        }

        OleDbDataAdapter rCommand = new OleDbDataAdapter(sCmd, eventsConn);
        DataSet ds = new DataSet();
        rCommand.Fill(ds);
        return ds;
    }

    /// <summary>
    /// Team counterpart of GetDepartmentLeaders. It has the same ";" joining, the same nCount
    /// shortcut and the same log-and-continue handling of errors.
    /// </summary>
    public static string GetTeamLeaders(int nTeamID, int nCount)
    {
        string sLeaders = "";

        if (nCount > 0)
        {
            OleDbConnection con = new OleDbConnection(System.Configuration.ConfigurationManager.ConnectionStrings["Helpdesk"].ConnectionString);
            try
            {
                con.Open();
                OleDbCommand cmdLeaders = new OleDbCommand("select USER_USERNAME from TUser, TTeamMember where TEAMMEMBER_FLAGS = " + ((int)GenderEnum.eTeamMemberLeader).ToString() + " and TEAMMEMBER_USER_ID = USER_ID and TEAMMEMBER_TEAM_ID =" + nTeamID.ToString(), con);
                OleDbDataReader drLeaders = cmdLeaders.ExecuteReader();
                while (drLeaders.Read())
                {
                    if (sLeaders.Length > 0)
                    {
                        sLeaders += ";";
                    }
                    sLeaders += Convert.ToString(drLeaders["USER_USERNAME"]);
                }
                drLeaders.Close();
            }

            catch (Exception err)
            {
                LogMsg(Resources.Resource.Error + ": " + err.Message.ToString());
            }

            if (con.State == ConnectionState.Open)
            {
                con.Close();
            }
        }

        return sLeaders;
    }
    /// <summary>
    /// Templates visible in the current org unit, each with RULECOUNT, the number of TRule rows
    /// that point to it.
    /// </summary>
    public static DataSet GetTemplateList()
    {
        string sCmd = "";
        AppendFilter(ref sCmd);
        sCmd += GetOrgUnitQuery(GetCurrentOrgUnit(), "TEMPLATE", false, false);
        OleDbConnection eventsConn = new OleDbConnection(System.Configuration.ConfigurationManager.ConnectionStrings["Helpdesk"].ConnectionString);
        OleDbDataAdapter rCommand = new OleDbDataAdapter("select A.*, (select count(*) from TRule where RULE_TEMPLATE_ID = A.TEMPLATE_ID) as RULECOUNT from TTemplate A " + sCmd + " order by TEMPLATE_NAME", eventsConn);
        DataSet ds = new DataSet();
        rCommand.Fill(ds);
        return ds;
    }

    public static void DeleteTemplate(int TEMPLATE_ID)
    {
        SqlExecute("delete from TTemplate where TEMPLATE_ID = ", TEMPLATE_ID);
    }
    /// <summary>
    /// Customer list built from the "FilterCustomer" session filter and the org unit clause.
    /// AppendRegistered then adjusts the filter tail and fills sSelColumnRegPge, which is placed
    /// directly after "select". Each row carries the type, category and SLA names from left joins,
    /// so a customer missing any of them still appears. It also carries USERSCOUNT and EMAILCOUNT.
    /// No order by is added.
    /// </summary>
    public static DataSet GetCustomerList()
    {
        string sCmd = GetObjectString(HttpContext.Current.Session["FilterCustomer"]);
        AppendFilter(ref sCmd);
        sCmd += GetOrgUnitQuery(GetCurrentOrgUnit(), "CUSTOMER", false, false);
        string sSelColumnRegPge = "";
        AppendRegistered(ref sCmd, ref sSelColumnRegPge);

        OleDbConnection eventsConn = new OleDbConnection(System.Configuration.ConfigurationManager.ConnectionStrings["Helpdesk"].ConnectionString);

        string StrQuery = "select " + sSelColumnRegPge + " A.*, " +
                            "D.ITEMTYPE_NAME, " +
                            "B.ITEMCATEGORY_NAME, " +
                            "(select count(*) from TUser where USER_CUSTOMER_ID = A.CUSTOMER_ID) as USERSCOUNT, " +
                            "(select count(*) from TEmail where EMAIL_CUSTOMER_ID = A.CUSTOMER_ID) as EMAILCOUNT, " +
                            "C.SLA_NAME " +
                            "from TCustomer A " +
                            "left join TItemCategory B " +
                            "ON A.CUSTOMER_CATEGORY_ID = B.ITEMCATEGORY_ID" +
                            "  left join TItemType D " +
                            "ON A.CUSTOMER_TYPE_ID = D.ITEMTYPE_ID" +
                            "  left join TSla C on C.SLA_ID = A.CUSTOMER_SLA_ID " + sCmd;

        OleDbDataAdapter rCommand = new OleDbDataAdapter(StrQuery, eventsConn);
        DataSet ds = new DataSet();
        rCommand.Fill(ds);
        return ds;
    }

    /// <summary>
    /// Customer lookup used for searching. It applies the session filter and org unit clause, an
    /// optional own-customer restriction and an optional name pattern.
    /// </summary>
    public static DataSet GetCustomerList2(string sSearchText)
    {

        string sFilterCmd = GetObjectString(HttpContext.Current.Session["FilterCustomer"]);
        AppendFilter(ref sFilterCmd);
        sFilterCmd += GetOrgUnitQuery(GetCurrentOrgUnit(), "CUSTOMER", false, false);

        // When CRoles.ValidateAccess returns true for the session role with the customers site map
        // and archive values, and a user id is in session, the list shrinks to the customer linked
        // to that user's TUser row.
        bool bCustomerAccess = CRoles.ValidateAccess(GetObjectInt(HttpContext.Current.Session["RoleID"]), 0, (int)GenderEnum.eSiteMap_Customers, 0, (int)GenderEnum.eArchive);
        if (bCustomerAccess)
        {
            int nUserID = GetObjectInt(HttpContext.Current.Session["UserID"]);
            if (nUserID > 0)
            {
                AppendFilter(ref sFilterCmd);
                sFilterCmd += " CUSTOMER_ID in (select USER_CUSTOMER_ID from TUser where USER_ID = " + nUserID.ToString() + ")";
            }
        }

        if (sSearchText != null && sSearchText.Length > 0)
        {
            // "*" becomes the SQL "%" wildcard and each single quote is doubled so the text stays
            // inside the literal. For example, Acme* gives CUSTOMER_NAME like 'Acme%', and a name
            // with no "*" must match in full.
            sSearchText = sSearchText.Replace("*", "%").Replace("'", "''");

            AppendFilter(ref sFilterCmd);
            sFilterCmd += " CUSTOMER_NAME like '" + sSearchText + "' ";
        }

        OleDbConnection eventsConn = new OleDbConnection(System.Configuration.ConfigurationManager.ConnectionStrings["Helpdesk"].ConnectionString);

        OleDbDataAdapter rCommand = new OleDbDataAdapter("select A.*, B.ITEMCATEGORY_NAME from TCustomer A LEFT JOIN TItemCategory B ON A.CUSTOMER_CATEGORY_ID = B.ITEMCATEGORY_ID " + sFilterCmd, eventsConn);
        DataSet ds = new DataSet();
        rCommand.Fill(ds);
        return ds;
    }

    public static void DeleteCustomer(int CUSTOMER_ID)
    {
        SqlExecute("delete from TCustomer where CUSTOMER_ID = ", CUSTOMER_ID);
    }
    /// <summary>
    /// Announcements with their visit count (VISITORS) and average rating (RATING), taken from
    /// TVisit and TRating rows tagged with the announcement entity type. The aggregates require a
    /// group by over every selected column, including the body.
    /// </summary>
    public static DataSet GetAnnouncementList()
    {
        string sCmd = GetObjectString(HttpContext.Current.Session["FilterAnnouncement"]);
        AppendFilter(ref sCmd);
        sCmd += GetOrgUnitQuery(GetCurrentOrgUnit(), "ANNOUNCEMENT", false, false);
        string sSelColumnRegPge = "";
        AppendRegistered(ref sCmd, ref sSelColumnRegPge);

        OleDbConnection eventsConn = new OleDbConnection(System.Configuration.ConfigurationManager.ConnectionStrings["Helpdesk"].ConnectionString);
        // ANNOUNCEMENT_BODY%0 and ANNOUNCEMENT_BODY%1 are placeholders that are replaced below
        // with the syntax for the current database. They must stay unique in the string so that
        // each Replace hits only its own spot.
        string StrQuery = "select " + sSelColumnRegPge + " ANNOUNCEMENT_ID, ANNOUNCEMENT_DATE, ANNOUNCEMENT_NAME, ANNOUNCEMENT_BODY%0, ANNOUNCEMENT_ORGUNIT_ID, " +
                    "count(VISIT_ID) as VISITORS, AVG(RATING_VALUE) as RATING, ITEMTYPE_NAME, ITEMCATEGORY_NAME " +
                    "from TAnnouncement A left join TUser B " +
                    "on A.ANNOUNCEMENT_ADMIN_ID = B.USER_ID " +
                    "left join TVisit C on VISIT_ENTITYTYPE_FLAG = " + ((int)GenderEnum.eAnnouncement).ToString() + " and VISIT_ENTITY_ID = ANNOUNCEMENT_ID " +
                    "left join TRating D on RATING_ENTITYTYPE_FLAG = " + ((int)GenderEnum.eAnnouncement).ToString() + " and RATING_ENTITY_ID = ANNOUNCEMENT_ID " +
                    "left join TItemType on ANNOUNCEMENT_TYPE_ID = ITEMTYPE_ID " +
                    "left join TItemCategory on ANNOUNCEMENT_CATEGORY_ID = ITEMCATEGORY_ID " + sCmd +
                    " group by ANNOUNCEMENT_ID, ANNOUNCEMENT_DATE, ANNOUNCEMENT_NAME, ANNOUNCEMENT_BODY%1, ANNOUNCEMENT_ORGUNIT_ID, " +
                    "ITEMTYPE_NAME, ITEMCATEGORY_NAME order by ANNOUNCEMENT_DATE";

        // The body is converted to character data because a large object column cannot appear in a
        // group by as it is. Oracle keeps the first 4000 characters through DBMS_LOB.SUBSTR, and
        // SQL Server keeps the first 8000 bytes through the binary cast, so longer bodies come
        // back cut off. The select form adds the alias; the group by form must repeat the same
        // expression without it.
        if (m_bOracle)
        {
            StrQuery = StrQuery.Replace("ANNOUNCEMENT_BODY%0", "UTL_RAW.CAST_TO_VARCHAR2(DBMS_LOB.SUBSTR(ANNOUNCEMENT_BODY, 4000, 1)) as ANNOUNCEMENT_BODY");
            StrQuery = StrQuery.Replace("ANNOUNCEMENT_BODY%1", "UTL_RAW.CAST_TO_VARCHAR2(DBMS_LOB.SUBSTR(ANNOUNCEMENT_BODY, 4000, 1))");
        }
        else
        {
            StrQuery = StrQuery.Replace("ANNOUNCEMENT_BODY%0", "convert(varchar(8000), convert(binary(8000), ANNOUNCEMENT_BODY)) as ANNOUNCEMENT_BODY");
            StrQuery = StrQuery.Replace("ANNOUNCEMENT_BODY%1", "convert(varchar(8000), convert(binary(8000), ANNOUNCEMENT_BODY))");
        }

        OleDbDataAdapter rCommand = new OleDbDataAdapter(StrQuery, eventsConn);
        DataSet ds = new DataSet();
        rCommand.Fill(ds);
        return ds;
    }

    public static void DeleteAnnouncement(int ANNOUNCEMENT_ID)
    {
        SqlExecute("delete from TAnnouncement where ANNOUNCEMENT_ID = ", ANNOUNCEMENT_ID);
    }

    /// <summary>
    /// Top-level jobs, either archived or active, optionally limited to jobs linked to one entity.
    /// The filter tail is built in a fixed order: session filter, org unit clause, link filter,
    /// AppendRegistered, GetSelfQuery, parent condition and archive flag.
    /// </summary>
    public DataSet GetJobs(int nID, int nEntityTypeID, int nArchive)
    {
        string sCmd = GetObjectString(HttpContext.Current.Session["FilterJob"]);
        AppendFilter(ref sCmd);
        sCmd += GetOrgUnitQuery(GetCurrentOrgUnit(), "JOB", false, false);

        // Links are stored with either side as the job, so both directions of TEntityLink are
        // collected. A job is included when it is linked to entity nID of type nEntityTypeID in
        // either column pair.
        if (nID > 0 && nEntityTypeID > 0)
        {
            AppendFilter(ref sCmd);
            sCmd += " JOB_ID in (";
            sCmd = sCmd + "select ENTITYLINK_ENTITY2_ID from TEntityLink where ENTITYLINK_ENTITYTYPE2_FLAG = " + ((int)GenderEnum.eJob).ToString() + " and ENTITYLINK_ENTITYTYPE1_FLAG = " + nEntityTypeID.ToString() + " and ENTITYLINK_ENTITY1_ID = " + nID.ToString();
            sCmd = sCmd + "union select ENTITYLINK_ENTITY1_ID from TEntityLink where ENTITYLINK_ENTITYTYPE1_FLAG = " + ((int)GenderEnum.eJob).ToString() + " and ENTITYLINK_ENTITYTYPE2_FLAG = " + nEntityTypeID.ToString() + " and ENTITYLINK_ENTITY2_ID = " + nID.ToString();
            sCmd += ") ";
        }

        string sSelColumnRegPge = "";
        AppendRegistered(ref sCmd, ref sSelColumnRegPge);

        // GetSelfQuery receives a template with %u placeholders for the session user. Going by
        // that template, it can narrow the list to jobs where that user is the JOB_USER_ID or the
        // JOB_ADMIN_ID.
        GetSelfQuery(ref sCmd, "JOB_USER_ID", "JOB_USER_ID = %u or JOB_ADMIN_ID = %u", GetObjectInt(HttpContext.Current.Session["UserID"]), SITEMAP_Jobs, (int)GenderEnum.eEdit);
        // Chooses " and " or " where " depending on whether any filter text was built so far.
        // Child jobs are always excluded, and they are reached through CHILD_ID instead.
        if (sCmd.Length > 0)
        {
            sCmd += " and JOB_PARENT_ID is null";
        }
        else
        {
            sCmd += " where JOB_PARENT_ID is null";
        }

        AppendFilter(ref sCmd);
        // Archived means the eJobArchive bit is set in JOB_FLAGS. coalesce treats a null JOB_FLAGS
        // as 0, so jobs with no flags count as active rather than dropping out of both lists.
        if (nArchive > 0)
        {
            sCmd += "(coalesce(JOB_FLAGS, 0) & " + ((int)GenderEnum.eJobArchive).ToString() + ") = " + ((int)GenderEnum.eJobArchive).ToString();
        }
        else
        {
            sCmd += "(coalesce(JOB_FLAGS, 0) & " + ((int)GenderEnum.eJobArchive).ToString() + ") = 0";
        }

        // CHILD_ID holds the id of any one child job, or null when there are none, so callers can
        // tell whether a job has children. Oracle has no "top", so ROWNUM is used to take a single
        // row.
        string sChileIDSelect = "(select top 1 JOB_ID from TJob where JOB_PARENT_ID = A.JOB_ID)";
        if (m_bOracle)
        {
            sChileIDSelect = "(select JOB_ID from TJob where JOB_PARENT_ID = A.JOB_ID and ROWNUM <= 1)";
        }

        OleDbConnection eventsConn = new OleDbConnection(System.Configuration.ConfigurationManager.ConnectionStrings["Helpdesk"].ConnectionString);
        DataSet ds = new DataSet();

        // OVERDUE is the number of hours since the due date: positive once the job is past due and
        // negative before it. For a job due 30 hours ago, both forms give 30. Oracle subtracts
        // dates as days, so the result is multiplied by 24 and rounded.
        string sOverdue = " DATEDIFF(HH, JOB_DATEDUE, GETDATE()) as OVERDUE ";
        if (m_bOracle)
        {
            sOverdue = sOverdue.Replace("DATEDIFF(HH, JOB_DATEDUE, GETDATE())", "ROUND((SYSDATE - JOB_DATEDUE) * 24, 0)");
        }

        // COMPLETIONPERCENTAGE counts all children as J1 and only the children not in
        // eStatusClosed as J2. With 4 children and 1 still open it gives 100 - 1*100/4 = 75. The
        // having clause yields no row for a job without children, so the column is null instead of
        // dividing by zero.
        OleDbDataAdapter rCommand = new OleDbDataAdapter("select " + sSelColumnRegPge + " A.*, D.ITEMTYPE_NAME, G.ITEMSTATUS_ID, G.ITEMSTATUS_NAME, H.ITEMPRIORITY_NAME, I.ITEMCATEGORY_NAME, K.TEAM_NAME, " +
                           GetUserColumns("B", false) + ", " + GetUserColumns("C", true) + ", " + sChileIDSelect + " as CHILD_ID, " + sOverdue +
                           ", (select 100 - count(J2.JOB_ID) * 100 / count(J1.JOB_ID) from TJob J1 left join TJob J2 on J1.JOB_ID = J2.JOB_ID and J2.JOB_STATUS_ID <> " + ((int)GenderEnum.eStatusClosed).ToString() + " where J1.JOB_PARENT_ID = A.JOB_ID having count(J1.JOB_ID) > 0) as COMPLETIONPERCENTAGE " +
                           "from TJob A " +
                           "LEFT JOIN TUser B ON A.JOB_USER_ID = B.USER_ID " +
                           "LEFT JOIN TUser C ON A.JOB_ADMIN_ID = C.USER_ID " +
                           "LEFT JOIN TItemType D ON A.JOB_TYPE_ID = D.ITEMTYPE_ID " +
                           "LEFT JOIN TItemStatus G ON A.JOB_STATUS_ID = G.ITEMSTATUS_ID " +
                           "LEFT JOIN TItemPriority H ON A.JOB_PRIORITY_ID = H.ITEMPRIORITY_ID " +
                           "LEFT JOIN TItemCategory I ON A.JOB_CATEGORY_ID = I.ITEMCATEGORY_ID " +
                           "LEFT JOIN TTeam K ON A.JOB_TEAM_ID = K.TEAM_ID " + sCmd + " order by JOB_NUMBER", eventsConn);

        rCommand.Fill(ds);
        return ds;
    }
    public static void DeleteJob(int JOB_ID)
    {
        SqlExecute("delete from TJob where JOB_ID = ", JOB_ID);
    }

    /// <summary>
    /// Selects the first item whose value, converted to an int, equals objCurSel, and returns
    /// whether such an item was found. For DBNull it selects index 0 and returns false, so the list
    /// must contain at least one item. When no item matches, the current selection is left as it
    /// was.
    /// </summary>
    public static bool SetCurrentDropDownListItem(DropDownList pList, object objCurSel)
    {
        bool bFound = false;

        if (objCurSel == DBNull.Value)
        {
            pList.SelectedIndex = 0;
            return bFound;
        }

        int nID = Convert.ToInt32(objCurSel);

        for (int i = 0; i < pList.Items.Count; i++)
        {
            if (GetObjectInt(pList.Items[i].Value) == nID)
            {
                bFound = true;
                pList.SelectedIndex = i;
                break;
            }
        }

        return bFound;
    }

    /// <summary>
    /// Extends SetCurrentDropDownListItem for users and teams. When a positive id is not in the
    /// list, for example a user filtered out of the choices, one item is added with the name read
    /// from the database, and that item is then selected. For other entity types sCmd stays empty
    /// and nothing is added.
    /// </summary>
    public static void SetCurrentDropDownListItem2(DropDownList pList, object objCurSel, int nEntityType)
    {
        bool bSel = SetCurrentDropDownListItem(pList, objCurSel);
        int nID = (objCurSel == DBNull.Value) ? 0 : Convert.ToInt32(objCurSel);
        if (!bSel && nID > 0)
        {
            string sCmd = "";
            switch (nEntityType)
            {
                case (int)GenderEnum.eUser:
                    {
                        sCmd = "select " + GetUserColumns("", false) + " from TUser where USER_ID = " + nID.ToString();
                        // Removes "USER_ID, " from the column list that GetUserColumns produced,
                        // so the id column is not part of the row whose value SqlGetString returns
                        // as the item text.
                        sCmd = sCmd.Replace("USER_ID, ", "");
                    }
                    break;
                case (int)GenderEnum.eTeam:
                    {
                        sCmd = "select TEAM_NAME from TTeam where TEAM_ID = " + nID.ToString();
                    }
                    break;
            }

            if (sCmd.Length > 0)
            {
                ListItem item = new ListItem();
                item.Text = SqlGetString(sCmd);
                item.Value = nID.ToString();
                pList.Items.Add(item);
                pList.SelectedValue = item.Value;
            }
        }
    }

    public DataSet GetItemCategory()
    {
        OleDbConnection eventsConn = new OleDbConnection(System.Configuration.ConfigurationManager.ConnectionStrings["Helpdesk"].ConnectionString);
        DataSet ds = new DataSet();
        OleDbDataAdapter myCommand = new OleDbDataAdapter("select * from TItemCategory", eventsConn);
        myCommand.Fill(ds);
        return ds;
    }

    public DataSet GetRoleBySiteMap(int nID)
    {
        OleDbConnection eventsConn = new OleDbConnection(System.Configuration.ConfigurationManager.ConnectionStrings["Helpdesk"].ConnectionString);
        DataSet ds = new DataSet();
        // Returns every site map entry whose native id is strictly between 1 and 2000, together
        // with the access flags of role nID. Because of the left join, entries with no TRoleAccess
        // row for the role still appear, with null ROLEACCESS_FLAGS.
        OleDbDataAdapter myCommand = new OleDbDataAdapter("select SITEMAP_ID, SITEMAP_NAME, SITEMAP_PARENT_ID, SITEMAP_NATIVEID, A.ROLEACCESS_FLAGS from TSiteMap left join TRoleAccess A on SITEMAP_ID = A.ROLEACCESS_SITEMAP_ID and ROLEACCESS_ROLE_ID = " + nID.ToString() + " where SITEMAP_NATIVEID > 1 and SITEMAP_NATIVEID < 2000 order by SITEMAP_NATIVEID", eventsConn);
        myCommand.Fill(ds);
        return ds;
    }

    /// <summary>
    /// Runs any caller-built select. An empty command returns an empty DataSet without contacting
    /// the database.
    /// </summary>
    public DataSet FillMyDataSet(string sCmd)
    {
        OleDbConnection eventsConn = new OleDbConnection(System.Configuration.ConfigurationManager.ConnectionStrings["Helpdesk"].ConnectionString);
        DataSet ds = new DataSet();
        if (sCmd.Length > 0)
        {
            OleDbDataAdapter myCommand = new OleDbDataAdapter(sCmd, eventsConn);
            myCommand.Fill(ds);
        }

        return ds;
    }

    /// <summary>
    /// Counts the TEmail rows with EMAIL_ADMIN_ID equal to the user, per calendar month. MONTH1 is
    /// the year, a slash and the month number without a leading zero. Both dialects build that same
    /// text so callers see one format, and the same expression is repeated in the group by.
    /// </summary>
    public DataSet ReportUserAnswers2(int nUserID)
    {
        OleDbConnection eventsConn = new OleDbConnection(System.Configuration.ConfigurationManager.ConnectionStrings["Helpdesk"].ConnectionString);
        DataSet ds = new DataSet();

        string sCmd = "";

        if (m_bOracle)
        {
            sCmd = "select to_char(EMAIL_DATE, 'yyyy') || '/' || to_number(to_char(EMAIL_DATE, 'mm')) as MONTH1, count(*) as COUNT1 from TEmail where EMAIL_ADMIN_ID = " + nUserID + " group by to_char(EMAIL_DATE, 'yyyy') || '/' || to_number(to_char(EMAIL_DATE, 'mm'))";
        }
        else
        {
            sCmd = "select CONVERT(varchar, DATEPART(yy, EMAIL_DATE), 20) + '/' + CONVERT(varchar, DATEPART(mm, EMAIL_DATE), 20) as MONTH1, count(*) as COUNT1 from TEmail where EMAIL_ADMIN_ID = " + nUserID + " group by CONVERT(varchar, DATEPART(yy, EMAIL_DATE), 20) + '/' + CONVERT(varchar, DATEPART(mm, EMAIL_DATE), 20)";
        }

        OleDbDataAdapter myCommand = new OleDbDataAdapter(sCmd, eventsConn);
        myCommand.Fill(ds);
        return ds;
    }

    /// <summary>
    /// Lists the direct children of asset m_nDefiniceAktiv by their attribute of type 17. ID is the
    /// asset id converted to text, and NAME is that attribute's string.
    /// </summary>
    public static DataSet KP_GetAktivumList()
    {
        OleDbConnection eventsConn = new OleDbConnection(System.Configuration.ConfigurationManager.ConnectionStrings["Helpdesk"].ConnectionString);
        OleDbDataAdapter rCommand = new OleDbDataAdapter("SELECT CONVERT(varchar, ASSET_ID) AS ID, ATTRIBUTE_STRING AS NAME FROM TAsset, TAttribute WHERE ASSET_PARENT_ID = " + m_nDefiniceAktiv.ToString() + " AND ASSET_ID = ATTRIBUTE_ASSET_ID AND ATTRIBUTE_ATTRIBUTETYPE_ID = 17 ORDER BY ATTRIBUTE_STRING", eventsConn);
        DataSet ds = new DataSet();
        rCommand.Fill(ds);
        return ds;
    }

    public static DataSet KP_GetRoleList()
    {
        OleDbConnection eventsConn = new OleDbConnection(System.Configuration.ConfigurationManager.ConnectionStrings["Helpdesk"].ConnectionString);
        // Two levels below m_nDefinicePrav: as2 is a child of it and as1 is a child of as2. NAME
        // joins the parent's and the child's type 17 strings with "/". ID is the child's attribute
        // row id, not an asset id, and children whose string is null are skipped.
        OleDbDataAdapter rCommand = new OleDbDataAdapter("select a2.ATTRIBUTE_STRING + '/' + a1.ATTRIBUTE_STRING as NAME, a1.ATTRIBUTE_ID as ID from TAsset as1 inner join TAttribute a1 on as1.ASSET_ID = a1.ATTRIBUTE_ASSET_ID and a1.ATTRIBUTE_ATTRIBUTETYPE_ID = 17 inner join TAsset as2 on as1.ASSET_PARENT_ID = as2.ASSET_ID inner join TAttribute a2 on as2.ASSET_ID = a2.ATTRIBUTE_ASSET_ID and a2.ATTRIBUTE_ATTRIBUTETYPE_ID = 17 where a1.ATTRIBUTE_STRING is not null and as2.ASSET_PARENT_ID = " + m_nDefinicePrav.ToString() + " order by a2.ATTRIBUTE_STRING, a1.ATTRIBUTE_STRING", eventsConn);
        DataSet ds = new DataSet();
        rCommand.Fill(ds);
        return ds;
    }
}
