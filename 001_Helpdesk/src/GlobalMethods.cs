/*
 * Static helpers on the partial GLOBAL class for the helpdesk web pages. The database helpers each
 * build their own OleDb connection from the "Helpdesk" connection string and run one query or
 * upsert. Most of them catch exceptions, log them through LogMsg, and return a default value
 * instead of throwing. The shared m_bOracle flag chooses between SQL Server and Oracle syntax in
 * GetTopQ, GetRownum, MakeBitand, GetNews and ReplaceOracleColumns. The remaining helpers map
 * entity type codes, logging table names and action names to resource labels, page links and
 * icons, and set up GridView checkboxes, headers and footer totals.
 */
using System;
using System.Collections;
using System.Collections.Generic;
using System.Data;
using System.Data.SqlClient;
using System.Data.OleDb;
using Resources;
using System.Configuration;
using System.Web.UI.WebControls;
using System.Web.Profile;
using System.Drawing;

public partial class GLOBAL
{
    /// <summary>
    /// Searches vSearch on COLUMNVALUE. With no text it returns only the first 10 rows; otherwise
    /// it runs a parameterized LIKE match. Fill opens and closes the connection itself, and
    /// exceptions propagate to the caller.
    /// </summary>
    public static DataSet GetSearchResults(string sSearchText)
    {
        string sCmd = "";

        DataSet ds = new DataSet();

        // A null or empty search text selects the unfiltered "top 10" query, which has no
        // placeholder, so no parameter may be bound in that case.
        if (sSearchText == null || sSearchText.Length == 0)
        {
            sCmd = "select top 10 * from vSearch";
        }
        else
        {
            // Lets users type '*' as a wildcard, so "print*" becomes the LIKE pattern "print%".
            // Text without '*' is matched exactly, since no '%' is added.
            sSearchText = sSearchText.Replace("*", "%");
            sCmd = "select * from vSearch where COLUMNVALUE like ?";
        }
        OleDbConnection conn = new OleDbConnection(System.Configuration.ConfigurationManager.ConnectionStrings["Helpdesk"].ConnectionString);
        OleDbDataAdapter da = new OleDbDataAdapter(sCmd, conn);
        // The same test as above decides whether to bind, so the parameter count always matches
        // the single '?' in the LIKE query.
        if (sSearchText != null && sSearchText.Length > 0)
        {
            da.SelectCommand.Parameters.Add("COLUMNVALUE", OleDbType.VarChar).Value = sSearchText;
        }
        da.Fill(ds);
        return ds;
    }

    /// <summary>
    /// Throws on a null argument, because ToUpper is called on it directly. It uses the current
    /// culture's casing rules.
    /// </summary>
    public static string ToUpper(string s)
    {
        s = s.ToUpper();
        return s;
    }


    /// <summary>
    /// Changes only the HeaderText of the grid's declared Columns, so it must run after the columns
    /// are defined and before the header renders.
    /// </summary>
    public static void MakeColumnsUpper(GridView g)
    {
        for (int j = 0; j < g.Columns.Count; j++)
        {
            g.Columns[j].HeaderText = g.Columns[j].HeaderText.ToUpper();
        }
    }

    /// <summary>
    /// Stores one user's rating of one entity, keyed by entity type flag, entity ID and user ID. It
    /// returns an empty string on success, or the error text if the database work threw.
    /// </summary>
    public static string RatingChanged(int nEntityTypeFlag, int nID, int nUserID, int nCurrentRating)
    {
        string sText = "";
        OleDbConnection conn = new OleDbConnection(System.Configuration.ConfigurationManager.ConnectionStrings["Helpdesk"].ConnectionString);

        try
        {
            conn.Open();

            OleDbCommand cmd = null;

            // Counts existing rows for this user, entity type and entity; zero means the rating is
            // new and must be inserted.
            int nResult = SqlGetNumber("select count(*) from TRating where RATING_ENTITYTYPE_FLAG = " + nEntityTypeFlag + " and RATING_USER_ID = " + nUserID + " and RATING_ENTITY_ID = " + nID);
            // A rating of zero or less writes nothing, and the method returns an empty string as
            // if it had succeeded.
            if (nCurrentRating > 0)
            {
                if (nResult == 0)
                {
                    cmd = new OleDbCommand("insert into TRating (RATING_ENTITYTYPE_FLAG, RATING_ENTITY_ID, RATING_USER_ID, RATING_DATE, RATING_VALUE) values(?,?,?,?,?)", conn);
                }
                else
                {
                    cmd = new OleDbCommand("update TRating set RATING_DATE=?, RATING_VALUE=? where RATING_ENTITYTYPE_FLAG = " + nEntityTypeFlag + " and RATING_USER_ID = " + nUserID + " and RATING_ENTITY_ID = " + nID, conn);
                }

                // OleDb binds '?' placeholders by position, not by name. The three key parameters
                // are added only for the insert, ahead of date and value, to match its column
                // order; the update has just two placeholders, date then value.
                if (nResult == 0)
                {
                    cmd.Parameters.Add("RATING_ENTITYTYPE_FLAG", OleDbType.Integer).Value = nEntityTypeFlag;
                    cmd.Parameters.Add("RATING_ENTITY_ID", OleDbType.Integer).Value = nID;
                    cmd.Parameters.Add("RATING_USER_ID", OleDbType.Integer).Value = nUserID;
                }

                cmd.Parameters.Add("RATING_DATE", OleDbType.Date).Value = DateTime.Now;
                cmd.Parameters.Add("RATING_VALUE", OleDbType.Integer).Value = nCurrentRating;

                cmd.ExecuteNonQuery();
            }
        }
        catch (Exception ex)
        {
            sText = Resource.Error + ": " + ex.Message.ToString();
            LogMsg(Resource.Error + ": " + ex.Message.ToString());
        }

        // The connection is closed here rather than in a finally block, so this line must stay
        // after the catch for the error path to close it too.
        if (conn.State == System.Data.ConnectionState.Open)
        {
            conn.Close();
        }

        return sText;
    }


    /// <summary>
    /// Makes the header checkbox "chkSelectAll" toggle every row's "chkSelect" through the
    /// client-side selectAll function. It must run after data binding, because it reads the
    /// rendered rows.
    /// </summary>
    public static void AddCheckAll(GridView g)
    {
        // With no rows, the trailing-separator removal below would fail on an empty string, so the
        // method returns early.
        if (g.Rows.Count == 0)
        {
            return;
        }

        string sAllIDs = String.Empty;
        foreach (GridViewRow row in g.Rows)
        {
            CheckBox box = (CheckBox)row.Cells[0].FindControl("chkSelect");
            // Builds a pipe-separated list of client IDs, e.g.
            // "g_ctl02_chkSelect|g_ctl03_chkSelect|", and the trailing pipe is removed next.
            sAllIDs += box.ClientID + "|";
        }

        sAllIDs = sAllIDs.Remove(sAllIDs.Length - 1, 1);

        ((CheckBox)g.HeaderRow.Cells[0].FindControl("chkSelectAll")).Attributes.Add("onclick", "selectAll('" + sAllIDs + "',this);");
    }


    /// <summary>
    /// Same as AddCheckAll, but takes the row checkbox ID (sID1) and the header checkbox ID (sID2)
    /// as arguments, for grids that use other control names.
    /// </summary>
    public static void AddCheckAll2(GridView g, String sID1, String sID2)
    {
        if (g.Rows.Count == 0)
        {
            return;
        }

        string sAllIDs = String.Empty;
        foreach (GridViewRow row in g.Rows)
        {
            CheckBox box = (CheckBox)row.Cells[0].FindControl(sID1);
            sAllIDs += box.ClientID + "|";
        }

        sAllIDs = sAllIDs.Remove(sAllIDs.Length - 1, 1);

        ((CheckBox)g.HeaderRow.Cells[0].FindControl(sID2)).Attributes.Add("onclick", "selectAll('" + sAllIDs + "',this);");
    }


    /// <summary>
    /// Writes "&lt;Total label in upper case&gt; &lt;row count&gt;" into the footer's LabelTotal,
    /// e.g. "TOTAL 12". GridView.Rows holds only the rows of the current page, so a paged grid
    /// shows the page count. Nothing happens without a footer row or the label.
    /// </summary>
    public static void AddTotal(GridView g, String sTable)
    {
        if (g.FooterRow == null)
        {
            return;
        }

        object o = g.FooterRow.FindControl("LabelTotal");
        if (o != null)
        {
            Label l = (Label)o;
            String st = Resource.Total.ToUpper();
            String sSpace = " ";
            
            int n = g.Rows.Count;
            l.Text = st + sSpace + n.ToString();
        }
    }


    /// <summary>
    /// GetTopQ(10) gives " top 10 " for SQL Server, to be placed after SELECT. For Oracle it gives
    /// "", and GetRownum supplies the limit in the WHERE clause instead.
    /// </summary>
    public static string GetTopQ(int n)
    {
        if (!m_bOracle)
        {
            return " top " + n.ToString() + " ";
        }

        return "";
    }

    /// <summary>
    /// The Oracle half of row limiting. bAnd adds a leading "and" for a WHERE clause that already
    /// has conditions, e.g. GetRownum(5, true) gives " and ROWNUM &lt;= 5 ". For SQL Server it
    /// returns "".
    /// </summary>
    public static string GetRownum(int n, bool bAnd)
    {
        if (m_bOracle)
        {
            if (bAnd)
            {
                return " and ROWNUM <= " + n.ToString() + " ";
            }
            else
            {
                return " ROWNUM <= " + n.ToString() + " ";
            }
        }
        return "";
    }


    /// <summary>
    /// Builds a bit-mask test for a WHERE clause. MakeBitand("RULE_FLAGS", 4, 4) gives "(RULE_FLAGS
    /// &amp; 4) = 4" for SQL Server and "bitand(RULE_FLAGS, 4) = 4" for Oracle. sColumn is inserted
    /// as raw SQL text.
    /// </summary>
    public static string MakeBitand(string sColumn, int nAnd, int nValue)
    {
        string sResult;
        if (m_bOracle)
        {
            sResult = "bitand(" + sColumn + ", " + nAnd.ToString() + ") = " + nValue.ToString();
        }
        else
        {
            sResult = "(" + sColumn + " & " + nAnd.ToString() + ") = " + nValue.ToString();
        }
        return sResult;
    }
    /// <summary>
    /// This overload tests for any set bit in the mask rather than an exact value, e.g. "(FLAGS
    /// &amp; 6) &gt; 0" is true when bit 2 or bit 4 is set.
    /// </summary>
    public static string MakeBitand(string sColumn, int nAnd)
    {
        string sResult;
        if (m_bOracle)
        {
            sResult = "bitand(" + sColumn + ", " + nAnd.ToString() + ") > 0";
        }
        else
        {
            sResult = "(" + sColumn + " & " + nAnd.ToString() + ") > 0";
        }
        return sResult;
    }


    /// <summary>
    /// Reads the LicenseKey and LicenseModules settings and decodes the modules string with the
    /// key. It returns true only when the decoded text is "&lt;number&gt; &lt;key&gt;" and the
    /// number has the ET_Faq bit set.
    /// </summary>
    public static bool ValidateRegistration()
    {
        String sKey = SqlGetString("select SETTINGS_STRING from TSettings where SETTINGS_NAME = 'LicenseKey'");

        String sModules = SqlGetString("select SETTINGS_STRING from TSettings where SETTINGS_NAME = 'LicenseModules'");

        LOGMSG("ValidateRegistration");

        // An empty key or an empty modules setting returns false before any decoding is attempted.
        if (sKey.Length == 0)
        {
            return false;
        }

        LOGMSG("1");

        if (sModules.Length == 0)
        {
            return false;
        }

        LOGMSG("2");

        sModules = MyBlowfishCS.Class1.Decode2(sModules, sKey);
        // The decoded text is split at its first space: the part before it is parsed as the module
        // bit mask, and the rest must equal the stored key. A decoded value with no space makes
        // Substring(0, -1) throw. Neither that nor a non-numeric prefix is caught here.
        String sSecondLevel = sModules.Substring(sModules.IndexOf(' ') + 1);
        sModules = sModules.Substring(0, sModules.IndexOf(' '));

        int nModules = Convert.ToInt32(sModules);

        // Both conditions are required. A correct key without the ET_Faq bit, or the bit with a
        // different trailing text, falls through to false.
        if (sSecondLevel.CompareTo(sKey) == 0 && (nModules & GLOBAL.ET_Faq) == GLOBAL.ET_Faq)
        {
            LOGMSG("OK");
            return true;
        }

        LOGMSG("3");

        return false;
    }

    /// <summary>
    /// An instance method, unlike the others here. It returns logged data changes whose table and
    /// action match a rule with bit 1 of RULE_FLAGS and bit 16 of RULE_DEST_ACTION_FLAGS set,
    /// newest first.
    /// </summary>
    public DataSet GetNews()
    {
        OleDbConnection conn = new OleDbConnection(System.Configuration.ConfigurationManager.ConnectionStrings["Helpdesk"].ConnectionString);
        
        string sCmd = "select LOGGINGDATA_DATE, LOGGINGTABLE_NAME, LOGGINGACTION_NAME, LOGGINGDATA_ENTITY_ID from TLoggingData, TLoggingTable, TLoggingAction, TRule where LOGGINGDATA_TABLE_ID = RULE_SRC_TABLE_ID and LOGGINGDATA_ACTION = LOGGINGACTION_ID and LOGGINGTABLE_ID = LOGGINGDATA_TABLE_ID and LOGGINGACTION_ID = RULE_SRC_ACTION_FLAGS and (RULE_FLAGS & 1) = 1 and (RULE_DEST_ACTION_FLAGS & 16) = 16 order by LOGGINGDATA_DATE desc";
        
        // The SQL Server '&' tests are rewritten by exact text match into bitops2.bitand calls for
        // Oracle. Editing either '&' expression in the query above without updating these Replace
        // strings leaves it unconverted.
        if (m_bOracle)
        {
            sCmd = sCmd.Replace("(RULE_FLAGS & 1) = 1", "bitops2.bitand(RULE_FLAGS, 1) = 1");
            sCmd = sCmd.Replace("(RULE_DEST_ACTION_FLAGS & 16) = 16", "bitops2.bitand(RULE_DEST_ACTION_FLAGS, 16) = 16");
        }
        
        DataSet ds = new DataSet();
        OleDbDataAdapter da = new OleDbDataAdapter(sCmd, conn);
        da.Fill(ds);
        return ds;
    }

    /// <summary>
    /// Returns an asp:HyperLink markup string pointing to the entity's page. For example, "TFaq"
    /// and 5 query "select FAQ_ID as ID, FAQ_NAME as NAME from TFaq where FAQ_ID = 5" and give
    /// NavigateUrl "FaqPage.aspx?ID=5".
    /// </summary>
    public static string GetLinkFromLogging(int nEntityID, string sTable)
    {
        // Drops the leading character of the table name ("TFaq" becomes "FAQ") to form the column
        // prefix. This relies on every table name starting with one prefix letter.
        string sMsg = sTable.Substring(1).ToUpper();
        string sLink = "<asp:HyperLink NavigateUrl=\"myurl\" ID=\"HyperLink1\" runat=\"server\">text</asp:HyperLink>";
        
        OleDbConnection conn = new OleDbConnection(System.Configuration.ConfigurationManager.ConnectionStrings["Helpdesk"].ConnectionString);
        try
        {
            conn.Open();
            OleDbCommand cmd = new OleDbCommand("select " + sMsg + "_ID as ID, " + sMsg + "_NAME as NAME from " + sTable + " where " + sMsg + "_ID = " + nEntityID.ToString(), conn);
            OleDbDataReader rs = cmd.ExecuteReader();
            if (rs.Read())
            {
                sLink = sLink.Replace("text", Convert.ToString(rs["NAME"]));
                sLink = sLink.Replace("myurl", sTable.Substring(1) + "Page.aspx?ID=" + Convert.ToString(rs["ID"]));
            }
            else
            {
                sLink = sLink.Replace("text", "");
                sLink = sLink.Replace("myurl", "");
            }
            rs.Close();
        }
        catch (Exception ex)
        {
            LogMsg(Resource.Error + ": " + ex.Message.ToString());
        }

        if (conn.State == System.Data.ConnectionState.Open)
        {
            conn.Close();
        }

        return sLink;
    }

    /// <summary>
    /// Maps a logging table name to its localized label by exact, case-sensitive comparison; any
    /// unlisted name gives "". The checks are separate ifs, but at most one can match one string.
    /// </summary>
    public static string GetLabelFromLoggingTable(string sLoggingTable)
    {
        string sResult = "";
        if (sLoggingTable == "TAnnouncement")
        {
            sResult = Resource.Announcement;
        }
        if (sLoggingTable == "TDownload")
        {
            sResult = Resource.Download;
        }
        if (sLoggingTable == "TFaq")
        {
            sResult = Resource.FAQ;
        }
        if (sLoggingTable == "TTicket")
        {
            sResult = Resource.Ticket;
        }
        if (sLoggingTable == "TJob")
        {
            sResult = Resource.Job;
        }
        if (sLoggingTable == "TCustomer")
        {
            sResult = Resource.Customer;
        }
        if (sLoggingTable == "TEmail")
        {
            sResult = Resource.Email;
        }
        if (sLoggingTable == "TUser")
        {
            sResult = Resource.User;
        }
        if (sLoggingTable == "TTeam")
        {
            sResult = Resource.Team;
        }
        if (sLoggingTable == "TTemplate")
        {
            sResult = Resource.Template;
        }
        if (sLoggingTable == "TSla")
        {
            sResult = Resource.SLA;
        }
        if (sLoggingTable == "TRule")
        {
            sResult = Resource.Rule;
        }
        if (sLoggingTable == "TComment")
        {
            sResult = Resource.Comment;
        }
        return sResult;
    }

    /// <summary>
    /// Turns the logging action names Insert, Update and Delete into their localized past-tense
    /// labels; any other value gives "".
    /// </summary>
    public static string GetLoggingActionName(string sLoggingAction)
    {
        string sResult = "";
        if (sLoggingAction == "Insert")
        {
            sResult = Resource.Inserted;
        }
        if (sLoggingAction == "Update")
        {
            sResult = Resource.Updated;
        }
        if (sLoggingAction == "Delete")
        {
            sResult = Resource.Deleted;
        }
        return sResult;
    }

    /// <summary>
    /// Gives the icon path for the same three logging actions, with "" for any other value, so
    /// callers should expect an empty ImageUrl.
    /// </summary>
    public static string GetImageUrlFromLoggingAction(string sLoggingAction)
    {
        string sResult = "";
        if (sLoggingAction == "Insert")
        {
            sResult = "images/insert.gif";
        }
        if (sLoggingAction == "Update")
        {
            sResult = "images/edit.gif";
        }
        if (sLoggingAction == "Delete")
        {
            sResult = "images/delete.gif";
        }
        return sResult;
    }

    /// <summary>
    /// Maps entity type codes, which are single bit values, to localized type names. Any code not
    /// listed returns "".
    /// </summary>
    public static string GetEntityTypeName(int nEntityTypeID)
    {

        switch (nEntityTypeID)
        {
            case 1:
                {
                    return Resource.Ticket;
                    
                }
            case 4:
                {
                    return Resource.Job;
                }
            case 8:
                {
                    return Resource.Customer;
                }
            case 16:
                {
                    return Resource.Download;
                }
            case 32:
                {
                    return Resource.Email;
                }
            case 64:
                {
                    return Resource.FAQ;
                }
            case 128:
                {
                    return Resource.User;
                }
            case 512:
                {
                    return Resource.Announcement;
                }
            case 1024:
                {
                    return Resource.Rule;
                }
            case 2048:
                {
                    return Resource.SLA;
                }
            case 4096:
                {
                    return Resource.Team;
                }
            case 8132:
                {
                    return Resource.Template;
                }
            case 16384:
                {
                    return Resource.Comment;
                }
            case 32768:
                {
                    return Resource.Attachment;
                }
            case 65536: //department
                {
                    return Resource.Department;
                }
            case 131072: //order
                {
                    return Resource.Order;
                }
        }

        return "";
    }

    /// <summary>
    /// Builds a relative detail-page URL, e.g. (64, 7) gives "FaqPage.aspx?ID=7". A zero type or ID
    /// returns "". A type with no case here, such as 65536, yields only the ID digits, e.g. "7".
    /// </summary>
    public static string GetPageLink(int nEntityType, int nEntityID)
    {
        string sLink = "";

        if (nEntityType == 0 || nEntityID == 0)
        {
            return sLink;
        }

        switch (nEntityType)
        {
            case 1:
                {
                    sLink = "TicketPage.aspx?ID=";
                    break;
                }
            case 4:
                {
                    sLink = "JobPage.aspx?ID=";
                    break;
                }
            case 8:
                {
                    sLink = "CustomerPage.aspx?ID=";
                    break;
                }
            case 16:
                {
                    sLink = "DownloadPage.aspx?ID=";
                    break;
                }
            case 32:
                {
                    sLink = "EmailPage.aspx?ID=";
                    break;
                }
            case 64:
                {
                    sLink = "FaqPage.aspx?ID=";
                    break;
                }
            case 128:
                {
                    sLink = "UserPage.aspx?ID=";
                    break;
                }
            case 512:
                {
                    sLink = "AnnouncementPage.aspx?ID=";
                    break;
                }
            case 1024:
                {
                    sLink = "RulePage.aspx?ID=";
                    break;
                }
            case 2048:
                {
                    sLink = "SlaPage.aspx?ID=";
                    break;
                }
            case 4096:
                {
                    sLink = "TeamPage.aspx?ID=";
                    break;
                }
            case 8132:
                {
                    sLink = "TemplatePage.aspx?ID=";
                    break;
                }
            case 16384:
                {
                    sLink = "CommentPage.aspx?ID=";
                    break;
                }
            case 32768:
                {
                    sLink = "AttachmentPage.aspx?ID=";
                    break;
                }
        }
        sLink = sLink + nEntityID.ToString();

        return sLink;
    }



    /// <summary>
    /// Shortens text longer than SITEMAP_Reports characters to that many characters plus "...". For
    /// a limit of 20, a 25-character string becomes 23 characters, and shorter strings are returned
    /// unchanged.
    /// </summary>
    public static string MySubstring(string s)
    {
        if (s.Length > SITEMAP_Reports)
        {
            s = s.Substring(0, SITEMAP_Reports) + "...";
        }
        return s;
    }

    /// <summary>
    /// Parses a date using the localized format strings. An empty string returns DBNull.Value, so
    /// the result can be passed straight into a database parameter.
    /// </summary>
    public static Object MyParseDate(string sDate)
    {
        string sFormat = Resource.DateFormat;
        int i = 0;
        Object o = DBNull.Value;
        if (sDate.Length > 0)
        {
            // Tries up to three formats in order: DateFormat, then DateFormat plus a space and
            // TimeFormatShort, then DateFormat plus a space and TimeFormat. Only after the third
            // failure is the exception rethrown to the caller.
            while (true)
            {
                try
                {
                    o = DateTime.ParseExact(sDate, sFormat, null, System.Globalization.DateTimeStyles.AllowWhiteSpaces);
                    break;
                }
                catch (Exception ex)
                {
                    if (i == 0)
                    {
                        // still not convertible probably because the format contains time (07.02.2009 11:19 PM)
                        sFormat = Resource.DateFormat + " " + Resource.TimeFormatShort;
                    }
                    if (i == 1)
                    {
                        // still not convertible probably because the format contains seconds (07.02.2009 07:15:30 PM)
                        sFormat = Resource.DateFormat + " " + Resource.TimeFormat;
                    }
                    // i counts the failed attempts. The formats are switched at i = 0 and i = 1,
                    // and the rethrow happens once i reaches 2.
                    if (i < 2)
                    {
                        i++;
                        continue;
                    }
                        
                    throw ex;
                }
            }
        }
        return o;

    }

    /// <summary>
    /// For Oracle, rewrites long column names in the SQL text to their 30-character forms, matching
    /// Oracle's classic 30-character identifier limit. Running it twice changes nothing, because
    /// the shortened names no longer contain the full ones.
    /// </summary>
    public static void ReplaceOracleColumns(ref string sCmd)
    {
        if (m_bOracle)
        {
            sCmd = sCmd.Replace("ASSETPROCESS_ASSETPROCESSTYPE_ID", "ASSETPROCESS_ASSETPROCESSTYPE_");
            sCmd = sCmd.Replace("ATTRIBUTESHARE_ATTRIBUTETYPE_ID", "ATTRIBUTESHARE_ATTRIBUTETYPE_I");
            sCmd = sCmd.Replace("FILEINSTOTHERHISTORY_FILEINSTOTHER_ID", "FILEINSTOTHERHISTORY_FILEINSTO");
            sCmd = sCmd.Replace("FILEINSTOTHERHISTORY_COMPUTER_ID", "FILEINSTOTHERHISTORY_COMPUTER_");
            sCmd = sCmd.Replace("LICENSEUPGRADE_UPGRADETO_LICENSE_ID", "LICENSEUPGRADE_UPGRADETO_LICEN");
            sCmd = sCmd.Replace("PRODUCTINSTHISTORY_PRODUCTINST_ID", "PRODUCTINSTHISTORY_PRODUCTINST");
            sCmd = sCmd.Replace("PRODUCTUSAGE_PRODUCTUSAGEFILE_ID", "PRODUCTUSAGE_PRODUCTUSAGEFILE_");
            sCmd = sCmd.Replace("PRODUCTUSAGEFILEDEFSHARE_PRODUCTUSAGEFILEDEF_ID", "PRODUCTUSAGEFILEDEFSHARE_PRODU");
            sCmd = sCmd.Replace("PRODUCTUSAGEFILEDEFSHARE_COMPUTER_ID", "PRODUCTUSAGEFILEDEFSHARE_COMPU");

            sCmd = sCmd.Replace("BARCODESETTINGS_ATTRIBUTETYPE_ID", "BARCODESETTINGS_ATTRIBUTETYPE_");

            sCmd = sCmd.Replace("DEVICETYPE_WMIPROPERTY_PARAMETERS", "DEVICETYPE_WMIPROPERTY_PARAMET");
            sCmd = sCmd.Replace("DEVICETYPE_WMIPROPERTY_SERIALNUMBER", "DEVICETYPE_WMIPROPERTY_SERIALN");
        }
    }


    /// <summary>
    /// Does a reverse DNS lookup of an IP string. It returns "" and logs the error when the lookup
    /// or parsing fails.
    /// </summary>
    public static string IpToHost(string ip)
    {
        string sResult = "";
        try
        {
            System.Net.IPHostEntry host = System.Net.Dns.GetHostByAddress(ip);
            sResult = host.HostName.ToString();
        }
        catch (Exception ex)
        {
            String sEx = Resource.Error + ": " + ex.Message.ToString();
            LogMsg(sEx);
        }
        return sResult;
    }

    /// <summary>
    /// Splits at the last '\\', '/' or ':' and keeps the separator with the directory part. For
    /// example, "C:\\a\\b.txt" gives "C:\\a\\" and "b.txt", "C:x" gives "C:" and "x", and "b.txt"
    /// gives "" and "b.txt". A null path leaves both parts empty.
    /// </summary>
    public static void SplitPath(string path, out string dir, out string name)
    {
        dir = "";
        name = "";

        if (path == null)
        {
            return;
        }

        int i;

        // Scans backward from the end. i ends just past the separator, or at 0 if none is found,
        // which makes dir empty.
        for (i = path.Length; i > 0; i--)
        {
            char c = path[i - 1];
            if (c == '\\' || c == '/' || c == ':')
            {
                break;
            }
        }

        dir = path.Substring(0, i);
        name = path.Substring(i);
    }

    /// <summary>
    /// Finds a customer by name or either email address; with no match it inserts a new one,
    /// otherwise it overwrites the match. It returns the customer ID, or 0 for an empty name or a
    /// failure before the insert finished.
    /// </summary>
    public static int AddCustomer(string sName, string sEmail, int nFlags)
    {
        if (sName.Length == 0)
        {
            return 0;
        }

        int nCustomerID = 0;

        OleDbConnection conn = new OleDbConnection(System.Configuration.ConfigurationManager.ConnectionStrings["Helpdesk"].ConnectionString);
        try
        {
            string sCmd = "select CUSTOMER_ID from TCustomer where CUSTOMER_NAME = '" + sName.Replace("'", "''") + "'";
            if (sEmail.Length > 0)
            {
                // The OR means a match on email alone updates that customer, including replacing
                // its name. If several rows match, the one used depends on which ID SqlGetNumber
                // returns.
                sCmd = sCmd + " or (CUSTOMER_EMAIL1 = '" + sEmail.Replace("'", "''") + "' or CUSTOMER_EMAIL2 = '" + sEmail.Replace("'", "''") + "')";
            }
            nCustomerID = SqlGetNumber(sCmd);

            conn.Open();

            OleDbCommand cmd = null;

            if (nCustomerID == 0)
            {
                cmd = new OleDbCommand("insert into TCustomer (CUSTOMER_NAME, CUSTOMER_DESCRIPTION, CUSTOMER_EMAIL1, CUSTOMER_EMAIL2, CUSTOMER_TYPE_ID, CUSTOMER_CATEGORY_ID, CUSTOMER_PRIORITY_ID, CUSTOMER_SLA_ID, CUSTOMER_RATING, CUSTOMER_ORGUNIT_ID, CUSTOMER_FLAGS) values(?,?,?,?,?,?,?,?,?,?,?)", conn);
            }
            else
            {
                // The update binds the same eleven values as the insert, so an existing customer's
                // description, second email, type, category, priority, SLA and rating are reset to
                // empty or zero.
                cmd = new OleDbCommand("update TCustomer set CUSTOMER_NAME=?, CUSTOMER_DESCRIPTION=?, CUSTOMER_EMAIL1=?, CUSTOMER_EMAIL2=?, CUSTOMER_TYPE_ID=?, CUSTOMER_CATEGORY_ID=?, CUSTOMER_PRIORITY_ID=?, CUSTOMER_SLA_ID=?, CUSTOMER_RATING=?, CUSTOMER_ORGUNIT_ID=?, CUSTOMER_FLAGS=? where CUSTOMER_ID = " + nCustomerID, conn);
            }

            // Parameters are added in the same column order as both statements' placeholders,
            // since OleDb binds them by position.
            cmd.Parameters.Add("CUSTOMER_NAME", OleDbType.VarChar, 256).Value = sName;
            cmd.Parameters.Add("CUSTOMER_DESCRIPTION", OleDbType.VarChar, 256).Value = "";
            cmd.Parameters.Add("CUSTOMER_EMAIL1", OleDbType.VarChar, 256).Value = sEmail;
            cmd.Parameters.Add("CUSTOMER_EMAIL2", OleDbType.VarChar, 256).Value = "";
            cmd.Parameters.Add("CUSTOMER_TYPE_ID", OleDbType.Integer).Value = 0;
            cmd.Parameters.Add("CUSTOMER_CATEGORY_ID", OleDbType.Integer).Value = 0;
            cmd.Parameters.Add("CUSTOMER_PRIORITY_ID", OleDbType.Integer).Value = 0;
            cmd.Parameters.Add("CUSTOMER_SLA_ID", OleDbType.Integer).Value = 0;
            cmd.Parameters.Add("CUSTOMER_RATING", OleDbType.Integer).Value = 0;
            cmd.Parameters.Add("CUSTOMER_ORGUNIT_ID", OleDbType.Integer).Value = GetCurrentOrgUnit(); 
            cmd.Parameters.Add("CUSTOMER_FLAGS", OleDbType.Integer).Value = nFlags;
 
            cmd.ExecuteNonQuery();

            if (nCustomerID == 0)
            {
                // Reads the new ID on the same connection that ran the insert, before it is closed
                // below.
                nCustomerID = GetLastInsertedItemID(conn, "TCustomer");
            }
        }
        catch (Exception ex)
        {
            string sorg = Resource.Error + ": " + ex.Message.ToString();

            LogMsg(sorg);
        }

        if (conn.State == System.Data.ConnectionState.Open)
        {
            conn.Close();
        }

        return nCustomerID;
    }


    /// <summary>
    /// Finds a user by exact email; it inserts a new active user or updates the existing one's
    /// contact fields and status. It returns the user ID, or 0 when the email is empty, malformed,
    /// or the work fails before an ID is known.
    /// </summary>
    public static int AddUser(string sEmail, string sFirstname, string sSurname, string sPhone, string sNote, int nCustomerID, int nRole, int nFlags, int nOrgUnitID)
{
        if (sEmail.Length == 0)
        {
            return 0;
        }

        int nUserID = 0;
        string sUserName = "";

        int nIndex = sEmail.IndexOf('@');
        if (nIndex != -1 && nIndex > 1)
        {
            // some users don't have emails smth@aaa.bbb (rare cases)
            sUserName = sEmail.Substring(0, nIndex);
        }
        else
        {
            return 0;
        }

        OleDbConnection conn = new OleDbConnection(System.Configuration.ConfigurationManager.ConnectionStrings["Helpdesk"].ConnectionString);
        try
        {
            string sCmd = "select USER_ID from TUser where USER_EMAIL = '" + sEmail.Replace("'", "''") + "'";

            nUserID = SqlGetNumber(sCmd);

            conn.Open();

            OleDbCommand cmd = null;

            if (nUserID == 0)
            {
                cmd = new OleDbCommand("insert into TUser (USER_USERNAME, USER_EMAIL, USER_NAME, USER_SURNAME, USER_PHONE, USER_NOTE, USER_STATUS, USER_CUSTOMER_ID, USER_ROLE_ID, USER_ORGUNIT_ID, USER_FLAGS) values(?,?,?,?,?,?,?,?,?,?,?)", conn);
                // USER_USERNAME is added first, only for the insert, because it is the first
                // placeholder there and has no place in the update.
                cmd.Parameters.Add("USER_USERNAME", OleDbType.VarChar, 256).Value = sUserName;
            }
            else
            {
                cmd = new OleDbCommand("update TUser set USER_EMAIL=?, USER_NAME=?, USER_SURNAME=?, USER_PHONE=?, USER_NOTE=?, USER_STATUS=? where USER_ID = " + nUserID, conn);
            }

            cmd.Parameters.Add("USER_EMAIL", OleDbType.VarChar, 256).Value = sEmail;
            cmd.Parameters.Add("USER_NAME", OleDbType.VarChar, 256).Value = sFirstname;
            cmd.Parameters.Add("USER_SURNAME", OleDbType.VarChar, 256).Value = sSurname;
            cmd.Parameters.Add("USER_PHONE", OleDbType.VarChar, 256).Value = sPhone;
            cmd.Parameters.Add("USER_NOTE", OleDbType.VarChar, 256).Value = sNote;
            cmd.Parameters.Add("USER_STATUS", OleDbType.Integer).Value = 1; // active
            // Customer, role, org unit and flags are bound only for the insert, so an update
            // leaves those columns of an existing user unchanged.
            if (nUserID == 0)
            {
                cmd.Parameters.Add("USER_CUSTOMER_ID", OleDbType.Integer).Value = nCustomerID;
                cmd.Parameters.Add("USER_ROLE_ID", OleDbType.Integer).Value = nRole;
                cmd.Parameters.Add("USER_ORGUNIT_ID", OleDbType.Integer).Value = nOrgUnitID;
                cmd.Parameters.Add("USER_FLAGS", OleDbType.Integer).Value = nFlags;
            }

            cmd.ExecuteNonQuery();

            if (nUserID == 0)
            {
                nUserID = GetLastInsertedItemID(conn, "TUser");
            }
        }
        catch (Exception ex)
        {
            string sEx = Resource.Error + ": " + ex.Message.ToString();

            LogMsg(sEx);
        }

        if (conn.State == System.Data.ConnectionState.Open)
        {
            conn.Close();
        }

        return nUserID;
    }


    /// <summary>
    /// Looks up the org unit name in the cached map. On a miss it calls Init(true) once and looks
    /// again, returning "-" if the ID is still unknown.
    /// </summary>
    public static string GetOrgUnitNameByID(int nOrgUnitID)
    {
        string s = "-";

        if (!mapOrgUnitNames.ContainsKey(nOrgUnitID))
        {
            Init(true);
        }

        if (mapOrgUnitNames.ContainsKey(nOrgUnitID))
        {
            s = mapOrgUnitNames[nOrgUnitID];
        }

        return s;
    }


    /// <summary>
    /// Returns red regardless of any item; there is no argument to choose by.
    /// </summary>
    public static Color GetItemStatusColorByID()
    {
        return Color.Red;
    }


    /// <summary>
    /// Appends one converted integer per row of sColumn to the caller's list without clearing it
    /// first. On an error, rows read before it stay in the list and the error is logged.
    /// </summary>
    public static void SqlGetIntArray(string sCmd, string sColumn, ref ArrayList array)
    {
        OleDbConnection conn = new OleDbConnection(System.Configuration.ConfigurationManager.ConnectionStrings["Helpdesk"].ConnectionString);
        
        try
        {
            conn.Open();

            OleDbCommand cmd = new OleDbCommand(sCmd, conn);

            OleDbDataReader rs = cmd.ExecuteReader();

            while (rs.Read())
            {
                array.Add(GetObjectInt(rs[sColumn]));
            }

            rs.Close();
        }
        catch (Exception ex)
        {
            LogMsg(Resource.Error + ": " + ex.Message.ToString());
        }

        if (conn.State == System.Data.ConnectionState.Open)
        {
            conn.Close();
        }
    }


    /// <summary>
    /// Same as SqlGetIntArray but converts each value with GetObjectString. Results are appended to
    /// whatever the list already holds.
    /// </summary>
    public static void SqlGetStringArray(string sCmd, string sColumn, ref ArrayList array)
    {
        OleDbConnection conn = new OleDbConnection(System.Configuration.ConfigurationManager.ConnectionStrings["Helpdesk"].ConnectionString);

        try
        {
            conn.Open();

            OleDbCommand cmd = new OleDbCommand(sCmd, conn);

            OleDbDataReader rs = cmd.ExecuteReader();

            while (rs.Read())
            {
                array.Add(GetObjectString(rs[sColumn]));
            }

            rs.Close();
        }
        catch (Exception ex)
        {
            LogMsg(Resource.Error + ": " + ex.Message.ToString());
        }

        if (conn.State == System.Data.ConnectionState.Open)
        {
            conn.Close();
        }
    }
}
