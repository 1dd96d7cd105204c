/*
 * Builds SQL text for helpdesk list and detail pages and runs it against the "Helpdesk" OLE DB
 * connection string, returning a filled DataSet or executing a delete by id. Most list queries
 * build their where clause in steps: a session filter string (keys such as FilterOrder, FilterFaq,
 * FilterUser), then an org-unit restriction, then optional registered and self-access
 * restrictions, with AppendFilter called on the string before each new condition. The m_bOracle
 * flag switches between two dialects, mainly for reading LOB text columns and for row-limited
 * subqueries. Each fetch creates its own connection and adapter, and Fill opens and closes the
 * connection around the single query.
 */
using AjaxControlToolkit;
using FredCK.FCKeditorV2;
using System;
using System.Configuration;
using System.Data;
using System.Data.OleDb;
using System.DirectoryServices;
using System.Web;
using System.Web.UI;
using System.Web.UI.DataVisualization;
using System.Web.UI.HtmlControls;
using System.Web.UI.WebControls;
using System.Web.Mail;
using Word = Microsoft.Office.Interop.Word;



using Lucene.Net.Documents;
using Lucene.Net.Analysis;
using Lucene.Net.Index;
using Lucene.Net.Search;
using Lucene.Net.QueryParsers;
using Lucene.Net.Store;
using Lucene.Net.Analysis.Standard;

using Microsoft.VisualBasic;

public partial class GLOBAL
{          
	// helpers

    public static bool ValidateSelf(int nUserID, int nSiteMapNativeID, int nTeamID, int nEntityType, int nEntityID)
    {
        // Access starts as granted and is only revoked by the self-query check below, so any
        // nUserID of zero or less is always allowed.
        bool bRes = true;
        if (nUserID > 0)
        {
            // The closing parenthesis is appended below so the optional team clause stays inside
            // the same or-group; for nUserID 7 and nTeamID 3 the text becomes "select count(*)
            // from TUser where (USER_ID = 7 or USER_ID in (select TEAMMEMBER_USER_ID ... = 3))".
            string sSQL = "select count(*) from TUser where (USER_ID = " + nUserID;
            if (nTeamID > 0)
            {
                sSQL += " or USER_ID in (select TEAMMEMBER_USER_ID from TTeamMember where TEAMMEMBER_TEAM_ID = " + nTeamID + ")";
            }
            sSQL += ")";
            if (nEntityID > 0)
            {
                // When an entity id is given, a ticket count restricted by AddTeamUsersQuery with
                // "and" is tried first; any nonzero count grants access immediately and skips the
                // self-query check.
                string sSQL1 = "select count(*) from TTicket where TICKET_ID = " + nEntityID;
                AddTeamUsersQuery(ref sSQL1, nUserID, nEntityType, "and", true);
                if (SqlGetNumber(sSQL1) > 0)
                {
                    return bRes;
                }
            }
            // The result is only tested when GetSelfQuery returns true; if it leaves a query in
            // sSQL, a zero count denies access, and if sSQL comes back empty, access depends
            // solely on the session user being nUserID itself.
            if (GetSelfQuery(ref sSQL, "USER_ID", "USER_ID = %u", GetObjectInt(HttpContext.Current.Session["UserID"]), nSiteMapNativeID, 0))
            {
                if (sSQL.Length > 0)
                {
                    if (SqlGetNumber(sSQL) == 0)
                    {
                        bRes = false;
                    }
                }
                else if (GetObjectInt(HttpContext.Current.Session["UserID"]) != nUserID)
                {
                    bRes = false;
                }
            }
        }
        return bRes;
    }

    public static void DeleteTicket(int TICKET_ID)
    {
        // The statement prefix and the id are passed to SqlExecute as separate arguments; every
        // Delete method in this class follows that pattern.
        SqlExecute("delete from TTicket where TICKET_ID = ", TICKET_ID);
    }	

    public DataSet GetTicketResolutions()
    {
        string sSQL;
        string sWhere = " ";
        // sWhere starts as a single space, so the org-unit text and filter output are added after
        // the join condition of the fixed where clause below.
        AppendFilter(ref sWhere);
        sWhere += GetOrgUnitQuery(GetCurrentOrgUnit(), "TICKET", false, false);

        // The ticket join is written as a where condition, so sWhere must continue that where
        // clause rather than start a new one.
        sSQL = "select RESOLUTION_ID, TICKET_NUMBER, TICKET_DATE, TICKET_DATECLOSED, TICKET_SUBJECT, RESOLUTION_DATE, RESOLUTION_BODY from TResolution, TTicket where TICKET_ID = RESOLUTION_TICKET_ID " + sWhere;
        // The body column is replaced once in the select list: Oracle reads the first 4000 bytes
        // of the LOB and casts them to varchar2, while the other dialect converts through
        // binary(8000) to varchar(8000), so longer bodies come back cut to those lengths.
        if (m_bOracle)
        {
            sSQL = sSQL.Replace("RESOLUTION_BODY", "UTL_RAW.CAST_TO_VARCHAR2(DBMS_LOB.SUBSTR(RESOLUTION_BODY, 4000, 1)) as RESOLUTION_BODY");
        }
        else 
        {
            sSQL = sSQL.Replace("RESOLUTION_BODY", "convert(varchar(8000), convert(binary(8000), RESOLUTION_BODY)) as RESOLUTION_BODY");
        }
        // Fill opens the closed connection, runs the query into a new table of the DataSet and
        // closes the connection again, so no explicit Open or Close is needed here.
        OleDbConnection olecon = new OleDbConnection(ConfigurationManager.ConnectionStrings["Helpdesk"].ConnectionString);
        DataSet dsSqlSource = new DataSet();
        OleDbDataAdapter olecom = new OleDbDataAdapter(sSQL, olecon);
        olecom.Fill(dsSqlSource);
        return dsSqlSource;
    }	

    public DataSet GetOrders(int nArchive)
    {
        // sExtraSel is filled by AppendRegistered and placed directly after "select", so anything
        // it adds must end with a comma.
        string sWhere, sExtraSel="";
        string sSQL;

        sWhere = GetObjectString(HttpContext.Current.Session["FilterOrder"]);
        AppendFilter(ref sWhere);

        sWhere += GetOrgUnitQuery(GetCurrentOrgUnit(), "ORDER", false, false);
        AppendRegistered(ref sWhere, ref sExtraSel);

        // The %u placeholders take the session user id, limiting orders to those where that user
        // is either ORDER_USER_ID or ORDER_ADMIN_ID; the boolean result of GetSelfQuery is not
        // used here.
        GetSelfQuery(ref sWhere, "ORDER_USER_ID", "ORDER_USER_ID = %u or ORDER_ADMIN_ID = %u", GetObjectInt(HttpContext.Current.Session["UserID"]), 15, ET_Order);

        string sExtraSel1 = "";
        // Two correlated subqueries read the low three bits of an order's confirmation flags:
        // CONFIRM_FLAGS1 from the confirmation with the highest CONFIRMDEF_LEVEL, CONFIRM_FLAGS2
        // the highest masked value; a stored flag of 13 yields 13 & 7 = 5.
        sExtraSel1 = " (select top 1 (CONFIRM_FLAGS & 7) from TConfirm, TConfirmDef where CONFIRMDEF_ID = CONFIRM_CONFIRMDEF_ID and CONFIRM_ENTITY_ID = ORDER_ID and CONFIRM_ENTITYTYPE_FLAG = " + ET_Order.ToString() + 
                     " order by CONFIRMDEF_LEVEL desc) as CONFIRM_FLAGS1, " +
                     " (select top 1 (CONFIRM_FLAGS & 7) from TConfirm, TConfirmDef where CONFIRMDEF_ID = CONFIRM_CONFIRMDEF_ID and CONFIRM_ENTITY_ID = ORDER_ID and CONFIRM_ENTITYTYPE_FLAG = " + ET_Order.ToString() +
                     " order by (CONFIRM_FLAGS & 7) desc) as CONFIRM_FLAGS2 ";
        // The Replace strings must match the SQL Server text exactly, including spacing, so any
        // edit to the subqueries above has to be mirrored here; on Oracle the subqueries select
        // the raw CONFIRM_FLAGS with no row limit or ordering.
        if (m_bOracle)
        {
            sExtraSel1 = sExtraSel1.Replace("top 1 (CONFIRM_FLAGS & 7)", "CONFIRM_FLAGS");
            sExtraSel1 = sExtraSel1.Replace("order by CONFIRMDEF_LEVEL desc", "");
            sExtraSel1 = sExtraSel1.Replace("order by (CONFIRM_FLAGS & 7) desc", "");
        }
        
        AppendFilter(ref sWhere);
        // Bit 256 of ORDER_FLAGS separates archived orders; coalesce turns a null flag into 0, so
        // an order with no flags (0 & 256 = 0) always lands in the non-archived list.
        if (nArchive > 0)
        {
            sWhere += "(coalesce(ORDER_FLAGS, 0) & 256) = 256";
        }
        else
        {
            sWhere += "(coalesce(ORDER_FLAGS, 0) & 256) = 0";
        }
        // TUser is joined twice, as E for ORDER_USER_ID and as F for ORDER_ADMIN_ID, and
        // GetUserColumns receives those aliases; sExtraSel1 closes the select list, so it ends
        // without a trailing comma.
        sSQL = "select " + sExtraSel + " A.ORDER_ID, A.ORDER_DATE, A.ORDER_NUMBER, A.ORDER_SUBJECT, A.ORDER_MODEL, A.ORDER_QUANTITY, A.ORDER_SUPPLIER, A.ORDER_DATESHIPPED"
                + ", A.ORDER_ORGUNIT_ID, B.ITEMCATEGORY_NAME, C.ITEMTYPE_ID, D.ITEMSTATUS_ID, D.ITEMSTATUS_NAME, ITEMTYPE_NAME, "
                + GetUserColumns("E", false) + ", " + GetUserColumns("F", true) + ", ASSETTYPE_NAME, " + sExtraSel1 
                + " from TOrder A "
                + " LEFT JOIN TItemCategory B ON A.ORDER_CATEGORY_ID = B.ITEMCATEGORY_ID LEFT JOIN TItemType C ON A.ORDER_TYPE_ID = C.ITEMTYPE_ID "
                + " LEFT JOIN TItemStatus D ON A.ORDER_STATUS_ID = D.ITEMSTATUS_ID LEFT JOIN TUser E ON A.ORDER_USER_ID = E.USER_ID "
                + " LEFT JOIN TUser F ON A.ORDER_ADMIN_ID = F.USER_ID LEFT JOIN TAssetType G ON A.ORDER_ASSETTYPE_ID = G.ASSETTYPE_ID "
                + sWhere + " order by ORDER_NUMBER";
        OleDbConnection olecon = new OleDbConnection(ConfigurationManager.ConnectionStrings["Helpdesk"].ConnectionString);
        DataSet dsSqlSource = new DataSet();
        OleDbDataAdapter olecom = new OleDbDataAdapter(sSQL, olecon);
        olecom.Fill(dsSqlSource);
        return dsSqlSource;
    }

    public static void DeleteOrder(int ORDER_ID)
    {
        SqlExecute("delete from TOrder where ORDER_ID = ", ORDER_ID);
    }

    public DataSet GetFaqs()
    {
        string sWhere;

        sWhere = GetObjectString(HttpContext.Current.Session["FilterFaq"]);
        AppendFilter(ref sWhere);

        sWhere += GetOrgUnitQuery(GetCurrentOrgUnit(), "FAQ", false, false);
        string sExtraSel="";
        AppendRegistered(ref sWhere, ref sExtraSel);

        string sSQL;
        // The %0 and %1 markers stand for the description column in the select list and the group
        // by; they get separate replacements below because only the select form may carry the "as
        // FAQ_PROBLEMDESC" alias.
        sSQL = "select " + sExtraSel + " FAQ_ID, FAQ_NUMBER, FAQ_PROBLEMDESC%0, FAQ_ORGUNIT_ID, ITEMTYPE_NAME, ITEMCATEGORY_NAME, " +
            "count(VISIT_ID) as VISITORS, AVG(RATING_VALUE) as RATING " +
            "from TFaq A " +
            "left join TItemCategory on FAQ_CATEGORY_ID = ITEMCATEGORY_ID " +
            "left join TVisit C on VISIT_ENTITYTYPE_FLAG = " +
            ET_Faq.ToString() + " and VISIT_ENTITY_ID = FAQ_ID " +
            "left join TRating D on RATING_ENTITYTYPE_FLAG = " +
            ET_Faq.ToString() + " and RATING_ENTITY_ID = FAQ_ID " +
            "left join TItemType on FAQ_TYPE_ID = ITEMTYPE_ID " + sWhere +
            " group by FAQ_ID, FAQ_NUMBER, FAQ_PROBLEMDESC%1, ITEMTYPE_NAME, ITEMCATEGORY_NAME, FAQ_ORGUNIT_ID";
        if (m_bOracle)
        {
            sSQL = sSQL.Replace("FAQ_PROBLEMDESC%0", "UTL_RAW.CAST_TO_VARCHAR2(DBMS_LOB.SUBSTR(FAQ_PROBLEMDESC, 4000, 1)) as FAQ_PROBLEMDESC");
            sSQL = sSQL.Replace("FAQ_PROBLEMDESC%1", "UTL_RAW.CAST_TO_VARCHAR2(DBMS_LOB.SUBSTR(FAQ_PROBLEMDESC, 4000, 1))");
        }
        else 
        {
            // The group by must repeat the exact converted expression used in the select list,
            // which is why both markers are replaced with the same conversion.
            sSQL = sSQL.Replace("FAQ_PROBLEMDESC%0", "convert(varchar(8000), convert(binary(8000), FAQ_PROBLEMDESC)) as FAQ_PROBLEMDESC");
            sSQL = sSQL.Replace("FAQ_PROBLEMDESC%1", "convert(varchar(8000), convert(binary(8000), FAQ_PROBLEMDESC))");
        }
        OleDbConnection olecon = new OleDbConnection(ConfigurationManager.ConnectionStrings["Helpdesk"].ConnectionString);
        DataSet dsSqlSource = new DataSet();
        OleDbDataAdapter olecom = new OleDbDataAdapter(sSQL, olecon);
        olecom.Fill(dsSqlSource);
        return dsSqlSource;
    }

    public static void DeleteFaq(int FAQ_ID)
    {
        SqlExecute("delete from TFaq where FAQ_ID = ", FAQ_ID);
    }

    public DataSet GetDownloads()
    {
        string sWhere;
        sWhere = GetObjectString(HttpContext.Current.Session["FilterDownload"]);
        AppendFilter(ref sWhere);

        sWhere += GetOrgUnitQuery(GetCurrentOrgUnit(), "DOWNLOAD", false, false);
        string sExtraSel = "";
        AppendRegistered(ref sWhere, ref sExtraSel);

        string sSQL;
        // Attachments are joined only when their entity type flag is 16; a download with several
        // such attachments appears once per attachment, and one with none comes back with null
        // attachment columns.
        sSQL = "select " + sExtraSel + " A.*, ATTACHMENT_FILENAME, ATTACHMENT_FILESIZE, ATTACHMENT_ID, ITEMCATEGORY_NAME, ITEMTYPE_NAME, " +
            GetUserColumns("E", false) + 
            " from TDownload A " +
            "LEFT JOIN TItemCategory B ON A.DOWNLOAD_CATEGORY_ID = B.ITEMCATEGORY_ID " +
            "LEFT JOIN TItemType C ON A.DOWNLOAD_TYPE_ID = C.ITEMTYPE_ID " +
            "LEFT JOIN TAttachment D ON A.DOWNLOAD_ID = D.ATTACHMENT_ENTITY_ID and ATTACHMENT_ENTITYTYPE_FLAG = " +
            16 +
            " LEFT JOIN TUser E ON A.DOWNLOAD_USER_ID = E.USER_ID " + sWhere;

        OleDbConnection olecon = new OleDbConnection(ConfigurationManager.ConnectionStrings["Helpdesk"].ConnectionString);
        DataSet dsSqlSource = new DataSet();
        OleDbDataAdapter olecom = new OleDbDataAdapter(sSQL, olecon);
        olecom.Fill(dsSqlSource);
        return dsSqlSource;
    }

    public static void DeleteDownload(int DOWNLOAD_ID)
    {
        SqlExecute("delete from TDownload where DOWNLOAD_ID = ", DOWNLOAD_ID);
    }

    /// <summary>
    /// sWhere is appended to both halves of the union, after a complete condition each time, so the
    /// caller must pass a continuation such as "and ATTACHMENT_ENTITY_ID = 5" or an empty string.
    /// </summary>
    public DataSet GetAttachments(string sWhere)
    {
        // The first half lists attachments that have a logging entry with action 1 on table
        // TAttachment, taking the latest date and the greatest user name among those entries; the
        // where condition on the joined logging columns drops attachments without such an entry.
        string sSQL="select ATTACHMENT_ID, ATTACHMENT_DESCRIPTION, ATTACHMENT_CONTENTTYPE, "
            +        "ATTACHMENT_FILENAME, ATTACHMENT_FILESIZE, max(LOGGINGDATA_DATE) as LOGGINGDATA_DATE, "
            +        "max(LOGGINGUSER_NAME) as LOGGINGUSER_NAME "
            + "from TAttachment "
            +   "left join TLoggingData on LOGGINGDATA_ENTITY_ID = ATTACHMENT_ID "
            +   "left join TLoggingTable on LOGGINGTABLE_ID = LOGGINGDATA_TABLE_ID "
            +   "left join TLoggingUser on LOGGINGUSER_ID = LOGGINGDATA_USER_ID "
            + "where LOGGINGTABLE_NAME = 'TAttachment' and LOGGINGDATA_ACTION = 1 "
            + sWhere
            + " group by ATTACHMENT_ID, ATTACHMENT_DESCRIPTION, ATTACHMENT_CONTENTTYPE, "
            +  "ATTACHMENT_FILENAME, ATTACHMENT_FILESIZE "
            + " union select ATTACHMENT_ID, ATTACHMENT_DESCRIPTION, ATTACHMENT_CONTENTTYPE, "
            +        "ATTACHMENT_FILENAME, ATTACHMENT_FILESIZE, NULL as LOGGINGDATA_DATE, "
            +        "NULL as LOGGINGUSER_NAME "
            + "from TAttachment "
            + "where ATTACHMENT_ID not in (select LOGGINGDATA_ENTITY_ID from TLoggingData, TLoggingTable where LOGGINGDATA_ACTION = 1 and LOGGINGTABLE_NAME = 'TAttachment' and "
            +   "LOGGINGTABLE_ID = LOGGINGDATA_TABLE_ID) "
            + sWhere;

        OleDbConnection olecon = new OleDbConnection(ConfigurationManager.ConnectionStrings["Helpdesk"].ConnectionString);
        DataSet dsSqlSource = new DataSet();
        OleDbDataAdapter olecom = new OleDbDataAdapter(sSQL, olecon);
        olecom.Fill(dsSqlSource);
        return dsSqlSource;
    }

    public DataSet GetComments(int nID, int nEntityTypeID)
    {
        string sSQL;
        // Comments for one entity are matched on both the entity type flag and the entity id, and
        // returned oldest first by COMMENT_DATE.
        sSQL = "select A.*, " +
            GetUserColumns("B", false) + 
            " from TComment A " +
            " LEFT JOIN TUser B on COMMENT_USER_ID = USER_ID where COMMENT_ENTITYTYPE_FLAG = " +
            nEntityTypeID.ToString() + " and COMMENT_ENTITY_ID = " + nID.ToString() + " order by COMMENT_DATE";

        OleDbConnection olecon = new OleDbConnection(ConfigurationManager.ConnectionStrings["Helpdesk"].ConnectionString);
        DataSet dsSqlSource = new DataSet();
        OleDbDataAdapter olecom = new OleDbDataAdapter(sSQL, olecon);
        olecom.Fill(dsSqlSource);
        return dsSqlSource;
    }

    public DataSet GetResolutionTimes(int nID, int nEntityTypeID)
    {
        string sSQL;
        sSQL = "select A.*, " +
            GetUserColumns("B", false) +
            " from TResolutionTime A " +
            " LEFT JOIN TUser B on RESOLUTIONTIME_USER_ID = USER_ID where RESOLUTIONTIME_ENTITYTYPE_FLAG = " +
            nEntityTypeID.ToString() + " and RESOLUTIONTIME_ENTITY_ID = " + nID.ToString() + " order by RESOLUTIONTIME_DATE";
        // For id 0 the resolution-time query is swapped for a query on TTicket with TICKET_ID = 0,
        // so the returned table has ticket columns instead of resolution-time columns.
        if (nID == 0)
        {
            sSQL = "select * from TTicket where TICKET_ID = 0";
        }

        OleDbConnection olecon = new OleDbConnection(ConfigurationManager.ConnectionStrings["Helpdesk"].ConnectionString);
        DataSet dsSqlSource = new DataSet();
        OleDbDataAdapter olecom = new OleDbDataAdapter(sSQL, olecon);
        olecom.Fill(dsSqlSource);
        return dsSqlSource;
    }

    public DataSet GetEmailAttachments(int nID)
    {
        string sSQL;

        // Only attachments with entity type flag 32 and the given entity id are returned.
        sSQL = "select * from TAttachment where ATTACHMENT_ENTITYTYPE_FLAG = " + 32.ToString() + " and ATTACHMENT_ENTITY_ID = " + nID.ToString();

        OleDbConnection olecon = new OleDbConnection(ConfigurationManager.ConnectionStrings["Helpdesk"].ConnectionString);
        DataSet dsSqlSource = new DataSet();
        OleDbDataAdapter olecom = new OleDbDataAdapter(sSQL, olecon);
        olecom.Fill(dsSqlSource);
        return dsSqlSource;
    }

    public static void DeleteAttachment(int ATTACHMENT_ID)
    {
        SqlExecute("delete from TAttachment where ATTACHMENT_ID = ", ATTACHMENT_ID);
    }

    /// <summary>
    /// The query text is run exactly as passed in; GetMyDataSet below does the same.
    /// </summary>
    public static DataSet GetList(string sQuery)
    {
        OleDbConnection olecon = new OleDbConnection(ConfigurationManager.ConnectionStrings["Helpdesk"].ConnectionString);
        OleDbDataAdapter olecom = new OleDbDataAdapter(sQuery, olecon);
        DataSet dsSqlSource = new DataSet();
        olecom.Fill(dsSqlSource);
        return dsSqlSource;
    }

    public static DataSet GetItemList(int nEntityTypeFlag, string sTable)
    {
        // The table name minus its first character, upper-cased, forms the column prefix:
        // "TItemPriority" gives ITEMPRIORITY_ENTITYTYPE_FLAG and ITEMPRIORITY_ENUMORDER; an empty
        // name makes Substring throw ArgumentOutOfRangeException.
        string sTable1 = sTable.Substring(1).ToUpper();
        OleDbConnection olecon = new OleDbConnection(ConfigurationManager.ConnectionStrings["Helpdesk"].ConnectionString);
        // The entity type flag is passed to MakeBitand as both the second and third argument,
        // whereas the per-table list methods below use its two-argument form.
        OleDbDataAdapter olecom = new OleDbDataAdapter("select * from " + sTable + " where (" + MakeBitand(sTable1 + "_ENTITYTYPE_FLAG", nEntityTypeFlag, nEntityTypeFlag) + ") order by " 
            + sTable1 + "_ENUMORDER", olecon);
        DataSet dsSqlSource = new DataSet();
        olecom.Fill(dsSqlSource);
        return dsSqlSource;
    }

    public static DataSet GetAssetTypeList()
    {
        OleDbConnection olecon = new OleDbConnection(ConfigurationManager.ConnectionStrings["Helpdesk"].ConnectionString);
        OleDbDataAdapter olecom = new OleDbDataAdapter("select * from TAssetType where (" + MakeBitand("ASSETTYPE_FLAGS", 
            1, 1) + ") order by ASSETTYPE_NAME", olecon);
        DataSet dsSqlSource = new DataSet();
        olecom.Fill(dsSqlSource);
        return dsSqlSource;
    }

    public static DataSet GetCategoryList(int nEntityID)
    {
        // Categories, priorities and channels are ordered by their ENUMORDER column, while the
        // type and status lists carry no order by, so their row order is whatever the database
        // returns.
        string sQuery = "select * from TItemCategory where (" + MakeBitand("ITEMCATEGORY_ENTITYTYPE_FLAG", nEntityID) + ") order by ITEMCATEGORY_ENUMORDER";
        OleDbConnection olecon = new OleDbConnection(ConfigurationManager.ConnectionStrings["Helpdesk"].ConnectionString);
        OleDbDataAdapter olecom = new OleDbDataAdapter(sQuery, olecon);
        DataSet dsSqlSource = new DataSet();
        olecom.Fill(dsSqlSource);
        return dsSqlSource;
    }

	public static DataSet GetTypeList(int nEntityID)
	{
        OleDbConnection olecon = new OleDbConnection(ConfigurationManager.ConnectionStrings["Helpdesk"].ConnectionString);
        // GetTypeList and GetItemTypeList issue the same query text.
        OleDbDataAdapter olecom = new OleDbDataAdapter("select * from TItemType where (" + MakeBitand("ITEMTYPE_ENTITYTYPE_FLAG", nEntityID) + ")", olecon);
        DataSet dsSqlSource = new DataSet();
        olecom.Fill(dsSqlSource);
        return dsSqlSource;
	}

	public static DataSet GetPriorityList(int nEntityID)
    {
        OleDbConnection olecon = new OleDbConnection(ConfigurationManager.ConnectionStrings["Helpdesk"].ConnectionString);
        OleDbDataAdapter olecom = new OleDbDataAdapter("select * from TItemPriority where (" + MakeBitand("ITEMPRIORITY_ENTITYTYPE_FLAG", nEntityID) + ") order by ITEMPRIORITY_ENUMORDER", olecon);
        DataSet dsSqlSource = new DataSet();
        olecom.Fill(dsSqlSource);
        return dsSqlSource;
    }

	public static DataSet GetChannelList(int nEntityID)
    {
        OleDbConnection olecon = new OleDbConnection(ConfigurationManager.ConnectionStrings["Helpdesk"].ConnectionString);
        OleDbDataAdapter olecom = new OleDbDataAdapter("select * from TItemChannel where (" + MakeBitand("ITEMCHANNEL_ENTITYTYPE_FLAG", nEntityID) + ") order by ITEMCHANNEL_ENUMORDER", olecon);
        DataSet dsSqlSource = new DataSet();
        olecom.Fill(dsSqlSource);
        return dsSqlSource;
    }

    public static DataSet GetItemStatusList(int nEntityID)
    {
        OleDbConnection olecon = new OleDbConnection(ConfigurationManager.ConnectionStrings["Helpdesk"].ConnectionString);
        OleDbDataAdapter olecom = new OleDbDataAdapter("select * from TItemStatus where (" + MakeBitand("ITEMSTATUS_ENTITYTYPE_FLAG", nEntityID) + ")", olecon);
        DataSet dsSqlSource = new DataSet();
        olecom.Fill(dsSqlSource);
        return dsSqlSource;
    }

    public static DataSet GetItemTypeList(int nEntityID)
	{
        OleDbConnection olecon = new OleDbConnection(ConfigurationManager.ConnectionStrings["Helpdesk"].ConnectionString);
        OleDbDataAdapter olecom = new OleDbDataAdapter("select * from TItemType where (" + MakeBitand("ITEMTYPE_ENTITYTYPE_FLAG", nEntityID) + ")", olecon);
        DataSet dsSqlSource = new DataSet();
        olecom.Fill(dsSqlSource);
        return dsSqlSource;
	}

    public static DataSet GetMyDataSet(string sQuery)
    {
        OleDbConnection olecon = new OleDbConnection(ConfigurationManager.ConnectionStrings["Helpdesk"].ConnectionString);
        OleDbDataAdapter olecom = new OleDbDataAdapter(sQuery, olecon);
        DataSet dsSqlSource = new DataSet();
        olecom.Fill(dsSqlSource);
        return dsSqlSource;
    }

    public static DataSet GetUserList(bool bNoEndUsers)
    {
        string sWhere = "";
        AppendFilter(ref sWhere);
        // The org-unit restriction applies only when the OrgUnitsUsers setting is 1 and there is a
        // current org unit greater than zero; GetCurrentOrgUnit is then called a second time to
        // build the clause.
        int nValue = 0;
        if (CSettings.GetNumber("OrgUnitsUsers") == 1)
        {
            nValue = GetCurrentOrgUnit();
        }
        if (nValue > 0)
        {
            sWhere += GetOrgUnitQuery(GetCurrentOrgUnit(), "USER", false, true);
            AppendFilter(ref sWhere);
        }
        // Every path reaches this line with AppendFilter just called on sWhere, either at the
        // start or after the org-unit clause.
        sWhere += MakeBitand("USER_FLAGS", 2, 2);

        // A ShowInactiveUsers setting of 0 adds the USER_STATUS condition; any other value leaves
        // the status condition out and so lists inactive users too.
        int nShowInActiveUsers = CSettings.GetNumber("ShowInactiveUsers");
        if (nShowInActiveUsers == 0)
        {
            AppendFilter(ref sWhere);
            sWhere += MakeBitand("USER_STATUS", 1, 1);
        }
        
        if (bNoEndUsers)
        {
            AppendFilter(ref sWhere);
            // This passes 0 as the third MakeBitand argument, unlike the other calls here that
            // pass 1 or 2.
            sWhere += MakeBitand("USER_ROLE_ID", 1, 0);
        }

        // Self access is checked for the users sitemap with 128 as the last argument, and the
        // boolean result is not used.
        GetSelfQuery(ref sWhere, "USER_ID", "USER_ID = %u", GetObjectInt(HttpContext.Current.Session["UserID"]), SITEMAP_Users, 128);
        
        string sSQL;
        // GetUserColumns gets an empty alias because TUser is the only table in this query.
        sSQL = "select " + GetUserColumns("", false) + " from TUser " + sWhere + " order by USER_USERNAME";

        OleDbConnection olecon = new OleDbConnection(ConfigurationManager.ConnectionStrings["Helpdesk"].ConnectionString);
        OleDbDataAdapter olecom = new OleDbDataAdapter(sSQL, olecon);
        DataSet dsSqlSource = new DataSet();
        olecom.Fill(dsSqlSource);
        return dsSqlSource;
    }

    public static DataSet GetUsers()
    {
        string sSQL;
        string sWhere = GetObjectString(HttpContext.Current.Session["FilterUser"]);
        AppendFilter(ref sWhere);

        // Unlike GetUserList, the org-unit clause is always added here, and the rows also carry
        // role, customer and item type names from left joins, so users without those links still
        // appear.
        sWhere += GetOrgUnitQuery(GetCurrentOrgUnit(), "USER", false, false);
        AppendFilter(ref sWhere);
        sWhere += MakeBitand("USER_FLAGS", 2, 2);

        int nShowInActiveUsers = CSettings.GetNumber("ShowInactiveUsers");
        if (nShowInActiveUsers == 0)
        {
            AppendFilter(ref sWhere);
            sWhere += MakeBitand("USER_STATUS", 1, 1);
        }
        sSQL = "select A.*, CUSTOMER_NAME, ROLE_NAME, CUSTOMER_NAME, CUSTOMER_ID, ITEMTYPE_NAME from TUser A left join TRole on USER_ROLE_ID = ROLE_ID left join TCustomer on USER_CUSTOMER_ID = CUSTOMER_ID left join TItemType ON USER_TYPE_ID = ITEMTYPE_ID " +
                sWhere + "order by USER_USERNAME";
        OleDbConnection olecon = new OleDbConnection(ConfigurationManager.ConnectionStrings["Helpdesk"].ConnectionString);
        OleDbDataAdapter olecom = new OleDbDataAdapter(sSQL, olecon);
        DataSet dsSqlSource = new DataSet();
        olecom.Fill(dsSqlSource);
        return dsSqlSource;
    }
    
    public static bool DeleteUser(int USER_ID)
    {
        // The session user can never delete their own account: the method then returns false
        // without running any SQL, and true after issuing the delete otherwise.
        if (GetObjectInt(HttpContext.Current.Session["UserID"]) == USER_ID)
            return false;
        else
        {
            SqlExecute("delete from TUser where USER_ID = ", USER_ID);
            return true;
        }

    }

    public static DataSet GetTeamUsers(int TEAM_ID)
    {
        string sWhere = GetObjectString(HttpContext.Current.Session["FilterTeamUsers1"]);
        if (sWhere.Length > 0)
        {
            // The stored filter starts with " where ", which is turned into " and " so it
            // continues the fixed team condition; " where USER_STATUS = 1" becomes " and
            // USER_STATUS = 1".
            sWhere = sWhere.Replace(" where "," and ");
        }
        OleDbConnection olecon = new OleDbConnection(ConfigurationManager.ConnectionStrings["Helpdesk"].ConnectionString);
        OleDbDataAdapter olecom = new OleDbDataAdapter("select A.*, TEAMMEMBER_FLAGS from TUser A, TTeamMember where " +
                    "TEAMMEMBER_USER_ID = USER_ID and TEAMMEMBER_TEAM_ID = " + TEAM_ID.ToString() + " " 
                    + sWhere + " order by TEAMMEMBER_FLAGS desc, USER_USERNAME", olecon);
        DataSet dsSqlSource = new DataSet();
        olecom.Fill(dsSqlSource);
        return dsSqlSource;
    }

    public static DataSet GetNonTeamUsers(int TEAM_ID)
    {
        // Here the org-unit clause follows the fixed not-in condition, so GetOrgUnitQuery is
        // called with true as its third argument, and the session filter has " where " removed and
        // is joined through AppendFilter.
        string sWhere = GetOrgUnitQuery(GetCurrentOrgUnit(), "USER", true, false);
        string sWhere1 = GetObjectString(HttpContext.Current.Session["FilterTeamUsers1"]);
        if (sWhere1.Length > 0)
        {
            AppendFilter(ref sWhere);
            sWhere += sWhere1.Replace(" where ","");
        }
        OleDbConnection olecon = new OleDbConnection(ConfigurationManager.ConnectionStrings["Helpdesk"].ConnectionString);
        // Users already in the team are excluded through a subquery on TTeamMember, so a user in
        // several other teams is still listed once.
        OleDbDataAdapter olecom = new OleDbDataAdapter("select * from TUser where " +
            "USER_ID not in (select TEAMMEMBER_USER_ID from TTeamMember where TEAMMEMBER_TEAM_ID = " + TEAM_ID.ToString() + ") "
            + sWhere + " order by USER_USERNAME", olecon);
        DataSet dsSqlSource = new DataSet();
        olecom.Fill(dsSqlSource);
        return dsSqlSource;
    }

    public static DataSet GetRoleList()
    {
        OleDbConnection olecon = new OleDbConnection(ConfigurationManager.ConnectionStrings["Helpdesk"].ConnectionString);
        // USERSCOUNT is a correlated count of distinct users holding each role, so roles with no
        // users show 0.
        OleDbDataAdapter olecom = new OleDbDataAdapter("select A.*, (select count(distinct USER_ID) from TUser where USER_ROLE_ID = ROLE_ID) as USERSCOUNT from TRole A order by ROLE_NAME", olecon);
        DataSet dsSqlSource = new DataSet();
        olecom.Fill(dsSqlSource);
        return dsSqlSource;
    }

    public static void DeleteRole(int ROLE_ID)
    {
        SqlExecute("delete from TRole where ROLE_ID = ", ROLE_ID);
    }

    public static DataSet GetTeams()
    {
        string sWhere = GetObjectString(HttpContext.Current.Session["FilterTeam"]);
        AppendFilter(ref sWhere);

        sWhere += GetOrgUnitQuery(GetCurrentOrgUnit(), "TEAM", false, false);

        OleDbConnection olecon = new OleDbConnection(ConfigurationManager.ConnectionStrings["Helpdesk"].ConnectionString);
        // USERS counts all distinct members of each team and LEADERSCOUNT only those whose
        // TEAMMEMBER_FLAGS is exactly 1; the left join keeps teams without an org unit, with a
        // null ORGUNIT_NAME.
        OleDbDataAdapter olecom = new OleDbDataAdapter("select A.*, ORGUNIT_NAME, (select count(distinct TEAMMEMBER_USER_ID) from TTeamMember where TEAMMEMBER_TEAM_ID = TEAM_ID) as USERS, (select count(distinct TEAMMEMBER_USER_ID) from TTeamMember where TEAMMEMBER_TEAM_ID = TEAM_ID and TEAMMEMBER_FLAGS = 1) as LEADERSCOUNT from TTeam A left join TOrgUnit on TEAM_ORGUNIT_ID = ORGUNIT_ID "
            + sWhere + " order by TEAM_NAME", olecon);
        DataSet dsSqlSource = new DataSet();
        olecom.Fill(dsSqlSource);
        return dsSqlSource;
    }
}
