/*
 * Builds and runs SQL text against the "Helpdesk" OLE DB connection to read audit logs,
 * confirmation (approval) records, e-mails, tickets and scanned computer data. Filters are
 * assembled as strings: a filter saved in the session is extended with entity, org-unit, archive
 * and permission conditions, and AppendFilter is called before each added condition. Shared fields
 * m_bOracle and m_bBeta switch between dialect-specific SQL fragments and optional columns.
 * GetSelfQuery and AddTeamUsersQuery add the row-visibility conditions used by GetTickets, and
 * GetUserColumns supplies the user and admin display columns that GetEmails and GetTickets select.
 */
using System;
using System.Configuration;
using System.Data;
using System.Data.OleDb;
using System.Web;
using System.Web.Security;
using System.Web.UI;
using System.Web.UI.HtmlControls;
using System.Web.UI.WebControls;
using System.Web.UI.WebControls.WebParts;
using Lucene.Net.Search;
using Lucene.Net.QueryParsers;
using Resources;


public partial class GLOBAL
{
    /// <summary>
    /// Doubles every single quote so the value can sit inside a '...' SQL literal, e.g. it's
    /// becomes it''s; a null input returns null.
    /// </summary>
    private static string SqlQuote(string sValue)
    {
        return sValue == null ? null : sValue.Replace("'", "''");
    }

    public DataSet GetLogging(int nID, int nEntityTypeID)
    {
        // An entity type with no ID returns a DataSet holding one table with no columns or rows,
        // without querying the database.
        if (nEntityTypeID > 0 && nID == 0)
        {
            DataSet empty = new DataSet();
            empty.Tables.Add();
            return empty;
        }

        string sFilter = "";

        // With an ID, the base query is narrowed to that entity's own log rows, then two UNION
        // arms add log rows for the comments and attachments attached to the same entity. When the
        // ID is not positive, no filter is added and every logging row is selected.
        if (nID > 0)
        {
            // The logging table ID is found by matching the logging table name to the name of the
            // entity type that has this flag.
            int tableID = SqlGetNumber("select LOGGINGTABLE_ID from TLoggingTable, TEntityType where LOGGINGTABLE_NAME = ENTITYTYPE_NAME and ENTITYTYPE_FLAG = " + nEntityTypeID.ToString());
            sFilter = " and LOGGINGDATA_TABLE_ID = " + tableID.ToString() + " and LOGGINGDATA_ENTITY_ID = " + nID.ToString() +
                " union select LOGGINGDATA_ID, LOGGINGDATA_DATE, LOGGINGTABLE_NAME, LOGGINGACTION_NAME, LOGGINGUSER_NAME, LOGGINGHOSTNAME_NAME, LOGGINGAPPLICATION_NAME, LOGGINGDATA_ROWS, LOGGINGDATA_COLUMNS_UPDATED as COLUMNSUPDATED, LOGGINGDATA_TABLE_ID, LOGGINGDATA_ENTITY_ID FROM TLoggingData, TLoggingHostname, TLoggingApplication, TLoggingAction, TLoggingTable, TLoggingUser WHERE LOGGINGDATA_HOSTNAME_ID = LOGGINGHOSTNAME_ID AND LOGGINGDATA_APPLICATION_ID = LOGGINGAPPLICATION_ID AND LOGGINGDATA_ACTION = LOGGINGACTION_ID AND LOGGINGDATA_TABLE_ID = LOGGINGTABLE_ID AND LOGGINGDATA_USER_ID = LOGGINGUSER_ID and LOGGINGDATA_TABLE_ID = " + nCommentTableID.ToString() + " and LOGGINGDATA_ENTITY_ID in (select COMMENT_ID from TComment where COMMENT_ENTITYTYPE_FLAG = " + nEntityTypeID.ToString() + " and COMMENT_ENTITY_ID = " + nID.ToString() + ")" + 
                " union select LOGGINGDATA_ID, LOGGINGDATA_DATE, LOGGINGTABLE_NAME, LOGGINGACTION_NAME, LOGGINGUSER_NAME, LOGGINGHOSTNAME_NAME, LOGGINGAPPLICATION_NAME, LOGGINGDATA_ROWS, LOGGINGDATA_COLUMNS_UPDATED as COLUMNSUPDATED, LOGGINGDATA_TABLE_ID, LOGGINGDATA_ENTITY_ID FROM TLoggingData, TLoggingHostname, TLoggingApplication, TLoggingAction, TLoggingTable, TLoggingUser WHERE LOGGINGDATA_HOSTNAME_ID = LOGGINGHOSTNAME_ID AND LOGGINGDATA_APPLICATION_ID = LOGGINGAPPLICATION_ID AND LOGGINGDATA_ACTION = LOGGINGACTION_ID AND LOGGINGDATA_TABLE_ID = LOGGINGTABLE_ID AND LOGGINGDATA_USER_ID = LOGGINGUSER_ID and LOGGINGDATA_TABLE_ID = " + nAttachmentTableID.ToString() + " and LOGGINGDATA_ENTITY_ID in (select ATTACHMENT_ID from TAttachment where ATTACHMENT_ENTITYTYPE_FLAG = " + nEntityTypeID.ToString() + " and ATTACHMENT_ENTITY_ID = " + nID.ToString() + ")";
        }
        string Sql = "select LOGGINGDATA_ID, LOGGINGDATA_DATE, LOGGINGTABLE_NAME, LOGGINGACTION_NAME, LOGGINGUSER_NAME, LOGGINGHOSTNAME_NAME, LOGGINGAPPLICATION_NAME, LOGGINGDATA_ROWS, LOGGINGDATA_COLUMNS_UPDATED as COLUMNSUPDATED, LOGGINGDATA_TABLE_ID, LOGGINGDATA_ENTITY_ID FROM TLoggingData, TLoggingHostname, TLoggingApplication, TLoggingAction, TLoggingTable, TLoggingUser WHERE LOGGINGDATA_HOSTNAME_ID = LOGGINGHOSTNAME_ID AND LOGGINGDATA_APPLICATION_ID = LOGGINGAPPLICATION_ID AND LOGGINGDATA_ACTION = LOGGINGACTION_ID AND LOGGINGDATA_TABLE_ID = LOGGINGTABLE_ID AND LOGGINGDATA_USER_ID = LOGGINGUSER_ID" + sFilter;
        // Outside Oracle, Replace rewrites every occurrence, including those in the UNION arms,
        // into a call to dbo.fGetColumnsUpdated; the COLUMNSUPDATED alias keeps the result column
        // name the same in both dialects.
        if (!m_bOracle)
        {
            Sql = Sql.Replace("LOGGINGDATA_COLUMNS_UPDATED", "dbo.fGetColumnsUpdated(LOGGINGTABLE_NAME, LOGGINGDATA_COLUMNS_UPDATED)");
        }
        OleDbConnection con = new OleDbConnection(ConfigurationManager.ConnectionStrings["Helpdesk"].ConnectionString);
        DataSet da = new DataSet();
        OleDbDataAdapter adapter = new OleDbDataAdapter(Sql, con);
        // Fill opens the closed connection itself and closes it again afterwards.
        adapter.Fill(da);

        return da;

    }

    public static DataSet GetConfirmation(int nID, int nEntityTypeID)
    {
        // The left join keeps confirmation rows that have no user; the rows come back in
        // CONFIRMDEF_LEVEL order.
        string Sql = "select A.*, B.*, C.USER_USERNAME from TConfirm A " +
            " inner join TConfirmDef B on CONFIRMDEF_ID = CONFIRM_CONFIRMDEF_ID and CONFIRMDEF_ENTITYTYPE_FLAG = " + nEntityTypeID.ToString() +
            " left join TUser C on USER_ID = CONFIRM_USER_ID " + 
            " where CONFIRM_ENTITY_ID = " + nID.ToString() +
            " order by CONFIRMDEF_LEVEL";

        // In this mode, a ticket's confirmations are read from the orders linked to it:
        // CONFIRM_ENTITY_ID is taken from TEntityLink rows where the ticket is entity 1, and the
        // definitions are those of the order entity type.
        if (m_bQuameNo && nEntityTypeID == (int)ENTITYTYPE_FLAGS.ENTITYTYPE_TICKET)
        {
            Sql = "select A.*, B.*, C.USER_USERNAME from TConfirm A "+
                " inner join TConfirmDef B on CONFIRMDEF_ID = CONFIRM_CONFIRMDEF_ID and CONFIRMDEF_ENTITYTYPE_FLAG = " + GLOBAL.ET_Order.ToString() +
                " left join TUser C on USER_ID = CONFIRM_USER_ID " + 
                " where CONFIRM_ENTITY_ID in (select ENTITYLINK_ENTITY2_ID from TEntityLink where ENTITYLINK_ENTITY1_ID = " + nID.ToString() + " and ENTITYLINK_ENTITYTYPE1_FLAG = " + ((int)ENTITYTYPE_FLAGS.ENTITYTYPE_TICKET).ToString() + ")" +
                " order by CONFIRMDEF_LEVEL";
        }

    OleDbConnection con = new OleDbConnection(ConfigurationManager.ConnectionStrings["Helpdesk"].ConnectionString);
    DataSet da = new DataSet();
    OleDbDataAdapter adapter = new OleDbDataAdapter(Sql, con);
    adapter.Fill(da);

    return da;
}

    public static string GetConfirmUsers(int nEntityID, int nEntityTypeID, int nFlags, int nLevel)
    {
        string sRet = "";
        // Reads the rows returned by the database function GetConfirmationUsers for the four
        // arguments.
        string SQL = "select * from GetConfirmationUsers(" + nEntityID.ToString() + ", " + nEntityTypeID.ToString() + ", " + nFlags.ToString() + ", " + nLevel.ToString() + ")";

        OleDbConnection conn = new OleDbConnection(ConfigurationManager.ConnectionStrings["Helpdesk"].ConnectionString);

        try
        {
            conn.Open();
            OleDbCommand cmd = new OleDbCommand(SQL, conn);
            OleDbDataReader rdr = cmd.ExecuteReader();
            // Each username is followed by "; ", so two users a and b give "a; b; "; no rows give
            // an empty string.
            while (rdr.Read())
            {
                sRet += GetObjectString(rdr["USER_USERNAME"]);
                sRet += "; ";
            }
            rdr.Close();
        }
        catch (System.Exception ex)
        {
            // Errors are logged, and whatever was collected before the failure is still returned.
            LogMsg(Resource.Error + ": " + ex.Message.ToString());
        }

        // The connection is closed whether or not the read succeeded.
        if (conn.State == ConnectionState.Open)
        {
            conn.Close();
        }

        return sRet;
    }

    /// <summary>
    /// Appends to s rather than resetting it, so the caller's starting text is kept. sUrl is
    /// overwritten on each row, so the last row in level order decides the image.
    /// </summary>
    public static void GetConfirmationStringAndImgUrl(int nID, int nEntityTypeID, ref string s, ref string sUrl)
    {
        string Sql = "select A.*, B.*, C.USER_USERNAME from TConfirm A " +
            " inner join TConfirmDef B on CONFIRMDEF_ID = CONFIRM_CONFIRMDEF_ID and CONFIRMDEF_ENTITYTYPE_FLAG = " + nEntityTypeID.ToString() +
            " left join TUser C on USER_ID = CONFIRM_USER_ID " + 
            " where CONFIRM_ENTITY_ID = " + nID.ToString() +
            " order by CONFIRMDEF_LEVEL";

        OleDbConnection conn = new OleDbConnection(ConfigurationManager.ConnectionStrings["Helpdesk"].ConnectionString);

        try
        {
            conn.Open();
            OleDbCommand cmd = new OleDbCommand(Sql, conn);
            OleDbDataReader rdr = cmd.ExecuteReader();
            // Each confirmation adds five "; "-terminated parts: date, status text, user, note,
            // and the user list for this entity and flags.
            while (rdr.Read())
            {
                int nFlags = GetObjectInt(rdr["CONFIRM_FLAGS"]);
                sUrl = GetConfirmImgUrl(nFlags);
                
                s += GetObjectString(rdr["CONFIRM_DATE"]);
                s += "; ";
                s += GetConfirmStatus(nFlags);
                s += "; ";
                s += GetObjectString(rdr["USER_USERNAME"]);
                s += "; ";
                s += GetObjectString(rdr["CONFIRM_NOTE"]);
                s += "; ";
                // GetConfirmUsers opens its own connection while this reader is still open; the
                // literal 3 is passed as its level.
                s += GetConfirmUsers(GetObjectInt(rdr["CONFIRM_ENTITY_ID"]), GetObjectInt(rdr["CONFIRMDEF_ENTITYTYPE_FLAG"]), GetObjectInt(rdr["CONFIRM_FLAGS"]), 3);
                s += "; ";
            }
            rdr.Close();
        }
        catch (System.Exception ex)
        {
            LogMsg(Resource.Error + ": " + ex.Message.ToString());
        }

        if (conn.State == ConnectionState.Open)
        {
            conn.Close();
        }
    }


public DataSet GetEmails(int nTicketID, int nCustomerID, string sType, int nArchive)
{
    // Starts from the e-mail filter stored in the session; every later condition is appended to
    // it.
    string sFilter = GetObjectString(HttpContext.Current.Session["FilterEmail"]);

    bool bArchive = false;

    if (nTicketID > 0)
    {
        AppendFilter(ref sFilter);
            
        sFilter += " EMAIL_TICKET_ID = " + nTicketID.ToString() + " ";
    }

    if (nCustomerID > 0)
    {
        AppendFilter(ref sFilter);

        sFilter += " EMAIL_CUSTOMER_ID = " + nCustomerID.ToString() + " ";

    }

    AppendFilter(ref sFilter);

    sFilter += GLOBAL.GetOrgUnitQuery(GetCurrentOrgUnit(), "EMAIL", false, false);

    // When the role passes the web-access check for the e-mail page and a user is logged in, rows
    // are limited to e-mails where that user is the user or the admin, or where the sender address
    // equals the user's stored address.
    if (CRoles.ValidateAccess(GetObjectInt(HttpContext.Current.Session["RoleID"]), 0, GLOBAL.SITEMAP_Emails, 0, (int)USERFLAGS.USERFLAGS_WEBACCESS))
    {
        int nAdminID = GetObjectInt(HttpContext.Current.Session["UserID"]);

        if (nAdminID > 0)
        {
            String sUserMail = SqlGetString("select USER_EMAIL from TUser where USER_ID = " + nAdminID.ToString());
            AppendFilter(ref sFilter);

            sFilter += " (EMAIL_USER_ID = " + nAdminID.ToString() + " or EMAIL_ADMIN_ID = " + nAdminID.ToString();
            
            // The address condition is added only for a non-empty address, and the address is
            // quoted before being embedded.
            if (sUserMail.Length > 0)
            {
                sFilter += " or EMAIL_FROMEMAIL = '" + SqlQuote(sUserMail) + "'";
            }

            sFilter += ") ";
        }
    }

    if (!bArchive)
    {
        // An empty filter means no WHERE clause exists yet, so the first condition must bring its
        // own keyword. The parent-is-null condition keeps only top-level e-mails; replies appear
        // through ANSWER_ID and ANSWER_DATE instead.
        if (sFilter.Length > 0)
        {
            sFilter += " and EMAIL_PARENT_ID is null";
        }
        else
        {
            sFilter += " where EMAIL_PARENT_ID is null";
        }
    }

    AppendFilter(ref sFilter);

    // coalesce treats a null flag value as 0, so rows with no flags count as not archived. A
    // positive nArchive selects only archived rows; any other value selects only non-archived
    // rows.
    if (nArchive > 0)
    {
        sFilter += "(coalesce(EMAIL_FLAGS, 0) & " + ((int)TICKETFLAGS.TICKETFLAGS_ARCHIVED).ToString() + ") = " + ((int)TICKETFLAGS.TICKETFLAGS_ARCHIVED).ToString();
    }
    else
    {
        sFilter += "(coalesce(EMAIL_FLAGS, 0) & " + ((int)TICKETFLAGS.TICKETFLAGS_ARCHIVED).ToString() + ") = 0";
    }

    // These subqueries return a reply's ID and date when the e-mail has any reply, and null when
    // it has none.
    string SubSql = "(select top 1 EMAIL_ID from TEmail where EMAIL_PARENT_ID = A.EMAIL_ID)";
    string SubSql2 = "(select top 1 EMAIL_DATE from TEmail where EMAIL_PARENT_ID = A.EMAIL_ID)";

    // Oracle has no TOP, so ROWNUM <= 1 limits the subquery to one row instead.
    if (m_bOracle)
    {
        SubSql = "(select EMAIL_ID from TEmail where EMAIL_PARENT_ID = A.EMAIL_ID and ROWNUM <= 1)";
        SubSql2 = "(select EMAIL_DATE from TEmail where EMAIL_PARENT_ID = A.EMAIL_ID and ROWNUM <= 1)";
    }

    string RtrimSql = "";
    // RtrimSql starts empty; AppendRegistered may change it and the filter, and RtrimSql is placed
    // directly after "select".
    AppendRegistered(ref sFilter, ref RtrimSql);

    string Body = "";

    // Only type "2" adds the message body, so other list views do not fetch it.
    if (sType == "2")
    {
        Body = "EMAIL_BODY, ";
    }


    // GetUserColumns gives D and E different ID and name aliases, so the sender and the admin can
    // both be selected in the same row.
    string Sql = "select " + RtrimSql + " A.EMAIL_ID, A.EMAIL_FROMNAME, A.EMAIL_FROMEMAIL, A.EMAIL_SUBJECT, "+
        "A.EMAIL_DATE, A.EMAIL_TO, A.EMAIL_FLAGS, B.CUSTOMER_ID, B.CUSTOMER_NAME, C.TICKET_ID, C.TICKET_DATE, "+
        "(select count(*) FROM TAttachment WHERE ATTACHMENT_ENTITYTYPE_FLAG = " + ((int)ENTITYTYPE_FLAGS.ENTITYTYPE_EMAIL).ToString() + " and ATTACHMENT_ENTITY_ID = A.EMAIL_ID) as ATTACHMENTS, " + 
        Body + SubSql + " as ANSWER_ID, " + SubSql2 + " as ANSWER_DATE, "+
        GLOBAL.GetUserColumns("D", false) + ", " + GLOBAL.GetUserColumns("E", true) + 
        " from TEmail A LEFT JOIN TCustomer B ON A.EMAIL_CUSTOMER_ID = B.CUSTOMER_ID"+ 
        " LEFT JOIN TTicket C ON A.EMAIL_TICKET_ID = C.TICKET_ID"+ 
        " LEFT JOIN TUser D ON A.EMAIL_USER_ID = D.USER_ID"+ 
        " LEFT JOIN TUser E ON A.EMAIL_ADMIN_ID = E.USER_ID " + sFilter + " order by EMAIL_DATE desc";

    OleDbConnection con = new OleDbConnection(ConfigurationManager.ConnectionStrings["Helpdesk"].ConnectionString);
    DataSet da = new DataSet();
    OleDbDataAdapter adapter = new OleDbDataAdapter(Sql, con);
    adapter.Fill(da);

    return da;
}

    /// <summary>
    /// The statement prefix ends at the equals sign, and the ID is passed to SqlExecute as a
    /// separate argument.
    /// </summary>
    public static void DeleteEmail(int EMAIL_ID)
    {
        SqlExecute("delete from TEmail where EMAIL_ID = ", EMAIL_ID);
    }

    public static void DeleteComment(int COMMENT_ID)
    {
        SqlExecute("delete from TComment where COMMENT_ID = ", COMMENT_ID);
    }

    public static void DeleteResolutionTime(int RESOLUTIONTIME_ID)
    {
        SqlExecute("delete from TResolutionTime where RESOLUTIONTIME_ID = ", RESOLUTIONTIME_ID);
    }

    /// <summary>
    /// Example: ("E", true) gives E.USER_ID as ADMIN_ID, E.USER_USERNAME + ' [' + E.USER_NAME + ' '
    /// + E.USER_SURNAME + ']' as ADMIN_USERNAME. An empty sChar leaves the columns without a table
    /// prefix.
    /// </summary>
    public static string GetUserColumns(string sChar, bool bAdmin)
    {
        if (sChar.Length > 0)
        {
            sChar += ".";
        }

        string Sql = sChar + "USER_ID";

        if (bAdmin)
        {
            Sql += " as ADMIN_ID";
        }

        Sql += ", " + sChar + "USER_USERNAME + ' [' + " + sChar + "USER_NAME + ' ' + " + sChar + "USER_SURNAME + ']' as ";

        // The swap to Oracle's || operator happens before the alias is appended; at this point the
        // only + signs in the text are concatenations.
        if (m_bOracle)
        {
            Sql = Sql.Replace("+", "||");
        }

        if (bAdmin)
        {
            Sql += "ADMIN_USERNAME";
        }
        else
        {
            Sql += "USER_USERNAME";
        }

        return Sql;
    }

    public DataSet GetWebScanHardware(string UID)
    {
        string Sql;
        // Every scan query selects by the computer's UID, which is quoted before it is embedded.
        Sql = "select DEVICE_ID, DEVICETYPE_NAME, DEVICE_MODEL, DEVICE_PARAMETERS, DEVICE_SERIALNUMBER from TDevice, TDeviceType, TComputer where DEVICETYPE_ID = DEVICE_TYPE and COMPUTER_ID = DEVICE_COMPUTER_ID and COMPUTER_UID = '" + SqlQuote(UID) + "' order by DEVICETYPE_DETECT";

        OleDbConnection con = new OleDbConnection(ConfigurationManager.ConnectionStrings["Helpdesk"].ConnectionString);
        DataSet da = new DataSet();
        OleDbDataAdapter adapter = new OleDbDataAdapter(Sql, con);
        adapter.Fill(da);

        return da;
    }

    public DataSet GetWebScanReport(string UID)
    {
        string Sql;
        Sql = "select PRODUCT_ID, PRODUCT_NAME + ' ' + PRODUCT_VERSION as PRODUCT, MANUFACTURER_NAME, PRODUCTLICENSING_NAME, PRODUCTCATEGORY_NAME, FILEINST_FILENAME, FILEINST_PATH from TProductInst inner join vProduct on PRODUCT_ID = PRODUCTINST_PRODUCT_ID inner join vManufacturer on MANUFACTURER_ID = PRODUCT_MANUFACTURER_ID inner join TComputer on PRODUCTINST_COMPUTER_ID = COMPUTER_ID left join TProductLicensing on PRODUCTLICENSING_ID = PRODUCT_LICENSING left join TProductCategory on PRODUCTCATEGORY_ID = PRODUCT_CATEGORY left join TFileInst on FILEINST_COMPUTER_ID = COMPUTER_ID and FILEINST_PRODUCTINST_ID = PRODUCT_ID where COMPUTER_UID = '" + SqlQuote(UID) + "'";

        OleDbConnection con = new OleDbConnection(ConfigurationManager.ConnectionStrings["Helpdesk"].ConnectionString);
        DataSet da = new DataSet();
        OleDbDataAdapter adapter = new OleDbDataAdapter(Sql, con);
        adapter.Fill(da);

        return da;
    }

    public DataSet GetWebScanHotFixes(string UID)
    {
        string Sql;
        // Only registry software entries matching one of two update-name patterns that contain
        // "(KB" are listed.
        Sql = "select REGSWFILE_ID, REGSWFILE_NAME from TRegSWFile, TComputer where COMPUTER_ID = REGSWFILE_COMPUTER_ID and (REGSWFILE_NAME like 'Security Update%(KB%' or REGSWFILE_NAME like 'Aktualizace %(KB%') and COMPUTER_UID = '" + SqlQuote(UID) + "' order by REGSWFILE_NAME";

        OleDbConnection con = new OleDbConnection(ConfigurationManager.ConnectionStrings["Helpdesk"].ConnectionString);
        DataSet da = new DataSet();
        OleDbDataAdapter adapter = new OleDbDataAdapter(Sql, con);
        adapter.Fill(da);

        return da;
    }

    public DataSet GetTickets(int nCustomerID, int nArchive)
    {
        // Columns in the session filter get the A. prefix because the vTicketDue join also has a
        // TICKET_ID column. Conditions added below are not rewritten this way.
        string sFilter = GetObjectString(HttpContext.Current.Session["FilterTicket"]);

        sFilter = sFilter.Replace("TICKET_", "A.TICKET_");

        if (nCustomerID > 0)
        {
            AppendFilter(ref sFilter);

            sFilter += " TICKET_CUSTOMER_ID = " + nCustomerID.ToString() + " ";
        }

        AppendFilter(ref sFilter);

        sFilter += GLOBAL.GetOrgUnitQuery(GetCurrentOrgUnit(), "TICKET", false, false);

        string RtrimSql = "";
        AppendRegistered(ref sFilter, ref RtrimSql);

        // Adds the permission-based visibility condition; %u in the pattern is replaced with the
        // session user's ID.
        GLOBAL.GetSelfQuery(ref sFilter, "TICKET_USER_ID", "A.TICKET_USER_ID = %u or A.TICKET_ADMIN_ID = %u", GetObjectInt(HttpContext.Current.Session["UserID"]), GLOBAL.SITEMAP_Tickets, (int)ENTITYTYPE_FLAGS.ENTITYTYPE_TICKET);

        AppendFilter(ref sFilter);

        if (nArchive > 0)
        {
            sFilter += "(coalesce(TICKET_FLAGS, 0) & " + ((int)TICKETFLAGS.TICKETFLAGS_ARCHIVED).ToString() + ") = " + ((int)TICKETFLAGS.TICKETFLAGS_ARCHIVED).ToString();
        }
        else
        {
            sFilter += "(coalesce(TICKET_FLAGS, 0) & " + ((int)TICKETFLAGS.TICKETFLAGS_ARCHIVED).ToString() + ") = 0";
        }

        string Sql2 = "";


        // JOBCOUNT counts jobs linked to the ticket in either direction of TEntityLink; the UNION
        // covers both the ticket-first and the job-first link order.
        Sql2 = " (select count(JOB_ID) from TJob where JOB_ID in (select ENTITYLINK_ENTITY2_ID from TEntityLink where ENTITYLINK_ENTITYTYPE2_FLAG = " + ((int)ENTITYTYPE_FLAGS.ENTITYTYPE_JOB).ToString() + " and ENTITYLINK_ENTITYTYPE1_FLAG = " + ((int)ENTITYTYPE_FLAGS.ENTITYTYPE_TICKET).ToString() + " and ENTITYLINK_ENTITY1_ID = A.TICKET_ID " +
        "union select ENTITYLINK_ENTITY1_ID from TEntityLink where ENTITYLINK_ENTITYTYPE1_FLAG = " + ((int)ENTITYTYPE_FLAGS.ENTITYTYPE_JOB).ToString() + " and ENTITYLINK_ENTITYTYPE2_FLAG = " + ((int)ENTITYTYPE_FLAGS.ENTITYTYPE_TICKET).ToString() + " and ENTITYLINK_ENTITY2_ID = A.TICKET_ID)) as JOBCOUNT" +
        ",  (select top 1 (CONFIRM_FLAGS & " + ((int)CFF.Rejected).ToString() + ") from TConfirm, TConfirmDef where CONFIRMDEF_ID = CONFIRM_CONFIRMDEF_ID and CONFIRM_ENTITY_ID = A.TICKET_ID and CONFIRM_ENTITYTYPE_FLAG = " + ((int)ENTITYTYPE_FLAGS.ENTITYTYPE_TICKET).ToString() + " order by CONFIRMDEF_LEVEL desc) as CONFIRM_FLAGS1" +
        ",  (select top 1 (CONFIRM_FLAGS & " + ((int)CFF.Rejected | (int)CFF.Accepted).ToString() + ") from TConfirm, TConfirmDef where CONFIRMDEF_ID = CONFIRM_CONFIRMDEF_ID and CONFIRM_ENTITY_ID = A.TICKET_ID and CONFIRM_ENTITYTYPE_FLAG = " + ((int)ENTITYTYPE_FLAGS.ENTITYTYPE_TICKET).ToString() + " order by (CONFIRM_FLAGS & " + ((int)CFF.Rejected).ToString() + ") desc) as CONFIRM_FLAGS2 ";

        // These Replace calls only take effect if their search text exactly matches the fragments
        // built above, so both must be edited together. They swap each masked TOP 1 expression for
        // the raw CONFIRM_FLAGS column and remove both ORDER BY clauses.
        if (m_bOracle )
        {
            Sql2 = Sql2.Replace("top 1 (CONFIRM_FLAGS & " + ((int)CFF.Rejected).ToString() + ")", "CONFIRM_FLAGS");
            Sql2 = Sql2.Replace("top 1 (CONFIRM_FLAGS & " + ((int)CFF.Rejected | (int)CFF.Accepted).ToString() + ")", "CONFIRM_FLAGS");
            Sql2 = Sql2.Replace("order by CONFIRMDEF_LEVEL desc", "");
            Sql2 = Sql2.Replace("order by (CONFIRM_FLAGS & " + ((int)CFF.Rejected).ToString() + ") desc", "");
        }

        // CHILD_ID is some comment ID of the ticket, or null when the ticket has no comments.
        string Sql3 = "(select top 1 COMMENT_ID from TComment where COMMENT_ENTITY_ID = A.TICKET_ID and COMMENT_ENTITYTYPE_FLAG = " + ((int)ENTITYTYPE_FLAGS.ENTITYTYPE_TICKET).ToString() + ")";

        if (m_bOracle)
        {
            Sql3 = "(select COMMENT_ID from TComment where COMMENT_ENTITY_ID = A.TICKET_ID and COMMENT_ENTITYTYPE_FLAG = " + ((int)ENTITYTYPE_FLAGS.ENTITYTYPE_TICKET).ToString() + " and ROWNUM <= 1)";
        }

        string Sql = "select " + RtrimSql + " A.TICKET_ID, A.TICKET_DATE, A.TICKET_NUMBER, "+
            "A.TICKET_SUBJECT, A.TICKET_DATEDUE, A.TICKET_DATECLOSED, A.TICKET_ORGUNIT_ID, "+
            "ITEMTYPE_NAME, ITEMPRIORITY_NAME, ITEMCATEGORY_NAME, ITEMSTATUS_ID, ITEMSTATUS_NAME, "+
            "ITEMCHANNEL_ID, ITEMCHANNEL_NAME, " + 
            GLOBAL.GetUserColumns("E", false) + ", " + GLOBAL.GetUserColumns("F", true);
        
        Sql += ", G.CUSTOMER_ID, G.CUSTOMER_NAME, K.TEAM_NAME, (select count(*) from TEmail where EMAIL_TICKET_ID = A.TICKET_ID) EMAILCOUNT, (select count(*) from TComment where COMMENT_ENTITY_ID = A.TICKET_ID and COMMENT_ENTITYTYPE_FLAG = " + ((int)ENTITYTYPE_FLAGS.ENTITYTYPE_TICKET).ToString() + ") COMMENTCOUNT, RATING_VALUE as RATING, "+
        " CASE WHEN A.TICKET_DATEDUE is not null or TICKETDUE < SLADUE THEN TICKETDUE ELSE SLADUE END AS DUE, "+
        " TICKET_CREATETIME,";

        // Outside beta mode the column is still returned, as an empty string, so the result keeps
        // the same shape.
        if (!m_bBeta)
        {
            Sql += " '' as RESOLUTIONTIME_TIME, ";
        }
        else
        {
            Sql += " (select sum(RESOLUTIONTIME_TIME) from TResolutionTime L where L.RESOLUTIONTIME_ENTITY_ID = A.TICKET_ID and RESOLUTIONTIME_ENTITYTYPE_FLAG = " + ((int)ENTITYTYPE_FLAGS.ENTITYTYPE_TICKET).ToString() + ") as RESOLUTIONTIME_TIME, ";
        }

        // The vTicketDue join only matches tickets whose status is new or in progress; for other
        // tickets its columns come back null.
        Sql += Sql3 + " as CHILD_ID, " + Sql2 + "from TTicket A " +
        "LEFT JOIN TItemCategory B ON A.TICKET_CATEGORY_ID = B.ITEMCATEGORY_ID "+
        "LEFT JOIN TItemPriority C ON A.TICKET_PRIORITY_ID = C.ITEMPRIORITY_ID "+
        "LEFT JOIN TItemStatus D ON A.TICKET_STATUS_ID = D.ITEMSTATUS_ID "+
        "LEFT JOIN TUser E ON A.TICKET_USER_ID = E.USER_ID "+
        "LEFT JOIN TUser F ON A.TICKET_ADMIN_ID = F.USER_ID "+
        "LEFT JOIN TCustomer G ON A.TICKET_CUSTOMER_ID = G.CUSTOMER_ID " +
        "LEFT JOIN TRating H on A.TICKET_ID = RATING_ENTITY_ID and RATING_ENTITYTYPE_FLAG = " + ((int)ENTITYTYPE_FLAGS.ENTITYTYPE_TICKET ).ToString() +
        " LEFT JOIN TItemType I ON A.TICKET_TYPE_ID = I.ITEMTYPE_ID "+
        "LEFT JOIN TItemChannel J ON A.TICKET_CHANNEL_ID = J.ITEMCHANNEL_ID "+
        "LEFT JOIN TTeam K ON A.TICKET_TEAM_ID = K.TEAM_ID " +
        "LEFT JOIN vTicketDue L on L.TICKET_ID = A.TICKET_ID and (A.TICKET_STATUS_ID = "+((int)ITEMSTATUS_FLAGS.ITEMSTATUS_NEW).ToString()+" or A.TICKET_STATUS_ID = "+((int)ITEMSTATUS_FLAGS.ITEMSTATUS_INPROGRESS).ToString()+")" +
        sFilter + " order by TICKET_NUMBER desc";

        OleDbConnection con = new OleDbConnection(ConfigurationManager.ConnectionStrings["Helpdesk"].ConnectionString);
        DataSet da = new DataSet();
        OleDbDataAdapter adapter = new OleDbDataAdapter(Sql, con);
        adapter.Fill(da);

        return da;
    }

    /// <summary>
    /// Example: user 7, ticket type, "or", true appends " or (TICKET_TEAM_ID = 0 or TICKET_TEAM_ID
    /// in (select TEAMMEMBER_TEAM_ID from TTeamMember where TEAMMEMBER_USER_ID = 7))". Entity types
    /// other than ticket and job add nothing.
    /// </summary>
    public static void AddTeamUsersQuery(ref string sFilter, int nUserID, int nEntityType, string sCondition, bool bAllowNullTeam)
    {
        if (nEntityType == (int)ENTITYTYPE_FLAGS.ENTITYTYPE_TICKET)
        {
            sFilter += " " + sCondition + " (" + (bAllowNullTeam ? "TICKET_TEAM_ID = 0 or" : "") + " TICKET_TEAM_ID in (select TEAMMEMBER_TEAM_ID from TTeamMember where TEAMMEMBER_USER_ID = " + nUserID.ToString() + "))";
        }
        else if (nEntityType == (int)ENTITYTYPE_FLAGS.ENTITYTYPE_JOB)
        {
            sFilter += " " + sCondition + " (" + (bAllowNullTeam ? "JOB_TEAM_ID = 0 or" : "") + " JOB_TEAM_ID in (select TEAMMEMBER_TEAM_ID from TTeamMember where TEAMMEMBER_USER_ID = " + nUserID.ToString() + "))";
        }
    }

    /// <summary>
    /// All three rights are checked against the session role for the given page. The return value
    /// says whether any right was granted, even when nUserID is not positive and no condition was
    /// added.
    /// </summary>
    public static bool GetSelfQuery(ref string sFilter, string sColumn1, string sColumn2, int nUserID, int nSiteMapNativeID, int nEntityType)
    {
        bool bView = CRoles.ValidateAccess(GetObjectInt(HttpContext.Current.Session["RoleID"]), 0, nSiteMapNativeID, 0, (int)USERFLAGS.USERFLAGS_WEBACCESS);
        bool bViewTeamJobs = CRoles.ValidateAccess(GetObjectInt(HttpContext.Current.Session["RoleID"]), 0, nSiteMapNativeID, 0, (int)USERFLAGS.USERFLAGS_VIEW_TEAM_JOBS);
        bool bViewDepartmentJobs = CRoles.ValidateAccess(GetObjectInt(HttpContext.Current.Session["RoleID"]), 0, nSiteMapNativeID, 0, (int)USERFLAGS.USERFLAGS_VIEW_DEPT_JOBS);

        if (nUserID > 0)
        {
            if (bView || bViewTeamJobs || bViewDepartmentJobs)
            {
                AppendFilter(ref sFilter);

                // The team and department rights build one group of the form (sColumn1 in (user
                // set) ...).
                if (bViewTeamJobs || bViewDepartmentJobs)
                {
                    sFilter += " (" + sColumn1 + " in (";
                    if (bViewTeamJobs)
                    {
                        // Team right: members of every team in which this user holds the leader
                        // flag.
                        sFilter += "select TEAMMEMBER_USER_ID from TTeamMember where TEAMMEMBER_TEAM_ID in (select TEAMMEMBER_TEAM_ID from TTeamMember where TEAMMEMBER_FLAGS = " + ((int)TMM.Leader).ToString() + " and TEAMMEMBER_USER_ID = " + nUserID.ToString() + ")";
                    }
                    if (bViewTeamJobs && bViewDepartmentJobs)
                    {
                        sFilter += " union ";
                    }
                    if (bViewDepartmentJobs)
                    {
                        // Department right: users who share any department with this user.
                        sFilter += "select DEPARTMENTMEMBER_USER_ID from TDepartmentMember where DEPARTMENTMEMBER_DEPARTMENT_ID in (select DEPARTMENTMEMBER_DEPARTMENT_ID from TDepartmentMember where DEPARTMENTMEMBER_USER_ID = " + nUserID.ToString() + ")";
                    }
                    sFilter += ") ";

                    // With the team right, items belonging to the user's teams, or to team 0, also
                    // match inside the same group.
                    if (bViewTeamJobs)
                    {
                        GLOBAL.AddTeamUsersQuery(ref sFilter, nUserID, nEntityType, "or", true);
                    }
                    sFilter += ")";
                }

                // The basic view right adds a second group that is joined after the first through
                // AppendFilter. Its %u placeholders become the user ID, and items of the user's
                // own teams are included, but team 0 is not.
                if (bView)
                {
                    if (bViewTeamJobs || bViewDepartmentJobs)
                    {
                        AppendFilter(ref sFilter);
                    }
                    sColumn2 = sColumn2.Replace("%u", nUserID.ToString());
                    sFilter += "(" + sColumn2 + " ";
                    GLOBAL.AddTeamUsersQuery(ref sFilter, nUserID, nEntityType, "or", false);
                    sFilter += ")";
                }

            }
        }

        return (bView || bViewTeamJobs || bViewDepartmentJobs);

    }

}
