/*
 * Creates ticket, job and order rows through an OleDb connection named "Helpdesk", optionally
 * taking the subject and body from a flagged email row, numbering each row with GetAutoNumber and
 * returning the id read back by GetLastInsertedItemID, or 0 when anything throws. Helpers beside
 * them map column names to localized labels, strip diacritics and HTML tags, and compute due dates
 * from hour counts split into 8-hour working days. ProcessTicketStatusAndDate uses UpdateDateDue
 * to park and later restore a ticket's remaining due time when its status moves between the 1–2
 * and 3–7 groups. LoadSortOrder and SaveSortOrder keep a per-user grid sort under matching setting
 * names.
 */
using System;
using System.Collections.Generic;
using System.Configuration;
using System.Data;
using System.Data.SqlClient;
using System.Web;
using System.Web.Security;
using System.Web.UI;
using System.Web.UI.WebControls;
using System.Web.UI.WebControls.WebParts;
using System.Text;
using System.Data.OleDb;
using System.Text.RegularExpressions;

public partial class GLOBAL
{ 
    /// <summary>
    /// Static fields are shared by every request in the application domain; none of the methods
    /// below read or write them.
    /// </summary>
    public static bool m_bInit = false;
    public static Dictionary<int, string> mapOrgUnitNames = new Dictionary<int, String>();
    public static Dictionary<int, string> mapUserItems = new Dictionary<int, String>();
    public static Dictionary<int, string> mapComputerItems = new Dictionary<int, String>();

    /// <summary>
    /// Returns the new TTicket id, or 0 when the insert fails or no id is read back. When
    /// nCreateFromEmailID is positive, the email's subject, body and customer replace the passed
    /// sSubject and sBody and the customer id of 0, and the email is then linked to the new ticket.
    /// </summary>
    public static int AddTicket(int nCreateFromEmailID, int nStatusID, int nUserID, int nOrgUnitID, string sSubject, string sBody, DateTime date)
    {
        int id = 0;

        int nCustomerID = 0;

        // The connection is opened inside the try so an open failure is logged like any other, and
        // closed after the catch so both paths release it.
        OleDbConnection connection = new OleDbConnection(ConfigurationManager.ConnectionStrings["Helpdesk"].ConnectionString);
            
        try
        {
            connection.Open();

            if (nCreateFromEmailID > 0)
            {
                // Only rows with EMAIL_FLAGS = 1 qualify. The body goes through binary(6000) into
                // varchar(6000), so at most 6000 bytes of it come back.
                OleDbCommand cmdEmail = new OleDbCommand("select EMAIL_SUBJECT, convert(varchar(6000), convert(binary(6000), EMAIL_BODY)) as EMAIL_BODY, EMAIL_CUSTOMER_ID from TEmail where EMAIL_FLAGS = 1 and EMAIL_ID = " + nCreateFromEmailID.ToString(), connection);
            
                OleDbDataReader dr = cmdEmail.ExecuteReader();
        
                // If several rows match, the last one read wins; if none match, the caller's
                // subject and body stay in use and the customer stays 0.
                while (dr.Read())
                {
                    sSubject = Convert.ToString(dr["EMAIL_SUBJECT"]);
                    sBody = Convert.ToString(dr["EMAIL_BODY"]);
                    nCustomerID = GetObjectInt(dr["EMAIL_CUSTOMER_ID"]);
                }
                dr.Close();
            }

            // id is still 0 and no number text is passed, so the number comes only from automatic
            // numbering; with AutoNumbering set to 2 it is 0.
            int nNumber = GetAutoNumber("TTicket", nOrgUnitID, id, "");

            OleDbCommand cmd = new OleDbCommand("insert into TTicket (TICKET_UID, TICKET_NUMBER, TICKET_DATE, TICKET_TYPE_ID, TICKET_PRIORITY_ID, TICKET_CHANNEL_ID, TICKET_CATEGORY_ID, TICKET_STATUS_ID, TICKET_USER_ID, TICKET_ADMIN_ID, TICKET_TEAM_ID, TICKET_CUSTOMER_ID, TICKET_SUBJECT, TICKET_BODY, TICKET_DATEDUE, TICKET_DATECLOSED, TICKET_ORGUNIT_ID, TICKET_FLAGS) values(?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?)", connection);

            cmd.Parameters.Add("TICKET_UID", OleDbType.VarChar, 256).Value = NewGuid();
            cmd.Parameters.Add("TICKET_NUMBER", OleDbType.Integer).Value = nNumber;
            cmd.Parameters.Add("TICKET_DATE", OleDbType.Date).Value = date;
            // Type, priority, channel, category, admin and team all start unset as 0; only status,
            // user, customer, subject, body and org unit come from the inputs.
            cmd.Parameters.Add("TICKET_TYPE_ID", OleDbType.Integer).Value = 0;
            cmd.Parameters.Add("TICKET_PRIORITY_ID", OleDbType.Integer).Value = 0;
            cmd.Parameters.Add("TICKET_CHANNEL_ID", OleDbType.Integer).Value = 0;
            cmd.Parameters.Add("TICKET_CATEGORY_ID", OleDbType.Integer).Value = 0;
            cmd.Parameters.Add("TICKET_STATUS_ID", OleDbType.Integer).Value = nStatusID;
            cmd.Parameters.Add("TICKET_USER_ID", OleDbType.Integer).Value = nUserID;
            cmd.Parameters.Add("TICKET_ADMIN_ID", OleDbType.Integer).Value = 0;
            cmd.Parameters.Add("TICKET_TEAM_ID", OleDbType.Integer).Value = 0;
            cmd.Parameters.Add("TICKET_CUSTOMER_ID", OleDbType.Integer).Value = nCustomerID;
            cmd.Parameters.Add("TICKET_SUBJECT", OleDbType.VarChar, 256).Value = sSubject;

            // The parameter size is the byte count of the value, which is the bytes in the
            // system default encoding.
            OleDbParameter par = new OleDbParameter("@TICKET_BODY", OleDbType.VarBinary, System.Text.Encoding.Default.GetByteCount(sBody));
            // The body is stored as raw bytes rather than as text, so reading it back needs the
            // same conversion the email select uses.
            par.Value = System.Text.Encoding.Default.GetBytes(sBody);
            cmd.Parameters.Add(par);

            // A new ticket has no due or closed date; DBNull writes SQL NULL into both columns.
            cmd.Parameters.Add("TICKET_DATEDUE", OleDbType.Date).Value = DBNull.Value;
            cmd.Parameters.Add("TICKET_DATECLOSED", OleDbType.Date).Value = DBNull.Value;
            cmd.Parameters.Add("TICKET_ORGUNIT_ID", OleDbType.Integer).Value = nOrgUnitID;
            cmd.Parameters.Add("TICKET_FLAGS", OleDbType.Integer).Value = 0;
            cmd.ExecuteNonQuery();

            // If the insert throws, this line is skipped and the method returns 0. If only the
            // email update below fails, the id read here is still returned.
            id = GetLastInsertedItemID(connection, "TTicket");

            // A zero id means no row id was read, so the email is linked only to a ticket that
            // actually exists.
            if (nCreateFromEmailID > 0 && id > 0)
            {
                string sSql;

                sSql = "update TEmail set EMAIL_TICKET_ID = " + id.ToString() + " where EMAIL_ID = " + nCreateFromEmailID.ToString();

                GLOBAL.SqlExecute(sSql);
            }
        }
        catch (Exception e)
        {
            // The exception is only logged, so callers learn of a failure solely through a return
            // value of 0.
            LogMsg("AddTicket: " + e.Message.ToString());
        }

        if (connection.State == System.Data.ConnectionState.Open)
            connection.Close();

        return id;
    }

    /// <summary>
    /// Follows the same steps as AddTicket against TJob, but writes the subject into JOB_NAME, has
    /// no channel, due, closed or flags columns, and leaves the source email without a link to the
    /// new job.
    /// </summary>
    public static int AddJob(int nCreateFromEmailID, int nStatusID, int nUserID, int nOrgUnitID, string sSubject, string sBody, DateTime date)
    {
        int id = 0;

        int nCustomerID = 0;

        OleDbConnection connection = new OleDbConnection(ConfigurationManager.ConnectionStrings["Helpdesk"].ConnectionString);

        try
        {
            connection.Open();

            if (nCreateFromEmailID > 0)
            {
                OleDbCommand cmdEmail = new OleDbCommand("select EMAIL_SUBJECT, convert(varchar(6000), convert(binary(6000), EMAIL_BODY)) as EMAIL_BODY, EMAIL_CUSTOMER_ID from TEmail where EMAIL_FLAGS = 1 and EMAIL_ID = " + nCreateFromEmailID.ToString(), connection);

                OleDbDataReader dr = cmdEmail.ExecuteReader();

                while (dr.Read())
                {
                    sSubject = Convert.ToString(dr["EMAIL_SUBJECT"]);
                    sBody = Convert.ToString(dr["EMAIL_BODY"]);
                    nCustomerID = GetObjectInt(dr["EMAIL_CUSTOMER_ID"]);
                }
                dr.Close();
            }

            // id is still 0 here, so a job number is generated unless AutoNumbering is 2 for this
            // org unit.
            int nNumber = GetAutoNumber("TJob", nOrgUnitID, id, "");

            OleDbCommand cmd = new OleDbCommand("insert into TJob (JOB_UID, JOB_NUMBER, JOB_DATE, JOB_TYPE_ID, JOB_PRIORITY_ID, JOB_CATEGORY_ID, JOB_STATUS_ID, JOB_USER_ID, JOB_ADMIN_ID, JOB_TEAM_ID, JOB_CUSTOMER_ID, JOB_NAME, JOB_BODY, JOB_ORGUNIT_ID) values(?,?,?,?,?,?,?,?,?,?,?,?,?,?)", connection);

            cmd.Parameters.Add("JOB_UID", OleDbType.VarChar, 256).Value = NewGuid();
            cmd.Parameters.Add("JOB_NUMBER", OleDbType.Integer).Value = nNumber;
            cmd.Parameters.Add("JOB_DATE", OleDbType.Date).Value = date;
            cmd.Parameters.Add("JOB_TYPE_ID", OleDbType.Integer).Value = 0;
            cmd.Parameters.Add("JOB_PRIORITY_ID", OleDbType.Integer).Value = 0;
            cmd.Parameters.Add("JOB_CATEGORY_ID", OleDbType.Integer).Value = 0;
            cmd.Parameters.Add("JOB_STATUS_ID", OleDbType.Integer).Value = nStatusID;
            cmd.Parameters.Add("JOB_USER_ID", OleDbType.Integer).Value = nUserID;
            cmd.Parameters.Add("JOB_ADMIN_ID", OleDbType.Integer).Value = 0;
            cmd.Parameters.Add("JOB_TEAM_ID", OleDbType.Integer).Value = 0;
            cmd.Parameters.Add("JOB_CUSTOMER_ID", OleDbType.Integer).Value = nCustomerID;
            cmd.Parameters.Add("JOB_NAME", OleDbType.VarChar, 256).Value = sSubject;

            OleDbParameter par = new OleDbParameter("@JOB_BODY", OleDbType.VarBinary, System.Text.Encoding.Default.GetByteCount(sBody));
            par.Value = System.Text.Encoding.Default.GetBytes(sBody);
            cmd.Parameters.Add(par);

            cmd.Parameters.Add("JOB_ORGUNIT_ID", OleDbType.Integer).Value = nOrgUnitID;
            cmd.ExecuteNonQuery();

            id = GetLastInsertedItemID(connection, "TJob");
        }
        catch (Exception e)
        {
            LogMsg("AddJob: " + e.Message.ToString());
        }

        if (connection.State == System.Data.ConnectionState.Open)
            connection.Close();

        return id;
    }

    /// <summary>
    /// Unlike tickets and jobs, the caller supplies the order's type, category, status, admin,
    /// asset type and model. The customer is written as 0 whatever the email holds, quantity is 1,
    /// both prices are 0 and the flags are 1. The source email is not linked to the order.
    /// </summary>
    public static int AddOrder(int nCreateFromEmailID, int nUserID, int nAdminID, int nOrgUnitID, int nAssetTypeID, string sModel, int nTypeID, int nStatusID, int nCategoryID, string sSubject, string sBody, DateTime date)
    {
        int id = 0;

        OleDbConnection connection = new OleDbConnection(ConfigurationManager.ConnectionStrings["Helpdesk"].ConnectionString);

        try
        {
            connection.Open();

            if (nCreateFromEmailID > 0)
            {
                OleDbCommand cmdEmail = new OleDbCommand("select EMAIL_SUBJECT, convert(varchar(6000), convert(binary(6000), EMAIL_BODY)) as EMAIL_BODY, EMAIL_CUSTOMER_ID from TEmail where EMAIL_FLAGS = 1 and EMAIL_ID = " + nCreateFromEmailID.ToString(), connection);

                OleDbDataReader dr = cmdEmail.ExecuteReader();

                while (dr.Read())
                {
                    sSubject = Convert.ToString(dr["EMAIL_SUBJECT"]);
                    // Only the subject and body are copied from the email; the order's customer id
                    // is set to 0 further down.
                    sBody = Convert.ToString(dr["EMAIL_BODY"]);
                }
                dr.Close();
            }

            int nNumber = GetAutoNumber("TOrder", nOrgUnitID, id, "");

            OleDbCommand cmd = new OleDbCommand("insert into TOrder (ORDER_UID, ORDER_NUMBER, ORDER_DATE, ORDER_TYPE_ID, ORDER_CATEGORY_ID, ORDER_STATUS_ID, ORDER_USER_ID, ORDER_ADMIN_ID, ORDER_CUSTOMER_ID, ORDER_SUBJECT_ID, ORDER_SUBJECT, ORDER_BODY, ORDER_ASSETTYPE_ID, ORDER_MODEL, ORDER_SUPPLIER, ORDER_QUANTITY, ORDER_PRICE, ORDER_UNITPRICE, ORDER_ORGUNIT_ID, ORDER_FLAGS) values(?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?)", connection);

            cmd.Parameters.Add("ORDER_UID", OleDbType.VarChar, 256).Value = NewGuid();
            cmd.Parameters.Add("ORDER_NUMBER", OleDbType.Integer).Value = nNumber;
            cmd.Parameters.Add("ORDER_DATE", OleDbType.Date).Value = date;
            cmd.Parameters.Add("ORDER_TYPE_ID", OleDbType.Integer).Value = nTypeID;
            cmd.Parameters.Add("ORDER_CATEGORY_ID", OleDbType.Integer).Value = nCategoryID;
            cmd.Parameters.Add("ORDER_STATUS_ID", OleDbType.Integer).Value = nStatusID;
            cmd.Parameters.Add("ORDER_USER_ID", OleDbType.Integer).Value = nUserID;
            cmd.Parameters.Add("ORDER_ADMIN_ID", OleDbType.Integer).Value = nAdminID;
            cmd.Parameters.Add("ORDER_CUSTOMER_ID", OleDbType.Integer).Value = 0;
            cmd.Parameters.Add("ORDER_SUBJECT_ID", OleDbType.Integer).Value = 0;
            cmd.Parameters.Add("ORDER_SUBJECT", OleDbType.VarChar, 256).Value = sSubject;

            OleDbParameter par = new OleDbParameter("@ORDER_BODY", OleDbType.VarBinary, System.Text.Encoding.Default.GetByteCount(sBody));
            par.Value = System.Text.Encoding.Default.GetBytes(sBody);
            cmd.Parameters.Add(par);

            cmd.Parameters.Add("ORDER_ASSETTYPE_ID", OleDbType.Integer).Value = nAssetTypeID;
            cmd.Parameters.Add("ORDER_MODEL", OleDbType.VarChar, 256).Value = sModel;
            cmd.Parameters.Add("ORDER_SUPPLIER", OleDbType.VarChar, 256).Value = "";
            cmd.Parameters.Add("ORDER_QUANTITY", OleDbType.Integer).Value = 1;
            cmd.Parameters.Add("ORDER_PRICE", OleDbType.Double).Value = 0;
            cmd.Parameters.Add("ORDER_UNITPRICE", OleDbType.Double).Value = 0;
            cmd.Parameters.Add("ORDER_ORGUNIT_ID", OleDbType.Integer).Value = nOrgUnitID;
            cmd.Parameters.Add("ORDER_FLAGS", OleDbType.Integer).Value = 1;
            cmd.ExecuteNonQuery();

            id = GetLastInsertedItemID(connection, "TOrder");
        }
        catch (Exception e)
        {
            LogMsg("AddOrder: " + e.Message.ToString());
        }

        if (connection.State == System.Data.ConnectionState.Open)
            connection.Close();

        return id;
    }

    /// <summary>
    /// Rewrites raw column names in s to localized labels with plain substring replacement. Columns
    /// replaced with "" disappear from the text. Order matters: a longer name must be replaced
    /// before any shorter name it begins with, or TICKET_DATEDUE would become the Date label
    /// followed by "DUE". An entity type matching no branch returns s unchanged.
    /// </summary>
    public static string ConvertTableColumnsToNames(int nEntityTypeID, string s)
    {
        // Tickets and jobs are matched by the literal values 1 and 4, while attachments and orders
        // are compared with the ET_Attachment and ET_Order constants.
        if (nEntityTypeID == 1)   // ENTITY_TICKET
        {
            s = s.Replace("TICKET_ID", "ID");
            s = s.Replace("TICKET_UID", "UID");
            s = s.Replace("TICKET_NUMBER", Resources.Resource.Number);
            // TICKET_DATEDUE and TICKET_DATECLOSED are replaced before TICKET_DATE because each of
            // them contains that name.
            s = s.Replace("TICKET_DATEDUE", Resources.Resource.DateDue);
            s = s.Replace("TICKET_DATECLOSED", Resources.Resource.DateClosed);
            s = s.Replace("TICKET_DATE", Resources.Resource.Date);
            s = s.Replace("TICKET_TYPE_ID", Resources.Resource.Type);
            s = s.Replace("TICKET_PRIORITY_ID", Resources.Resource.Priority);
            s = s.Replace("TICKET_CHANNEL_ID", Resources.Resource.Channel);
            s = s.Replace("TICKET_CATEGORY_ID", Resources.Resource.Category);
            s = s.Replace("TICKET_STATUS_ID", Resources.Resource.Status);
            s = s.Replace("TICKET_USER_ID", Resources.Resource.User);
            s = s.Replace("TICKET_ADMIN_ID", Resources.Resource.Assigned_To);
            s = s.Replace("TICKET_TEAM_ID", Resources.Resource.Team);
            s = s.Replace("TICKET_CUSTOMER_ID", Resources.Resource.Customer);
            // TICKET_SUBJECT_ID is replaced before TICKET_SUBJECT for the same prefix reason; both
            // end up with the Subject label.
            s = s.Replace("TICKET_SUBJECT_ID", Resources.Resource.Subject);
            s = s.Replace("TICKET_SUBJECT", Resources.Resource.Subject);
            s = s.Replace("TICKET_BODY", Resources.Resource.Body);
            s = s.Replace("TICKET_CREATETIME", "");
            s = s.Replace("TICKET_ORGUNIT_ID", Resources.Resource.OrgUnit);
            s = s.Replace("TICKET_FLAGS", "");
        }

        if (nEntityTypeID == 4) // ENTITY_JOB
        {
            s = s.Replace("JOB_ID", "ID");
            s = s.Replace("JOB_UID", "UID");
            s = s.Replace("JOB_NUMBER", Resources.Resource.Number);
            s = s.Replace("JOB_PARENT_ID", "");
            // The four longer JOB_DATE… names are replaced before JOB_DATE itself.
            s = s.Replace("JOB_DATESTART", Resources.Resource.DateStart);
            s = s.Replace("JOB_DATEEND", Resources.Resource.DateEnd);
            s = s.Replace("JOB_DATEDUE", Resources.Resource.DateDue);
            s = s.Replace("JOB_DATEFINISHED", Resources.Resource.DateFinished);
            s = s.Replace("JOB_DATE", Resources.Resource.Date);
            s = s.Replace("JOB_TYPE_ID", Resources.Resource.Type);
            s = s.Replace("JOB_PRIORITY_ID", Resources.Resource.Priority);
            s = s.Replace("JOB_CATEGORY_ID", Resources.Resource.Category);
            s = s.Replace("JOB_STATUS_ID", Resources.Resource.Status);
            s = s.Replace("JOB_USER_ID", Resources.Resource.User);
            s = s.Replace("JOB_ADMIN_ID", Resources.Resource.Assigned_To);
            s = s.Replace("JOB_TEAM_ID", Resources.Resource.Team);
            s = s.Replace("JOB_CUSTOMER_ID", Resources.Resource.Customer);
            s = s.Replace("JOB_SUBJECT_ID", Resources.Resource.Subject);
            s = s.Replace("JOB_SUBJECT", Resources.Resource.Subject);
            s = s.Replace("JOB_NAME", Resources.Resource.Name);
            s = s.Replace("JOB_BODY", Resources.Resource.Body);
            // JOB_COST_EST is removed before JOB_COST so no "_EST" remainder is left behind.
            s = s.Replace("JOB_COST_EST", "");
            s = s.Replace("JOB_COST", "");
            s = s.Replace("JOB_ORGUNIT_ID", Resources.Resource.OrgUnit);
            s = s.Replace("JOB_FLAGS", "");
        }

        if (nEntityTypeID == ET_Attachment)   // ENTITY_ATTACHMENT
        {
            s = s.Replace("ATTACHMENT_ENTITY_ID", "");
        }

        if (nEntityTypeID == ET_Order)   // ENTITY_ORDER
        {
            s = s.Replace("ORDER_ID", "ID");
            s = s.Replace("ORDER_UID", "UID");
            s = s.Replace("ORDER_NUMBER", Resources.Resource.Number);
            s = s.Replace("ORDER_TYPE_ID", Resources.Resource.Type);
            s = s.Replace("ORDER_CATEGORY_ID", Resources.Resource.Category);
            s = s.Replace("ORDER_STATUS_ID", Resources.Resource.Status);
            s = s.Replace("ORDER_USER_ID", Resources.Resource.User);
            s = s.Replace("ORDER_ADMIN_ID", Resources.Resource.Assigned_To);
            s = s.Replace("ORDER_CUSTOMER_ID", Resources.Resource.Customer);
            s = s.Replace("ORDER_SUBJECT_ID", Resources.Resource.Subject);
            s = s.Replace("ORDER_SUBJECT", Resources.Resource.Subject);
            s = s.Replace("ORDER_BODY", Resources.Resource.Body);
            s = s.Replace("ORDER_COST_EST", "");
            s = s.Replace("ORDER_COST", "");
            s = s.Replace("ORDER_ORGUNIT_ID", Resources.Resource.OrgUnit);
            s = s.Replace("ORDER_ASSETTYPE_ID", Resources.Resource.AssetType);
            s = s.Replace("ORDER_MODEL", Resources.Resource.Model);
            s = s.Replace("ORDER_SUPPLIER", Resources.Resource.Supplier);
            s = s.Replace("ORDER_QUANTITY", Resources.Resource.Quantity);
            s = s.Replace("ORDER_PRICE", Resources.Resource.Price);
            s = s.Replace("ORDER_UNITPRICE", "");
            // ORDER_DATESHIPPED is handled before ORDER_DATE; a shorter name replaced earlier
            // would have cut it apart.
            s = s.Replace("ORDER_DATESHIPPED", Resources.Resource.DateShipped);
            s = s.Replace("ORDER_DATE", Resources.Resource.Date);
            s = s.Replace("ORDER_ORGUNIT_ID", Resources.Resource.OrgUnit);
            s = s.Replace("ORDER_FLAGS", "");
        }
        return s;
    }

    /// <summary>
    /// Returns true for both a C# null and a database DBNull, so callers can test reader and
    /// parameter values with one check.
    /// </summary>
    public static bool IsNull2(object objValue)
    {
        if (objValue == DBNull.Value || objValue == null) return true;

        return false;
    }

    /// <summary>
    /// Computes the number for a row of sTable. The column prefix is the table name without its
    /// first letter, upper-cased, so "TTicket" gives "TICKET". For a new row (nID 0), AutoNumbering
    /// 1 takes max+1 within the org unit, 2 generates nothing, and any other value takes max+1 over
    /// the whole table. For example, with mode 1, org unit 3 and a highest number of 41 there, the
    /// result is 42.
    /// </summary>
    public static int GetAutoNumber(string sTable, int nOrgUnitID, int nID, string sNumber)
    {
        int nNumber = 0;

        string sPrefix = sTable.Substring(1).ToUpper();

        if (nID == 0)
        {
            int nAutoNumbering = CSettings.GetNumber2("AutoNumbering", nOrgUnitID);

            string sAdditionalQuery = "";

            if (nAutoNumbering == 1)
                sAdditionalQuery = " where " + sPrefix + "_ORGUNIT_ID = " + nOrgUnitID.ToString();

            if (nAutoNumbering != 2)
                nNumber = 1 + SqlGetNumber("select max(convert(int, " + sPrefix + "_NUMBER)) from " + sTable + sAdditionalQuery);
        }

        // When editing (nID > 0), or when nothing was generated, the caller's text is used; an
        // empty sNumber leaves 0, and non-numeric text makes Convert.ToInt32 throw.
        if (nNumber == 0 || nID > 0)   // not generated or editing
        {
            if (sNumber.Length > 0)
            {
                nNumber = Convert.ToInt32(sNumber);
            }
        }

        return nNumber;
    }

    /// <summary>
    /// Decomposes s into base letters plus combining marks, drops the marks and replaces every
    /// other character above 255 with '_'. For example, "é" splits into "e" and an accent and
    /// becomes "e", while "Ł" has no decomposition and becomes "_".
    /// </summary>
    public static String RemoveDiacritics(String s)
    { 
        String normalizedString = s.Normalize(NormalizationForm.FormD);

        StringBuilder stringBuilder = new StringBuilder();

        for (int i = 0; i < normalizedString.Length; i++)
        {
            Char c = normalizedString[i];

            if(c > 255 && System.Globalization.CharUnicodeInfo.GetUnicodeCategory(c) != System.Globalization.UnicodeCategory.NonSpacingMark)
                c = '_';

            // This test runs after the replacement, so a '_' substituted above is always appended,
            // and only combining marks are skipped.
            if (System.Globalization.CharUnicodeInfo.GetUnicodeCategory(c) != System.Globalization.UnicodeCategory.NonSpacingMark)
                stringBuilder.Append(c);
        }

        return stringBuilder.ToString();
    }
    /// <summary>
    /// Removes anything from '&lt;' to the next '&gt;' and turns &amp;nbsp; into a space. Other
    /// entities stay encoded, and a '&lt;' with no closing '&gt;' stays in the text.
    /// </summary>
    public static string ParseHtml(string html)
    {
        string htmlOut = Regex.Replace(html, @"<[^>]*>", String.Empty);
        return htmlOut.Replace("&nbsp;", " ");
    }

    /// <summary>
    /// The body is empty, so calling it has no effect on the row.
    /// </summary>
    public static void AddMouseOnRow(GridViewRowEventArgs e)
    {
    }

    /// <summary>
    /// Sets d to a due date and returns true when a priority setting was found or nHours is
    /// positive. The base is now, or d0, which must be a boxed DateTime or the cast throws. Hours
    /// are split into 8-hour days and a remainder. For example, 20 hours gives 2 days, so d becomes
    /// fnGetNextWorkingDay(base, 1), and then 4 more hours are added. With 5 hours, d is simply the
    /// base plus 5 hours.
    /// </summary>
    public static bool UpdateDateDue(int nPriority, int nHours, Object d0, ref DateTime d)
    {
        int DAY_HOURS = 8;

        int START_HOUR = 8;

        bool bRetVal = false;
        

        d = DateTime.Now;

        string sD0 = "GETDATE()";

        if (d0 != null)
        {
            d = (DateTime)d0;

            // With d0 given, the SQL side counts from that day at START_HOUR (style 102,
            // yyyy/mm/dd) rather than from d0's own time; without it, the count starts from
            // GETDATE().
            sD0 = string.Format("convert(datetime, '{0:0000}/{1:00}/{2:00} {3:00}:00', 102)", d.Year, d.Month, d.Day, START_HOUR);
        }
            
        // Priority -1 skips the lookup. Otherwise an "ItemPriority{n}DueHours" app setting, when
        // present, replaces nHours and forces a true result, even when its value is 0 and d stays
        // at the base.
        if (nPriority != -1)
        {
            string s = "ItemPriority" + nPriority.ToString() +  "DueHours";

            Object o = ConfigurationManager.AppSettings[s];
            if (o != null)
            {
                bRetVal = true;

                nHours = GetObjectInt(o);
            }
        }

        if (nHours > 0)
        {
            bRetVal = true;

            int days = (int)(nHours / DAY_HOURS);

            if (days > 0)
            {
                // The day count passed is days-1, and the result replaces d entirely, so any time
                // of day on the base is lost.
                d = SqlGetDateTime("select dbo.fnGetNextWorkingDay(" + sD0 + ", " + (days - 1).ToString() + ")");
            }

            nHours = nHours % DAY_HOURS;

            if (nHours > 0)
            {
                d = d.AddHours(nHours);
            }
        }

        return bRetVal;
    }

    /// <summary>
    /// Reacts to a ticket's status change between group 1–2 and group 3–7. When nPrevStatus is -1,
    /// the stored status is read instead, so the call must come before the new status is saved, or
    /// the two values match and neither branch fires. Status -1 or ticket 0 returns at once.
    /// </summary>
    public static void ProcessTicketStatusAndDate(int nTicketID, int nStatus, int nPrevStatus)
    {
        if (nStatus == -1 || nTicketID == 0) return;

        if (nPrevStatus == -1)
            nPrevStatus = SqlGetNumber("select TICKET_STATUS_ID from TTicket where TICKET_ID = " + nTicketID.ToString());

        switch (nStatus)
        {
            case 3:
            case 4:
            case 5:
            case 6:
            case 7:
                    if (nPrevStatus == 1 || nPrevStatus == 2)
                    {
                        // change status from unassigned -> reassign

                        // check if ticket is due in time
                        int nDue = SqlGetNumber("select CASE WHEN A.TICKET_DATEDUE is not null or TICKETDUE < SLADUE THEN TICKETDUE ELSE SLADUE END AS DUE from vTicketDue d, TTicket A where d.TICKET_ID = A.TICKET_ID and A.TICKET_ID = " + nTicketID.ToString());
                        // A negative due value is stored positive, scaled by SITEMAP_Archive, in
                        // TICKET_CREATETIME, where the 3–7 → 1–2 branch below reads it back.
                        if (nDue < 0)
                        {
                            int nCreateTime = - nDue * SITEMAP_Archive;

                            SqlExecute("update TTicket set TICKET_CREATETIME = " + nCreateTime.ToString() + " where TICKET_ID = " + nTicketID.ToString());
                        }

                    }
                        break;
        }

        if (nStatus == 1 || nStatus == 2)
        {
            switch (nPrevStatus)
            {
                case 3:
                case 4:
                case 5:
                case 6:
                case 7:
                        // change status from reassign -> unassigned
                        int nCreateTime = SqlGetNumber("select TICKET_CREATETIME from TTicket where TICKET_ID = " + nTicketID.ToString()) / SITEMAP_Archive;
                        if (nCreateTime > 0)
                        {
                            DateTime d = DateTime.Now;

                            // Priority -1 skips the config lookup and a null d0 counts from now,
                            // so the new due date is now plus the hours that were left.
                            if (GLOBAL.UpdateDateDue(-1, nCreateTime, null, ref d))
                            {
                                // TICKET_CREATETIME is reset to 0 so a later move back without a
                                // fresh save does not restore the same hours again.
                                GLOBAL.SqlExecute("update TTicket set TICKET_CREATETIME = 0, TICKET_DATEDUE = '" + GLOBAL.GetObjectDate0(d) + "' where TICKET_ID = " + nTicketID.ToString());
                            }
                        }
                        break;
            }
        }
    }

    #region User & Table settings

    /// <summary>
    /// Re-applies the sort saved by SaveSortOrder for the session's user, reading the "SortColumn_"
    /// and "SortOrder_" settings for the view. Single quotes in the view name are doubled for the
    /// SQL literal. With no stored column the grid is left as is. Any order text other than
    /// "Descending" gives ascending.
    /// </summary>
    public static void LoadSortOrder(GridView g, String sViewName)
    {
        // The "_aspx" suffix is removed here and in SaveSortOrder so both build the same setting
        // names.
        sViewName = sViewName.Replace("_aspx", "");

        int nUserID = GetObjectInt(HttpContext.Current.Session["UserID"]);

        String sViewNameSql = sViewName.Replace("'", "''");

        String sSortColumn = SqlGetString("select USERSETTINGS_STRING from TUserSettings where USERSETTINGS_NAME = 'SortColumn_" + sViewNameSql + "' and USERSETTINGS_USER_ID = " + nUserID.ToString());
        String sSortOrder = SqlGetString("select USERSETTINGS_STRING from TUserSettings where USERSETTINGS_NAME = 'SortOrder_" + sViewNameSql + "' and USERSETTINGS_USER_ID = " + nUserID.ToString());

        if (sSortColumn.Length > 0)
        {
            SortDirection nSortOrder = SortDirection.Ascending;

            if (sSortOrder == "Descending") nSortOrder = SortDirection.Descending;

            g.Sort(sSortColumn, nSortOrder);
        }
    }

    /// <summary>
    /// Stores the column and order under the names LoadSortOrder queries, through UserSettings for
    /// the user id held in the session.
    /// </summary>
    public static void SaveSortOrder(String sViewName, String sSortColumn, String sSortOrder)
    {
        sViewName = sViewName.Replace("_aspx", "");


        int nUserID = GetObjectInt(HttpContext.Current.Session["UserID"]);

        UserSettings userSettings = new UserSettings(nUserID);

        userSettings.Set("SortColumn_" + sViewName, sSortColumn);
        userSettings.Set("SortOrder_" + sViewName, sSortOrder);
    }

    #endregion
}
