/*
 * Runs a helpdesk's periodic background work and a few upload endpoints as an ASMX web service
 * whose methods can also be called from client script. A scheduled caller hits ProcessAll, which
 * goes through Service2: it copies configuration into GLOBAL's shared static flags and runs
 * OneDayLoop once per calendar day. It then opens one OLE DB connection and runs
 * ProcessConfirmations before ProcessRules on it. Both build SQL from table-driven definitions,
 * fill e-mail templates through ReplaceEntityValues and send them with SendEmail, recording
 * completed work as bit flags on TConfirm or TLoggingData rows so later runs can skip it. The
 * upload methods write received bytes to disk, and GetPathInFolder keeps each target inside its
 * folder.
 */
using System;
using System.Data;
using System.Web;
using System.Web.Services;
using System.Web.Services.Protocols;
using System.Net.Mail;
using System.Configuration;
using System.Threading;
using System.Globalization;
using System.Collections;
using System.Collections.Generic;
using System.Data.OleDb;
using System.IO;
using System.Text;
using System.Web.Script.Serialization;
using Resources;
using System.Data.SqlClient;

/// <summary>
/// This web service can process Help support tickets.
/// </summary>
[WebService(Namespace = "http://tempuri.org/")]
[WebServiceBinding(ConformsTo = WsiProfiles.BasicProfile1_1)]
[System.Web.Script.Services.ScriptService]
public class Service : System.Web.Services.WebService
{
    /// <summary>
    /// Per-instance switch that starts false and is only ever set to true, by Service2 when the Log
    /// app setting is exactly "1". When it is on, ProcessRules logs each recipient list and subject
    /// before sending.
    /// </summary>
    private bool m_bLog = false;

    /// <summary>
    /// SOAP security header for UploadFile2 method
    /// </summary>
	public AuthHeader Authentication;

    /// <summary>
    /// Constructor
    /// </summary>
	public Service()
	{
	}

    /// <summary>
    /// Process all confirmations and rules - call it periodically (every minute)
    /// </summary>
    [WebMethod]
    public string ProcessAll()
    {
        // Service2's combined result text is discarded, so whenever Service2 returns, the caller
        // receives the same fixed text. Failures inside processing show up only in the log.
        GLOBAL.LogMsg("ProcessAll");

        Service2();
        string sResult = "-- Started --\r\n-- Completed --";

        return sResult;
    }

    /// <summary>
    /// Upload a file from email to the default folder
    /// </summary>
    [WebMethod]
    public string UploadFile(byte[] f, string fileName)
    {
        GLOBAL.LogMsg("UploadFile: " + fileName);

        try
        {
            // The target is the UploadPath app setting mapped to a physical folder, combined with
            // the file name after GLOBAL.RemoveDiacritics. GetPathInFolder throws if the name
            // would leave that folder, and the catch below returns that as the error text.
            string sPath = GetPathInFolder(System.Web.Hosting.HostingEnvironment.MapPath(ConfigurationManager.AppSettings["UploadPath"]), GLOBAL.RemoveDiacritics(fileName));
            int nCounter = 1;
            string sPath2 = sPath;

            // Existing files are never overwritten. The counter is appended to the whole original
            // path, extension included, so if "report.pdf" exists the next tries are
            // "report.pdf2", then "report.pdf3", until a free name is found.
            while (true)
            {
                FileInfo o = new FileInfo(sPath);

                if (o.Exists == false)
                    break;

                nCounter++;

                GLOBAL.LogMsg("file exists [" + fileName + "]");

                sPath = sPath2 + nCounter.ToString();
            }

            // FileMode.Create would truncate an existing file, which the loop above avoids by
            // picking a free name. The whole byte array is copied into the file with a single
            // WriteTo call.
            MemoryStream ms = new MemoryStream(f);
            FileStream fs = new FileStream(sPath, FileMode.Create);

            ms.WriteTo(fs);
            ms.Close();
            fs.Close();
            fs.Dispose();

            GLOBAL.LogMsg("UploadFile OK [" + fileName + "]");

            return "OK";
        }
        catch (Exception ex)
        {
            GLOBAL.LogMsg("Error UploadFile: " + ex.Message.ToString());
            // Errors reach the caller as the exception message in place of "OK", so callers must
            // compare the result text rather than wait for a SOAP fault.
            return ex.Message.ToString();
        }
    }

    /// <summary>
    /// Upload a file from email to the default folder
    /// </summary>
    [WebMethod, SoapHeader("Authentication", Required = true)]
    public string UploadFile2(byte[] f, string fileName)
    {
        GLOBAL.LogMsg("UploadFile2: " + fileName);

        try
        {
            // The upload is refused unless an UploadPassword is configured and both header values
            // equal the configured UploadUsername and UploadPassword. With no password configured,
            // every call is refused, even one whose header values are empty.
            if (String.IsNullOrEmpty(ConfigurationManager.AppSettings["UploadPassword"]) || Authentication.Username != ConfigurationManager.AppSettings["UploadUsername"] || Authentication.Password != ConfigurationManager.AppSettings["UploadPassword"])
            {
                GLOBAL.LogMsg("UploadFile2: Error auth");
                return "Error auth";
            }

            GLOBAL.LogMsg("UploadFile2: auth ok");

            // From here on the method matches UploadFile: same folder, same name cleanup, and the
            // same numbered-suffix rule for existing files.
            string sPath = GetPathInFolder(System.Web.Hosting.HostingEnvironment.MapPath(ConfigurationManager.AppSettings["UploadPath"]), GLOBAL.RemoveDiacritics(fileName));
            int nCounter = 1;
            string sPath2 = sPath;

            while (true)
            {
                FileInfo o = new FileInfo(sPath);

                if (o.Exists == false)
                    break;

                nCounter++;

                GLOBAL.LogMsg("file exists [" + fileName + "]");

                sPath = sPath2 + nCounter.ToString();
            }

            MemoryStream ms = new MemoryStream(f);
            FileStream fs = new FileStream(sPath, FileMode.Create);

            ms.WriteTo(fs);
            ms.Close();
            fs.Close();
            fs.Dispose();

            GLOBAL.LogMsg("UploadFile2 OK [" + fileName + "]");

            return "OK";
        }
        catch (Exception ex)
        {
            GLOBAL.LogMsg("Error UploadFile2: " + ex.Message.ToString());
            return ex.Message.ToString();
        }
    }

	/// <summary>
	/// Writes one TProdUpdate row per call with the current time, the caller's IP, its
	/// reverse-resolved host name, the given key and customer 0. Database errors inside the try are
	/// swallowed, so the result is "OK" whether or not the row was written.
	/// </summary>
	[WebMethod]
	public string GetProductsLibrary(string key)
	{
		GLOBAL.LogMsg("GetProductsLibrary: " + key);

		OleDbConnection DBCon = new OleDbConnection(ConfigurationManager.ConnectionStrings["Helpdesk"].ConnectionString);

		try
		{
			DBCon.Open();

			// OLE DB binds ? markers by position, so the Parameters.Add calls below must stay in
			// the same order as the column list. The names given to Add only serve as labels.
			OleDbCommand Cmd = new OleDbCommand("insert into TProdUpdate (PRODUPDATE_DATE, PRODUPDATE_IP, PRODUPDATE_HOSTNAME, PRODUPDATE_KEY, PRODUPDATE_CUSTOMER_ID) values(?,?,?,?,0)", DBCon);
			Cmd.Parameters.Add("PRODUPDATE_DATE", OleDbType.Date).Value = System.DateTime.Now;

			string sIP = System.Web.HttpContext.Current.Request.UserHostAddress.ToString();

			Cmd.Parameters.Add("PRODUPDATE_IP", OleDbType.VarChar, 256).Value = sIP;
			Cmd.Parameters.Add("PRODUPDATE_HOSTNAME", OleDbType.VarChar, 256).Value = GLOBAL.IpToHost(sIP);
			Cmd.Parameters.Add("PRODUPDATE_KEY", OleDbType.VarChar, 256).Value = key;

			Cmd.ExecuteNonQuery();
		}
		catch(Exception)
		{
		}

        // The close sits outside the try, so the connection is released both after a successful
        // insert and after a swallowed error, as long as Open succeeded.
        if (DBCon.State == System.Data.ConnectionState.Open)
            DBCon.Close();

		return "OK";
	}

    /// <summary>
    /// Takes a file sent for a named computer and user and stores it briefly. It then opens a
    /// hardware-category ticket with the description as its body, attaches the file to that ticket
    /// and removes the stored copy.
    /// </summary>
    [WebMethod]
    public string UploadAttachment(byte[] f, string fileName, string description, string contentID, string computername, string username)
    {
        GLOBAL.LogMsg("UploadAttachment: " + fileName);

        // New tickets go to the org unit with the lowest ORGUNIT_ID. This lookup runs before the
        // try, so a failure here is not turned into an error string.
        int orgunit_id = GLOBAL.SqlGetNumber("select min(ORGUNIT_ID) from TOrgUnit");
        
        try
        {
            // The file goes into the system temp folder under the name as sent, checked by
            // GetPathInFolder. Unlike UploadFile, no diacritics are removed and no free name is
            // chosen, so a temp file of the same name is replaced.
            string path = GetPathInFolder(Path.GetTempPath(), fileName);
            MemoryStream ms = new MemoryStream(f);
            FileStream fs = new FileStream(path, FileMode.Create);

            ms.WriteTo(fs);
            ms.Close();
            fs.Close();
            fs.Dispose();

            GLOBAL.LogMsg("UploadAttachment OK");
            // Single quotes in the user name are doubled so the name stays one SQL string literal.
            // A null user name is treated as empty.
            int user_id = GLOBAL.SqlGetNumber("select USER_ID from TUser where USER_USERNAME = '" + (username ?? "").Replace("'", "''") + "'");
            // The ticket title wraps the computer name, e.g. "PC [WS-042]", and the ticket is
            // dated with the current time.
            int ticket_id = GLOBAL.AddTicket(0, (int)GLOBAL.CATEGORY.HARDWARE, user_id, orgunit_id, "PC [" + computername + "]", description, DateTime.Now);
            // AddAttachment receives the temp file's path, so the delete on the next line must
            // stay after this call.
            GLOBAL.AddAttachment(path, null, (int)GLOBAL.ENTITYTYPE.TICKET, ticket_id, "", contentID, 1);
            System.IO.File.Delete(path);
            
            return "OK";
        }
        catch (Exception ex)
        {
            GLOBAL.LogMsg("Error UploadAttachment: " + ex.Message.ToString());
            return ex.Message.ToString();
        }
    }


    /// <summary>
    /// Resolves a file name against a folder and returns the full path. It throws ArgumentException
    /// when the name would resolve outside the folder or to the folder itself.
    /// </summary>
    internal static string GetPathInFolder(string sFolder, string sFileName)
    {
        string sBase = Path.GetFullPath(sFolder);

        if (!sBase.EndsWith(Path.DirectorySeparatorChar.ToString()))
            sBase += Path.DirectorySeparatorChar;

        string sPath = Path.GetFullPath(Path.Combine(sBase, sFileName));

        if (!sPath.StartsWith(sBase, StringComparison.OrdinalIgnoreCase) || sPath.Length == sBase.Length)
            throw new ArgumentException("Invalid file name: " + sFileName);

        return sPath;
    }

    /// <summary>
    /// Sets the thread's UI culture, which selects localized resource strings such as
    /// Resources.Resource.Error, and its formatting culture, which governs dates and numbers
    /// formatted on this thread.
    /// </summary>
    protected void SetCulture(string name, string locale)
    {
        Thread.CurrentThread.CurrentUICulture = new CultureInfo(name);
        Thread.CurrentThread.CurrentCulture = new CultureInfo(locale); 
    }

	protected string Service2()
	{
        // This only turns logging on; any value other than "1" leaves m_bLog as it was.
        if (ConfigurationManager.AppSettings["Log"] == "1")
            m_bLog = true;

        // When DefaultLanguage is set, it is used for both the UI and the formatting culture, so
        // the localized text in the log messages below follows it.
        object oDefaultLanguage = System.Configuration.ConfigurationManager.AppSettings["DefaultLanguage"];

        if (oDefaultLanguage != null)
        {
            string sDefaultLanguage = Convert.ToString(oDefaultLanguage);
            SetCulture(sDefaultLanguage, sDefaultLanguage);
        }

		string sResponse = "";
        string sResponse1 = "";

		// These GLOBAL flags are static and shared across requests, and they are refreshed from
		// configuration on every run. A setting whose integer value is above 0 turns the flag on.
		GLOBAL.m_bQuameNo = (GLOBAL.GetObjectInt(ConfigurationManager.AppSettings["QuameNo"]) > 0);
		GLOBAL.m_bOracle = (GLOBAL.GetObjectInt(ConfigurationManager.AppSettings["IsOracle"]) > 0);
        
        DateTime dt = System.DateTime.Now;

        // Only the day of the month is compared with GLOBAL.m_nLastDay, so the daily cleanup runs
        // on the first call after the day number changes. The stored day is updated before the
        // cleanup runs, so a failing cleanup is not retried until the next change.
        if (dt.Day != GLOBAL.m_nLastDay)
        { 
            GLOBAL.m_nLastDay = System.DateTime.Now.Day;
            OneDayLoop();
        }  
          
        OleDbConnection conn = new OleDbConnection(ConfigurationManager.ConnectionStrings["Helpdesk"].ConnectionString);

        try
        {
            // Confirmations are processed before rules, on the same open connection. Both steps
            // catch their own errors, so this catch mainly sees a failure to open the connection.
            conn.Open(); 
 
            sResponse = ProcessConfirmations(conn);
            sResponse1 = ProcessRules(conn);
        }
		catch(Exception ex)
		{
            GLOBAL.LogMsg("Service2: " + Resources.Resource.Error + ": " + ex.Message.ToString());
		}

        // Close also runs when Open failed; closing an OleDbConnection that never opened has no
        // effect.
        conn.Close();

        return sResponse + sResponse1;
	}

    
    /// <summary>
    /// Daily housekeeping. It initialises full-text search through FulltextSearch.Init, removes
    /// attachments tied to no entity, and removes change-log rows whose entity no longer exists.
    /// </summary>
    protected void OneDayLoop()
    {
        GLOBAL.LogMsg("OneDayLoop");


        FulltextSearch fs = new FulltextSearch();
        fs.Init();
        
        // Attachment rows with entity id 0 belong to no entity, so they are cleared once a day.
        GLOBAL.SqlExecute("delete from TAttachment where ATTACHMENT_ENTITY_ID = 0");
        // This and the following eight statements each handle one logged table. Each deletes
        // TLoggingData rows recorded for that table whose entity id is gone from it, skipping rows
        // with action 3. To cover another logged table, add one more statement of the same form.
        GLOBAL.SqlExecute("delete from TLoggingData where LOGGINGDATA_ID in (select LOGGINGDATA_ID from TLoggingData, TLoggingTable where LOGGINGDATA_ACTION <> 3 and LOGGINGDATA_TABLE_ID = LOGGINGTABLE_ID and LOGGINGTABLE_NAME = 'TTicket' and LOGGINGDATA_ENTITY_ID not in (select TICKET_ID from TTicket))");
        GLOBAL.SqlExecute("delete from TLoggingData where LOGGINGDATA_ID in (select LOGGINGDATA_ID from TLoggingData, TLoggingTable where LOGGINGDATA_ACTION <> 3 and LOGGINGDATA_TABLE_ID = LOGGINGTABLE_ID and LOGGINGTABLE_NAME = 'TEmail' and LOGGINGDATA_ENTITY_ID not in (select EMAIL_ID from TEmail))");
        GLOBAL.SqlExecute("delete from TLoggingData where LOGGINGDATA_ID in (select LOGGINGDATA_ID from TLoggingData, TLoggingTable where LOGGINGDATA_ACTION <> 3 and LOGGINGDATA_TABLE_ID = LOGGINGTABLE_ID and LOGGINGTABLE_NAME = 'TJob' and LOGGINGDATA_ENTITY_ID not in (select JOB_ID from TJob))");
        GLOBAL.SqlExecute("delete from TLoggingData where LOGGINGDATA_ID in (select LOGGINGDATA_ID from TLoggingData, TLoggingTable where LOGGINGDATA_ACTION <> 3 and LOGGINGDATA_TABLE_ID = LOGGINGTABLE_ID and LOGGINGTABLE_NAME = 'TOrder' and LOGGINGDATA_ENTITY_ID not in (select ORDER_ID from TOrder))");
        GLOBAL.SqlExecute("delete from TLoggingData where LOGGINGDATA_ID in (select LOGGINGDATA_ID from TLoggingData, TLoggingTable where LOGGINGDATA_ACTION <> 3 and LOGGINGDATA_TABLE_ID = LOGGINGTABLE_ID and LOGGINGTABLE_NAME = 'TAnnouncement' and LOGGINGDATA_ENTITY_ID not in (select ANNOUNCEMENT_ID from TAnnouncement))");
        GLOBAL.SqlExecute("delete from TLoggingData where LOGGINGDATA_ID in (select LOGGINGDATA_ID from TLoggingData, TLoggingTable where LOGGINGDATA_ACTION <> 3 and LOGGINGDATA_TABLE_ID = LOGGINGTABLE_ID and LOGGINGTABLE_NAME = 'TFaq' and LOGGINGDATA_ENTITY_ID not in (select FAQ_ID from TFaq))");
        GLOBAL.SqlExecute("delete from TLoggingData where LOGGINGDATA_ID in (select LOGGINGDATA_ID from TLoggingData, TLoggingTable where LOGGINGDATA_ACTION <> 3 and LOGGINGDATA_TABLE_ID = LOGGINGTABLE_ID and LOGGINGTABLE_NAME = 'TDownload' and LOGGINGDATA_ENTITY_ID not in (select DOWNLOAD_ID from TDownload))");
        GLOBAL.SqlExecute("delete from TLoggingData where LOGGINGDATA_ID in (select LOGGINGDATA_ID from TLoggingData, TLoggingTable where LOGGINGDATA_ACTION <> 3 and LOGGINGDATA_TABLE_ID = LOGGINGTABLE_ID and LOGGINGTABLE_NAME = 'TAttachment' and LOGGINGDATA_ENTITY_ID not in (select ATTACHMENT_ID from TAttachment))");
        GLOBAL.SqlExecute("delete from TLoggingData where LOGGINGDATA_ID in (select LOGGINGDATA_ID from TLoggingData, TLoggingTable where LOGGINGDATA_ACTION <> 3 and LOGGINGDATA_TABLE_ID = LOGGINGTABLE_ID and LOGGINGTABLE_NAME = 'TComment' and LOGGINGDATA_ENTITY_ID not in (select COMMENT_ID from TComment))");
    }

    /// <summary>
    /// Applies each enabled TRule to the change log in TLoggingData. It selects the logged changes
    /// a rule matches, then for each one may create a ticket, order or job, update the target row,
    /// reassign a ticket and send a templated e-mail. Completed actions are ORed into
    /// LOGGINGDATA_FLAGS together with a processed date. The selection skips rows that already
    /// carry all of the rule's masked action bits, so a change is picked up again on later runs
    /// until those bits are set.
    /// </summary>
    protected string ProcessRules(OleDbConnection conn)
    {
        GLOBAL.LogMsg("-- ProcessRules 0 --");

        try
        {
            // Only rules with bit 1 of RULE_FLAGS set are read, ordered by org unit; MakeBitand
            // builds the text of that bit test.
            OleDbCommand Cmd2 = new OleDbCommand("select * from TRule where " + GLOBAL.MakeBitand("RULE_FLAGS", 1, 1) + " order by RULE_ORGUNIT_ID", conn);
            OleDbDataReader Data2 = Cmd2.ExecuteReader();

            while (Data2.Read())
            {
                string sRuleName = GLOBAL.GetObjectString(Data2["RULE_NAME"]);

                GLOBAL.LOGMSG("RuleName: " + sRuleName);

                int nSrcTableID = GLOBAL.GetObjectInt(Data2["RULE_SRC_TABLE_ID"]);
                int nSrcActionFlags = GLOBAL.GetObjectInt(Data2["RULE_SRC_ACTION_FLAGS"]);
                int nSrcColumnsUpdated = GLOBAL.GetObjectInt(Data2["RULE_SRC_COLUMNSUPDATED"]);
                // A table name becomes a column prefix by dropping the first character and
                // upper-casing the rest, e.g. "TTicket" gives "TICKET", so columns are addressed
                // as TICKET_ID and TICKET_ORGUNIT_ID. An empty table name gives an empty prefix.
                string sSrcTable = GLOBAL.SqlGetString("select LOGGINGTABLE_NAME from TLoggingTable where LOGGINGTABLE_ID = " + nSrcTableID.ToString());
                string sSrcColPrefix = "";

                if (sSrcTable.Length > 0)
                    sSrcColPrefix = sSrcTable.Substring(1).ToUpper();

                int nDestActionFlags = GLOBAL.GetObjectInt(Data2["RULE_DEST_ACTION_FLAGS"]);
                int nDestActionFlags2 = nDestActionFlags;

                // nDestActionFlags drops bits 0x10, 0x80 and the sign bit, and is used only in the
                // already-processed filter of the change query. nDestActionFlags2 keeps the full
                // value for deciding which actions to take.
                nDestActionFlags &= 0x7FFFFF6F;
                
                int nDestTableID = GLOBAL.GetObjectInt(Data2["RULE_DEST_TABLE_ID"]);
                int nDestTemplateID = GLOBAL.GetObjectInt(Data2["RULE_TEMPLATE_ID"]);
                int nDestUserID = GLOBAL.GetObjectInt(Data2["RULE_DEST_USER_ID"]);
                int nDestTeamID = GLOBAL.GetObjectInt(Data2["RULE_DEST_TEAM_ID"]);
                string sSrcSql = Convert.ToString(Data2["RULE_SRC_SQL"]);

                sSrcSql = sSrcSql.Replace("\r\n", " ");

                string sDestTable = GLOBAL.SqlGetString("select LOGGINGTABLE_NAME from TLoggingTable where LOGGINGTABLE_ID = " + nDestTableID.ToString());
                string sDestColPrefix = "";

                if (sDestTable.Length > 1)
                    sDestColPrefix = sDestTable.Substring(1).ToUpper();

                string sDestSql = Convert.ToString(Data2["RULE_DEST_SQL"]);

                sDestSql = sDestSql.Replace("\r\n", " ");

                int nOrgUnitID = GLOBAL.GetObjectInt(Data2["RULE_ORGUNIT_ID"]);
                string sOrgUnitCmd = "";

                // When the rule names an org unit, only changes to that org unit's entities match.
                // Comments and attachments are matched through the vComment and vAttachment views;
                // other tables are matched through their own <prefix>_ORGUNIT_ID column.
                if (nOrgUnitID > 0)
                {
                    if (sSrcTable == "TComment")
                        sOrgUnitCmd = " and LOGGINGDATA_ENTITY_ID in (select COMMENT_ID from vComment where ORGUNIT_ID = " + nOrgUnitID.ToString() + ")";
                    else if (sSrcTable == "TAttachment")
                        sOrgUnitCmd = " and LOGGINGDATA_ENTITY_ID in (select ATTACHMENT_ID from vAttachment where ORGUNIT_ID = " + nOrgUnitID.ToString() + ")";
                    else
                        sOrgUnitCmd = " and LOGGINGDATA_ENTITY_ID in (select " + sSrcColPrefix + "_ID from " + sSrcTable + " where " + sSrcColPrefix + "_ORGUNIT_ID = " + nOrgUnitID.ToString() + ")";
                }

                string sDateCmd = "";
                object oDateStart = Data2["RULE_DATESTART"];

                // The rule's start and end dates bound LOGGINGDATA_DATE as yyyymmdd text read with
                // CONVERT style 102; e.g. month 3, day 7 ends the text with "0307". The time of
                // day is dropped from both bounds.
                if (oDateStart != System.DBNull.Value)
                {
                    DateTime dt = (DateTime)oDateStart;
                    
                    sDateCmd += " and LOGGINGDATA_DATE >= CONVERT(DATETIME, '" 
                        + String.Format("{0:0000}", dt.Year) 
                        + String.Format("{0:00}", dt.Month) 
                        + String.Format("{0:00}", dt.Day) + "', 102)";
                }

                object oDateEnd = Data2["RULE_DATEEND"];

                if (oDateEnd != System.DBNull.Value)
                {
                    DateTime dt = (DateTime)oDateEnd;

                    sDateCmd += " and LOGGINGDATA_DATE <= CONVERT(DATETIME, '"
                        + String.Format("{0:0000}", dt.Year)
                        + String.Format("{0:00}", dt.Month)
                        + String.Format("{0:00}", dt.Day) + "', 102)";
                }

                string sSql = "";

                if (nSrcActionFlags > 0)
                {
                    string sAnd = " and (";
                    string sOr = "";

                    if ((nSrcActionFlags & (int)GLOBAL.LOG_ACTION.INSERT) > 0)
                    {
                        sAnd += " (LOGGINGACTION_FLAGS & " + ((int)GLOBAL.LOG_ACTION.INSERT).ToString() + ") = " + ((int)GLOBAL.LOG_ACTION.INSERT).ToString();
                        sOr = " or ";
                    }

                    if ((nSrcActionFlags & (int)GLOBAL.LOG_ACTION.UPDATE) > 0)
                    {
                        sAnd += sOr;
                        sAnd += " ((LOGGINGACTION_FLAGS & " + ((int)GLOBAL.LOG_ACTION.UPDATE).ToString() + ") = " + ((int)GLOBAL.LOG_ACTION.UPDATE).ToString();

                        // A non-zero nSrcColumnsUpdated narrows update matches to changes whose
                        // LOGGINGDATA_COLUMNS_UPDATED shares at least one bit with it; 0 accepts
                        // any update.
                        if (nSrcColumnsUpdated > 0)
                        {
                            if (nSrcColumnsUpdated == 786432)
                            {
                                sAnd += " and ((LOGGINGDATA_COLUMNS_UPDATED & " + "524288) > 0 or (LOGGINGDATA_COLUMNS_UPDATED & 262144) > 0)";
                            }
                            else
                            {
                                sAnd += " and (LOGGINGDATA_COLUMNS_UPDATED & " + nSrcColumnsUpdated.ToString() + ") > 0";
                            }
                        }

                        sOr = " or ";

                        sAnd += ")";
                    }

                    if ((nSrcActionFlags & (int)GLOBAL.LOG_ACTION.DELETE) > 0)
                    {
                        sAnd += sOr + " (LOGGINGACTION_FLAGS & " + ((int)GLOBAL.LOG_ACTION.DELETE).ToString() + ") = " + ((int)GLOBAL.LOG_ACTION.DELETE).ToString();
                        sOr = " or ";
                    }
               

                    sAnd += ") ";

                    string sCmd2 = "";

                    // Source SQL that starts with "select " is used as a subquery returning entity
                    // ids. Anything else becomes a WHERE condition on the source table, e.g.
                    // "TICKET_STATUS_ID = 1" turns into "select TICKET_ID from TTicket where
                    // TICKET_STATUS_ID = 1". The test is case-sensitive and only matches at
                    // position 0.
                    if (sSrcSql.Length > 0)
                    {
                        if (sSrcSql.IndexOf("select ") == 0)
                            sCmd2 = " and LOGGINGDATA_ENTITY_ID in (" + sSrcSql + ")";
                        else
                            sCmd2 = " and LOGGINGDATA_ENTITY_ID in (select " + sSrcColPrefix + "_ID from " + sSrcTable + " where " + sSrcSql + ")";
                    }

                    // The query joins each change to its table, action and entity type, and keeps
                    // actions whose bit is allowed. It skips rows whose LOGGINGDATA_FLAGS already
                    // hold every bit of the masked destination flags. Ordering by entity type,
                    // entity id and date puts all changes of one entity next to each other, which
                    // the duplicate test below relies on.
                    sSql = "select LOGGINGDATA_ID, LOGGINGTABLE_NAME, LOGGINGDATA_ENTITY_ID, ENTITYTYPE_FLAG from TLoggingData, TLoggingTable, TLoggingAction, TEntityType where LOGGINGDATA_TABLE_ID = " 
                        + nSrcTableID.ToString() + " and ENTITYTYPE_NAME = LOGGINGTABLE_NAME and LOGGINGTABLE_ID = LOGGINGDATA_TABLE_ID and LOGGINGACTION_ID = LOGGINGDATA_ACTION and (LOGGINGDATA_ACTION & LOGGINGACTION_FLAGS) > 0 and (LOGGINGDATA_FLAGS & " 
                        + nDestActionFlags.ToString() + ") <> " + nDestActionFlags.ToString() + sAnd + sCmd2 + sOrgUnitCmd + sDateCmd + " order by ENTITYTYPE_FLAG, LOGGINGDATA_ENTITY_ID, LOGGINGDATA_DATE";
                }
                else
                {
                    // Raw source SQL must return a column named <prefix>_ID, which is read below.
                    // Its rows carry no change-log id, so the flag writes guarded by
                    // nSrcActionFlags are skipped for them.
                    sSql = sSrcSql;
                }

                int nPrevEntityID = 0;
                int nPrevEntityTypeFlag = 0;

                GLOBAL.LOGMSG(sSql);

                OleDbCommand Cmd3 = new OleDbCommand(sSql, conn);
                OleDbDataReader Data3 = Cmd3.ExecuteReader();

                while (Data3.Read())
                {
                    bool bSetDestFlags = true;
                    int nLoggingDataID = 0;
                    int nLoggingDataEntityID = 0;
                    int nEntityTypeFlag = 0;
                    string sColumnsUpdated = "";

                    if (nSrcActionFlags > 0)
                    {
                        nLoggingDataID = GLOBAL.GetObjectInt(Data3["LOGGINGDATA_ID"]);
                        nLoggingDataEntityID = GLOBAL.GetObjectInt(Data3["LOGGINGDATA_ENTITY_ID"]);
                        nEntityTypeFlag = GLOBAL.GetObjectInt(Data3["ENTITYTYPE_FLAG"]);

                        string str = String.Format("{0:00000000}/{1:00000000}/{2:00000000}", nLoggingDataID, nLoggingDataEntityID, nEntityTypeFlag);

                        GLOBAL.LOGMSG(str);

                        // The names of the updated columns, used for %COLUMNSUPDATED%, are fetched
                        // only when the rule watches updates alone. With mixed action flags, the
                        // placeholder is replaced by an empty string.
                        if (nSrcActionFlags == (int)GLOBAL.LOG_ACTION.UPDATE)
                        {
                            sColumnsUpdated = GLOBAL.ConvertTableColumnsToNames(nEntityTypeFlag, GLOBAL.SqlGetString("select dbo.fGetColumnsUpdated(LOGGINGTABLE_NAME, LOGGINGDATA_COLUMNS_UPDATED) from TLoggingData, TLoggingTable where LOGGINGTABLE_ID = LOGGINGDATA_TABLE_ID and LOGGINGDATA_ID = " + nLoggingDataID.ToString()));
                        }

                        // A change that follows another change of the same entity id and type is
                        // treated as a duplicate. With bSetDestFlags false, the send step counts
                        // as done without sending, so this change's flags are still set. A row
                        // without a change-log id is handled the same way.
                        if (nLoggingDataID == 0 || (nPrevEntityID == nLoggingDataEntityID && nPrevEntityTypeFlag == nEntityTypeFlag))
                        {
                            bSetDestFlags = false;
                        }
                    }
                    else
                    {
                        // Raw-SQL rules read the entity id from the <prefix>_ID column and look up
                        // the entity type by the source table name.
                        nLoggingDataEntityID = GLOBAL.GetObjectInt(Data3[sSrcColPrefix + "_ID"]);
                        nEntityTypeFlag = GLOBAL.SqlGetNumber("select ENTITYTYPE_FLAG from TEntityType where ENTITYTYPE_NAME = '" + sSrcTable + "'");
                     
                        string str = String.Format("{0:00000000}/{1:00000000}", nLoggingDataEntityID, nEntityTypeFlag);

                        GLOBAL.LOGMSG(str);
                    }

                    GLOBAL.LOGMSG("EntityTypeAndID: " + nEntityTypeFlag.ToString() + "/" + nLoggingDataEntityID.ToString());

                    // These values are kept for the duplicate test on the next row. Only
                    // consecutive rows are compared, which is why the query sorts by entity.
                    nPrevEntityID = nLoggingDataEntityID;
                    nPrevEntityTypeFlag = nEntityTypeFlag;

                    int nSetOrAddFlags = 0;

                    // ADD_TICKET creates a ticket, order or job, depending on the destination
                    // table. For e-mail sources, the new record takes the e-mail's id and date and
                    // a user id from GLOBAL.AddUser given the sender's address and name. For other
                    // sources, the id argument is 0, the user is 0 and the date is now.
                    if ((nDestActionFlags2 & (int)GLOBAL.RULE_FLAGS.ADD_TICKET) == (int)GLOBAL.RULE_FLAGS.ADD_TICKET)
                    {
                        int nNewEntityID = 0;
                        int nUserID = 0;
                        DateTime dt2 = System.DateTime.Now;

                        if (sSrcTable == "TEmail")
                        {
                            nNewEntityID = nLoggingDataEntityID;

                            string sCmd3 = "select * from TEmail where EMAIL_ID = " + nNewEntityID.ToString();

                            OleDbCommand Cmd4 = new OleDbCommand(sCmd3, conn);
                            OleDbDataReader Data4 = Cmd4.ExecuteReader();

                            if (Data4.Read())
                            {
                                dt2 = Convert.ToDateTime(Data4["EMAIL_DATE"]);
                                nUserID = GLOBAL.AddUser(GLOBAL.GetObjectString(Data4["EMAIL_FROMEMAIL"]), "", GLOBAL.GetObjectString(Data4["EMAIL_FROMNAME"]), "", "", 0, 1, (int)GLOBAL.USER_TYPE.HELPDESK, nOrgUnitID);
                                int nCustomerID = GLOBAL.GetObjectInt(Data4["EMAIL_CUSTOMER_ID"]);
                            }

                            Data4.Close();
                        }

                        // Only one of n1, n2 and n3 can be set, because the table name matches a
                        // single branch. Any positive id marks the change with ADD_TICKET.
                        if (sDestTable == "TTicket" || sDestTable == "TOrder" || sDestTable == "TJob")
                        {
                            int n1 = 0;

                            if (sDestTable == "TTicket")
                                n1 = GLOBAL.AddTicket(nNewEntityID, 1, nUserID, nOrgUnitID, "", "", dt2);

                            int n2 = 0;

                            if (sDestTable == "TOrder")
                                n2 = GLOBAL.AddOrder(nNewEntityID, nUserID, 0, nOrgUnitID, 0, "", 0, 0, 0, "", "", dt2);

                            int n3 = 0;

                            if (sDestTable == "TJob")
                                n3 = GLOBAL.AddJob(nNewEntityID, 1, nUserID, nOrgUnitID, "", "", dt2);

                            if (n1 > 0 || n2 > 0 || n3 > 0)
                            {
                                nSetOrAddFlags |= (int)GLOBAL.RULE_FLAGS.ADD_TICKET;

                                GLOBAL.SqlExecute("update TLoggingData set LOGGINGDATA_FLAGS = (LOGGINGDATA_FLAGS | " + nSetOrAddFlags.ToString() + ") , LOGGINGDATA_DATEPROCESSED = GETDATE() where LOGGINGDATA_ID = ", nLoggingDataID);
                            }
                        }
                    }

                    // SET_TICKET counts as done as soon as it is reached, before any update runs,
                    // so it is included in every later flag write for this change.
                    if ((nDestActionFlags2 & (int)GLOBAL.RULE_FLAGS.SET_TICKET) == (int)GLOBAL.RULE_FLAGS.SET_TICKET)
                    {
                        nSetOrAddFlags |= (int)GLOBAL.RULE_FLAGS.SET_TICKET;

                        if (sDestSql.Length > 0)
                        {
                            string sCmd = " and (" + sDestSql;

                            // The SET list also becomes a guard so the update only runs when some
                            // value differs. With source and destination TTicket and entity 15,
                            // "TICKET_STATUS_ID = 3, TICKET_TEAM_ID = 2" gives "update TTicket set
                            // TICKET_STATUS_ID = 3, TICKET_TEAM_ID = 2 where TICKET_ID = 15 and
                            // (TICKET_STATUS_ID <> 3 or  TICKET_TEAM_ID <> 2)". Every "=" and ","
                            // in the text is replaced, so the list must contain no other equals
                            // signs or commas.
                            sCmd = sCmd.Replace("=", "<>");
                            sCmd = sCmd.Replace(",", " or ");
                            sCmd = sCmd + ")";

                            string sCmd2 = "update " + sDestTable + " set " + sDestSql + " where " + sSrcColPrefix + "_ID = " + nLoggingDataEntityID.ToString() + sCmd;

                            GLOBAL.LogMsg(sCmd2);

                            GLOBAL.SqlExecute(sCmd2);
                        }

                        // The admin and team reassignment below targets the destination table, or
                        // the source table when the rule has none. It applies only when that table
                        // is TTicket, and uses the change's entity id as the ticket id.
                        string sTempTable = sDestTable;

                        if (sDestTable.Length == 0)
                            sTempTable = sSrcTable;

                        if (nDestUserID > 0 && sTempTable == "TTicket")
                            GLOBAL.SqlExecute("update TTicket set TICKET_ADMIN_ID = " + nDestUserID.ToString() + " where TICKET_ID = " + nLoggingDataEntityID.ToString());

                        if (nDestTeamID > 0 && sTempTable == "TTicket")
                            GLOBAL.SqlExecute("update TTicket set TICKET_TEAM_ID = " + nDestTeamID.ToString() + " where TICKET_ID = " + nLoggingDataEntityID.ToString());

                        // The flags are read, ORed and written back as one number, so bits set
                        // earlier by this or other rules stay in place.
                        if (nSrcActionFlags > 0)
                        {
                            int n = GLOBAL.SqlGetNumber("select LOGGINGDATA_FLAGS from TLoggingData where LOGGINGDATA_ID = " + nLoggingDataID.ToString());
                            n |= nSetOrAddFlags;

                            GLOBAL.SqlExecute("update TLoggingData set LOGGINGDATA_FLAGS = " + n.ToString() + " , LOGGINGDATA_DATEPROCESSED = GETDATE() where LOGGINGDATA_ID = ", nLoggingDataID);
                        }
                    }

                    // Any one of the five SEND_MAIL_TO bits starts the mail step. Recipients from
                    // several sources are collected into one dictionary keyed by address, so each
                    // address appears once in the To list.
                    if ((nDestActionFlags2 & (int)GLOBAL.RULE_FLAGS.SEND_MAIL_TO_ADMIN) == (int)GLOBAL.RULE_FLAGS.SEND_MAIL_TO_ADMIN ||
                        (nDestActionFlags2 & (int)GLOBAL.RULE_FLAGS.SEND_MAIL_TO_CREATOR) == (int)GLOBAL.RULE_FLAGS.SEND_MAIL_TO_CREATOR ||
                        (nDestActionFlags2 & (int)GLOBAL.RULE_FLAGS.SEND_MAIL_TO_USER) == (int)GLOBAL.RULE_FLAGS.SEND_MAIL_TO_USER ||
                        (nDestActionFlags2 & (int)GLOBAL.RULE_FLAGS.SEND_MAIL_TO_TEAM) == (int)GLOBAL.RULE_FLAGS.SEND_MAIL_TO_TEAM || 
                        (nDestActionFlags2 & (int)GLOBAL.RULE_FLAGS.SEND_MAIL_TO_DEPARTMENT) == (int)GLOBAL.RULE_FLAGS.SEND_MAIL_TO_DEPARTMENT)
                    {
                        if (nDestTemplateID == 0)
                        {
                            GLOBAL.LogMsg("Warning: Send mail is required but no template is assigned - Rule name:" + sRuleName);    
                        }

                        string sSubject = "";
                        string sBody = "";
                        string sTo = "";

                        // If no template row is found, the body stays empty and the send step
                        // below does nothing. Template bodies are stored as bytes and decoded with
                        // the system default code page.
                        OleDbCommand Cmd4 = new OleDbCommand("select * from TTemplate where TEMPLATE_ID = " + nDestTemplateID.ToString(), conn);
                        OleDbDataReader Data4 = Cmd4.ExecuteReader();

                        if (Data4.Read())
                        {
                            object o = Data4["TEMPLATE_BODY"];

                            if (o != System.DBNull.Value)
                                sBody = System.Text.Encoding.Default.GetString((byte[])o);

                            sSubject = Convert.ToString(Data4["TEMPLATE_SUBJECT"]);
                        }

                        Data4.Close();

                        // The changed entity's own row fills %COLUMN% placeholders first. Because
                        // Replace consumes a placeholder, values filled here win over the same
                        // placeholder filled later.
                        Cmd4 = new OleDbCommand("select * from " + sSrcTable + " where " + sSrcColPrefix + "_ID = " + nLoggingDataEntityID.ToString(), conn);
                        Data4 = Cmd4.ExecuteReader();

                        if (Data4.Read())
                        {
                            ReplaceEntityValues(nOrgUnitID, nLoggingDataEntityID, conn, Data4, sSrcTable, "", ref sSubject, ref sBody);
                        }

                        Data4.Close();

                        sBody = sBody.Replace("%COLUMNSUPDATED%", sColumnsUpdated);
                        sSubject = sSubject.Replace("%COLUMNSUPDATED%", sColumnsUpdated);

                        int nParentEntityTypeFlag = 0;

                        // For ATTACHMENT_DESCRIPTION_EMAIL, the source row points to a parent
                        // through its <prefix>_ENTITY_ID and <prefix>_ENTITYTYPE_FLAG columns. The
                        // parent is looked up in the destination table, its columns fill the
                        // remaining placeholders, and recipients are later taken from the parent's
                        // entries.
                        if ((nDestActionFlags2 & (int)GLOBAL.RULE_FLAGS.ATTACHMENT_DESCRIPTION_EMAIL) > 0)
                        {
                            nParentEntityTypeFlag = GLOBAL.SqlGetNumber("select ENTITYTYPE_FLAG from TEntityType where ENTITYTYPE_NAME = '" + sDestTable + "'");
                            int nParentID = GLOBAL.SqlGetNumber("select " + sSrcColPrefix + "_ENTITY_ID from " + sSrcTable + " where " + sSrcColPrefix + "_ID = " + nLoggingDataEntityID.ToString() + " and " + sSrcColPrefix + "_ENTITYTYPE_FLAG = " + nParentEntityTypeFlag.ToString());

                             Cmd4 = new OleDbCommand("select * from " + sDestTable + " where " + sDestColPrefix + "_ID = " + nParentID.ToString(), conn);
                             Data4 = Cmd4.ExecuteReader();

                            if (Data4.Read())
                            {
                                ReplaceEntityValues(nOrgUnitID, nLoggingDataEntityID, conn, Data4, sDestTable, "", ref sSubject, ref sBody);
                            }

                            Data4.Close();
                        }

                        Dictionary<string, int> ht = new Dictionary<string, int>();

                        sSql = "select distinct * from vEntityEmailFrom where ENTITY_ID = " + nLoggingDataEntityID.ToString();

                        // With GLOBAL.m_bBeta set, comment and attachment changes are matched by
                        // child type and id instead. " ENTITY_ID ", with both spaces, is replaced,
                        // so "where ENTITY_ID = 15" becomes "where  CHILD_ENTITYTYPE_FLAG = <type>
                        // and CHILD_TABLE_ID = 15".
                        if(GLOBAL.m_bBeta)
                        {
                            if (sSrcTable.CompareTo("TComment") == 0 || sSrcTable.CompareTo("TAttachment") == 0)
                            {
                                string sExtra = "";

                                if (sSrcTable.CompareTo("TComment") == 0)
                                    sExtra = " CHILD_ENTITYTYPE_FLAG = " + ((int)GLOBAL.ENTITYTYPE.COMMENT).ToString() + " and CHILD_TABLE_ID ";

                                if (sSrcTable.CompareTo("TAttachment") == 0)
                                    sExtra = " CHILD_ENTITYTYPE_FLAG = " + ((int)GLOBAL.ENTITYTYPE.ATTACHMENT).ToString() + " and CHILD_TABLE_ID ";

                                sSql = sSql.Replace(" ENTITY_ID ", sExtra);
                            }
                        }

                        if ((nDestActionFlags2 & (int)GLOBAL.RULE_FLAGS.ATTACHMENT_DESCRIPTION_EMAIL) > 0)
                        {
                            sSql = sSql + " and ENTITYTYPE_FLAG = " + nParentEntityTypeFlag.ToString() + " and PARENTTABLE = 1";
                        }
                        else
                        {
                            sSql = sSql + " and ENTITYTYPE_FLAG = " + nEntityTypeFlag.ToString() + " and PARENTTABLE = 0";
                        }

                        // Choice of ENTITYUSER: SEND_MAIL_TO_USER alone selects 0; together with
                        // SEND_MAIL_TO_CREATOR it selects 0 or 1; without SEND_MAIL_TO_USER it
                        // selects 1.
                        if ((nDestActionFlags2 & (int)GLOBAL.RULE_FLAGS.SEND_MAIL_TO_USER) > 0)
                        {
                            if ((nDestActionFlags2 & (int)GLOBAL.RULE_FLAGS.SEND_MAIL_TO_USER) > 0 && (nDestActionFlags2 & (int)GLOBAL.RULE_FLAGS.SEND_MAIL_TO_CREATOR) > 0)
                                sSql = sSql + @" and (ENTITYUSER = 0 or ENTITYUSER = 1)";
                            else
                                sSql = sSql + @" and ENTITYUSER = 0";

                        }
                        else
                            sSql = sSql + @" and ENTITYUSER = 1";

                        GLOBAL.LOGMSG(sSql);

                        Cmd4 = new OleDbCommand(sSql, conn);
                        Data4 = Cmd4.ExecuteReader();

                        // Empty addresses are dropped, and the first user id seen for an address
                        // is kept.
                        while (Data4.Read())
                        {
                            string sMemberEmail = GLOBAL.GetObjectString(Data4["EMAIL"]);

                            if (sMemberEmail.Length > 0 && !ht.ContainsKey(sMemberEmail))
                            {
                                int nMemberUserID = GLOBAL.GetObjectInt(Data4["USER_ID"]);
                                ht.Add(sMemberEmail, nMemberUserID);
                            }
                        }

                        Data4.Close();

                        if ((nDestActionFlags2 & (int)GLOBAL.RULE_FLAGS.SEND_MAIL_TO_DEPARTMENT) == (int)GLOBAL.RULE_FLAGS.SEND_MAIL_TO_DEPARTMENT)  // must be after getting ht users
                        {
                            sSql =
                                @"select distinct u.USER_EMAIL, u.USER_ID from TUser u 
                                inner join TDepartmentMember d1 on (d1.DEPARTMENTMEMBER_FLAGS & 1) = 1 and d1.DEPARTMENTMEMBER_USER_ID = USER_ID
                                inner join vEntityEmailFrom v on ENTITY_ID = " + nLoggingDataEntityID.ToString() + " and ENTITYTYPE_FLAG = " + nEntityTypeFlag.ToString() + " and PARENTTABLE = 0 and ENTITYUSER = 1 " +
                                @"inner join TDepartmentMember d2 on (d2.DEPARTMENTMEMBER_FLAGS & 1) = 0 and d2.DEPARTMENTMEMBER_USER_ID = v.USER_ID
                                where d1.DEPARTMENTMEMBER_DEPARTMENT_ID = d2.DEPARTMENTMEMBER_DEPARTMENT_ID";

                            GLOBAL.SqlGetStringIntMap(sSql, "USER_EMAIL", "USER_ID", ref ht, false);
                        }

                        // The rule's fixed user and team addresses are added with user id 0. An
                        // address that is already present keeps its earlier entry.
                        if (nDestUserID > 0)
                        {
                            string sMemberEmail = GLOBAL.SqlGetString("select distinct USER_EMAIL from TUser where USER_ID = " + nDestUserID.ToString());

                            if (sMemberEmail.Length > 0 && !ht.ContainsKey(sMemberEmail))
                            {
                                ht.Add(sMemberEmail, 0);
                            }
                        }

                        ArrayList al = new ArrayList();

                        // The teams to mail are the rule's fixed team plus, for SEND_MAIL_TO_TEAM,
                        // the team stored on the changed entity. For each team, its own address
                        // and its members with USER_STATUS bit 1 are added, and a team address
                        // already present is not added again.
                        if (nDestTeamID > 0)
                            al.Add(nDestTeamID);

                        if ((nDestActionFlags2 & (int)GLOBAL.RULE_FLAGS.SEND_MAIL_TO_TEAM) == (int)GLOBAL.RULE_FLAGS.SEND_MAIL_TO_TEAM)
                        {
                            int n = GLOBAL.SqlGetNumber("select " + sSrcColPrefix + "_TEAM_ID from " + sSrcTable + " where " + sSrcColPrefix + "_ID = " + nLoggingDataEntityID.ToString());
                            al.Add(n);
                        }       

                        foreach (int n in al)
                        {
                            string sMemberEmail = GLOBAL.SqlGetString("select TEAM_EMAIL from TTeam where TEAM_ID = " + n.ToString());

                            if (sMemberEmail.Length > 0 && !ht.ContainsKey(sMemberEmail))
                            {
                                ht.Add(sMemberEmail, 0);
                            }

                            GLOBAL.SqlGetStringIntMap("select TEAMMEMBER_USER_ID, USER_EMAIL from TTeamMember, TUser where " + GLOBAL.MakeBitand("USER_STATUS", 1, 1) +
                                " and TEAMMEMBER_USER_ID = USER_ID and TEAMMEMBER_TEAM_ID = " + n.ToString(), "USER_EMAIL", "TEAMMEMBER_USER_ID", ref ht, false);
                        }

                        // Addresses are joined with "; ", e.g. two addresses A and B give "A; B";
                        // SendEmail splits the list again.
                        foreach (KeyValuePair<string, int> kp in ht)
                        {
                            if (sTo.Length > 0)
                                sTo += "; ";

                            sTo += kp.Key;
                        }

                        bool bSet = false;

                        if (sTo.Length > 0)
                        {
                            if (sBody.Length > 0)
                            {
                                if (m_bLog)
                                {
                                    string s1 = sTo + " - " + sSubject;
                                    GLOBAL.LogMsg(s1);
                                }

                                // A duplicate change skips the send but counts it as sent, so its
                                // flags are set the same way as the first change's.
                                if (bSetDestFlags)
                                {
                            	    bSet = SendEmail(nOrgUnitID, sTo, sBody, sSubject);
                                }
                                else
                                {
                                    bSet = true;
                                }

                                // Mail bits are written only when the send counted as done. A
                                // failed send leaves them clear, so the change is selected again
                                // on the next run.
                                if (bSet)
                                {
                                    if ((nDestActionFlags2 & (int)GLOBAL.RULE_FLAGS.SEND_MAIL_TO_USER) > 0)
                                        nSetOrAddFlags |= (int)GLOBAL.RULE_FLAGS.SEND_MAIL_TO_USER;

                                    if ((nDestActionFlags2 & (int)GLOBAL.RULE_FLAGS.SEND_MAIL_TO_CREATOR) > 0)
                                        nSetOrAddFlags |= (int)GLOBAL.RULE_FLAGS.SEND_MAIL_TO_CREATOR;                                  

                                    if ((nDestActionFlags2 & (int)GLOBAL.RULE_FLAGS.SEND_MAIL_TO_ADMIN) > 0)
                                        nSetOrAddFlags |= (int)GLOBAL.RULE_FLAGS.SEND_MAIL_TO_ADMIN;

                                    if ((nDestActionFlags2 & (int)GLOBAL.RULE_FLAGS.SEND_MAIL_TO_DEPARTMENT) > 0)
                                        nSetOrAddFlags |= (int)GLOBAL.RULE_FLAGS.SEND_MAIL_TO_DEPARTMENT;

                                    if (nSrcActionFlags > 0)
                                    {
                                        int n = GLOBAL.SqlGetNumber("select LOGGINGDATA_FLAGS from TLoggingData where LOGGINGDATA_ID = " + nLoggingDataID.ToString());
                                        n |= nSetOrAddFlags;

                                        GLOBAL.SqlExecute("update TLoggingData set LOGGINGDATA_FLAGS = " + n.ToString() + " , LOGGINGDATA_DATEPROCESSED = GETDATE() where LOGGINGDATA_ID = ", nLoggingDataID);
                                    }
                                }
                            }
                        }
                        else
                        {
                            // When there are no recipients, only the change, entity and type ids
                            // are logged, as eight-digit zero-padded numbers. The mail bits stay
                            // clear.
                            string s = String.Format("{0:00000000}/{1:00000000}/{2:00000000}", nLoggingDataID, nLoggingDataEntityID, nEntityTypeFlag);
                            GLOBAL.LogMsg("Warning: The entity has no user to send email: " + s);
                        }
                    }
                }

                Data3.Close();
            }

            Data2.Close();
        }
        catch(Exception ex)
        {
            // An exception anywhere ends the run for all remaining rules. It is logged, and the
            // method still reports "Rules OK".
            GLOBAL.LogMsg("ProcessRules: " + ex.Message.ToString());
        }

        GLOBAL.LogMsg("-- ProcessRules 1 --");

        return "Rules OK\r\n";
    }

    /// <summary>
    /// Fills %COLUMN_NAME% placeholders in a subject and body from the current row of r2, reading
    /// sTable's column list from the database schema. For user and admin id columns it recurses
    /// into the referenced TUser rows. Afterwards it fills %HELPDESKADDRESS% and %DATE% and returns
    /// true. Errors in the column pass are logged, and the rest still runs.
    /// </summary>
    protected bool ReplaceEntityValues(
        int nOrgUnitID, int nEntityID, OleDbConnection conn, OleDbDataReader r2, 
        string sTable, string sPrefix, ref string sSubject, ref string sBody)
    {
        try
        {
            if (sTable == "TTicket")
            {
                // %ORDER% is the ticket's position among status-1 tickets of the same org unit,
                // ranked by TICKET_NUMBER. With three such tickets numbered lower, it becomes "4".
                string sOrderNumber = GLOBAL.SqlGetString("select (count(*) + 1) from TTicket where TICKET_STATUS_ID = 1 and TICKET_ORGUNIT_ID = " + nOrgUnitID.ToString() + " and TICKET_NUMBER < (select TICKET_NUMBER from TTicket where TICKET_ID = " + nEntityID.ToString() + ")");

                sBody = sBody.Replace("%ORDER%", sOrderNumber);
                sSubject = sSubject.Replace("%ORDER%", sOrderNumber);
            }

            OleDbCommand Cmd3 = null;

            // Column names and types come from user_tab_columns, with the table name upper-cased,
            // when GLOBAL.m_bOracle is set, and from INFORMATION_SCHEMA.COLUMNS otherwise.
            if (GLOBAL.m_bOracle == true)
                Cmd3 = new OleDbCommand("select COLUMN_NAME, DATA_TYPE from user_tab_columns where TABLE_NAME = UPPER('" + sTable + "')", conn);
            else
                Cmd3 = new OleDbCommand("select COLUMN_NAME, DATA_TYPE FROM INFORMATION_SCHEMA.COLUMNS where TABLE_NAME = '" + sTable + "'", conn);

            OleDbDataReader Data3 = Cmd3.ExecuteReader();

            while (Data3.Read())
            {
                string sColumn = Convert.ToString(Data3["COLUMN_NAME"]);
                string sColDataType = Convert.ToString(Data3["DATA_TYPE"]);
                string sValue = "";

                // The listed columns hold bytes and are decoded with the system default code page;
                // a NULL leaves the value empty.
                if (sColumn == "ANNOUNCEMENT_BODY" || 
                    sColumn == "ATTACHMENT_DATA" ||
                    sColumn == "ATTRIBUTEFILE_DATA" ||
                    sColumn == "FILE_DATA" ||
                    sColumn == "INVOICEFILE_DATA" ||
                    sColumn == "USAGEFILE_DATA" ||
                    sColumn == "EMAIL_BODY" || 
                    sColumn == "FAQ_PROBLEMDESC" || 
                    sColumn == "FAQ_RESOLUTIONDESC" || 
                    sColumn == "JOB_BODY" || 
                    sColumn == "RESOLUTION_BODY" || 
                    sColumn == "TEMPLATE_BODY" || 
                    sColumn == "TICKET_BODY")
                {
                    object o = r2[sColumn];

                    if (o != System.DBNull.Value)
                        sValue = System.Text.Encoding.Default.GetString((byte[])o);
                }
                else if (sColDataType == "datetime" || sColDataType == "DATE")
                {
                    // Dates are formatted by GLOBAL.GetObjectDate for both the "datetime" and the
                    // "DATE" type names. Other types go through Convert.ToString, which turns a
                    // database NULL into an empty string.
                    sValue = GLOBAL.GetObjectDate(r2[sColumn]);
                }
                else
                {
                    sValue = Convert.ToString(r2[sColumn]);
                }

                // %ORDER_ASSETTYPE% takes the name of the asset type that the order's
                // ORDER_ASSETTYPE_ID refers to.
                if (sTable == "TOrder" && sColumn == "ORDER_ASSETTYPE_ID")
                {
                    string sAssetType = GLOBAL.SqlGetString("select ASSETTYPE_NAME from TAssetType where ASSETTYPE_ID = " + GLOBAL.GetObjectInt(sValue));

                    sBody = sBody.Replace("%ORDER_ASSETTYPE%", sAssetType);
                    sSubject = sSubject.Replace("%ORDER_ASSETTYPE%", sAssetType);
                }

                // For a column whose name contains "_USER_ID" or "_ADMIN_ID", the referenced TUser
                // row fills %USER_...% placeholders. Since a placeholder disappears once replaced,
                // the first such column in schema order decides values such as %USER_EMAIL%.
                if (sColumn.IndexOf("_USER_ID") != -1 && sValue.Length > 0)
                {
                    OleDbCommand Cmd4 = new OleDbCommand("select * from TUser where USER_ID = " + sValue, conn);
                    OleDbDataReader Data4 = Cmd4.ExecuteReader();

                    if (Data4.Read())
                    {
                        ReplaceEntityValues(nOrgUnitID, nEntityID, conn, Data4, "TUser", "", ref sSubject, ref sBody);
                    }

                    Data4.Close();
                }

                if (sColumn.IndexOf("_ADMIN_ID") != -1 && sValue.Length > 0)
                {
                    OleDbCommand Cmd4 = new OleDbCommand("select * from TUser where USER_ID = " + sValue, conn);
                    OleDbDataReader Data4 = Cmd4.ExecuteReader();

                    if (Data4.Read())
                    {
                        ReplaceEntityValues(nOrgUnitID, nEntityID, conn, Data4, "TUser", "", ref sSubject, ref sBody);
                    }

                    Data4.Close();
                }

                // sPrefix is put in front of the placeholder name when given. The calls here pass
                // an empty prefix, so placeholders are plain column names such as %TICKET_ID%.
                if (sPrefix.Length > 0)
                    sColumn = sPrefix + sColumn;

                sBody = sBody.Replace("%" + sColumn + "%", sValue);
                sSubject = sSubject.Replace("%" + sColumn + "%", sValue);
            }

            Data3.Close();
        }
        catch (Exception ex)
        {
            GLOBAL.LogMsg("ReplaceEntityValues: " + ex.Message.ToString());
        }

        // The service address is the request URL with "Service.asmx/ProcessAll" removed. It
        // reduces to the site base only when the request came to ProcessAll; other request URLs
        // are used unchanged.
        string sHelpdeskAddress = HttpContext.Current.Request.Url.ToString();
        sHelpdeskAddress = sHelpdeskAddress.Replace("Service.asmx/ProcessAll", "");

        sBody = sBody.Replace("%HELPDESKADDRESS%", sHelpdeskAddress);
        sSubject = sSubject.Replace("%HELPDESKADDRESS%", sHelpdeskAddress);

        string sDate = GLOBAL.GetObjectDate(System.DateTime.Now);

        sBody = sBody.Replace("%DATE%", sDate);
        sSubject = sSubject.Replace("%DATE%", sDate);

        return true;
    }

    /// <summary>
    /// Sends one HTML mail to the addresses in sTo, using the From address, From name, SMTP server
    /// and port stored in T2Settings for the org unit. It returns true when the message was sent,
    /// or when sending is switched off by GLOBAL.m_nDoNotSendEmails. It returns false when settings
    /// are missing or sending throws, and callers mark work as done only on true.
    /// </summary>
    protected bool SendEmail(int nOrgUnitID, string sTo, string sBody, string sSubject)
    {
        bool bResult = false;

        SmtpClient Client = new SmtpClient();
        MailMessage Message = new MailMessage();

        try
        {
            string sFromAddress = GLOBAL.SqlGetString("select SETTINGS_STRING from T2Settings where SETTINGS_NAME = 'FromAddress' and SETTINGS_ORGUNIT_ID = " + nOrgUnitID.ToString());
            string sFromName = GLOBAL.SqlGetString("select SETTINGS_STRING from T2Settings where SETTINGS_NAME = 'FromName' and SETTINGS_ORGUNIT_ID = " + nOrgUnitID.ToString());
            string sSmtpServer = GLOBAL.SqlGetString("select SETTINGS_STRING from T2Settings where SETTINGS_NAME = 'SmtpServer' and SETTINGS_ORGUNIT_ID = " + nOrgUnitID.ToString());
            int nSmtpPort = GLOBAL.SqlGetNumber("select SETTINGS_NUMBER from T2Settings where SETTINGS_NAME = 'SmtpPort' and SETTINGS_ORGUNIT_ID = " + nOrgUnitID.ToString());

            // All three text settings must be non-empty; otherwise only a warning is logged and
            // false is returned.
            if (sFromAddress.Length > 0 && sFromName.Length > 0 && sSmtpServer.Length > 0)
            {
                Client.Host = sSmtpServer;
                Client.Port = nSmtpPort;
                Message.From = new MailAddress(sFromAddress, sFromName);
                Message.Subject = sSubject;

                object oDebugSmtpServer = System.Configuration.ConfigurationManager.AppSettings["LocalDebugSmtp"];

                // A LocalDebugSmtp app setting replaces the host but keeps the org unit's port.
                if (oDebugSmtpServer != null)
                {
                    Client.Host = Convert.ToString(oDebugSmtpServer);
                }

                // The "; "-joined list is split by GLOBAL.GetSearchWords. Only entries accepted by
                // GLOBAL.EmailMatch become recipients; the rest are dropped without a log entry.
                string[] sToArray = GLOBAL.GetSearchWords(sTo);

                foreach(string s in sToArray)
                {
                    if (GLOBAL.EmailMatch(s))
                    {
                        Message.To.Add(s);
                    }
                }

                Message.IsBodyHtml = true;
                Message.Body = sBody;
            
                GLOBAL.LOGMSG("SendEmail: " + sFromAddress + "->" + sTo);

                // With sending switched off, the message is still built and logged and the result
                // is still true, so callers set their done flags as if it had been sent.
                if (GLOBAL.m_nDoNotSendEmails == 0)
                {
                    Client.Send(Message);
                }

                bResult = true;

                GLOBAL.LOGMSG("SendEmail OK");
            }
            else
            {
                GLOBAL.LogMsg("*** Warning SendEmail: Go to Settings and enter items: From name, From Email, Smtp Server and Save");
            }
        }
        catch (Exception ex)
        {
            GLOBAL.LogMsg("SendEmail: " + ex.Message.ToString());
        }
            
        return bResult;
    }

    /// <summary>
    /// Runs the approval workflow in three passes on the given connection. First it creates missing
    /// TConfirm rows for every enabled TConfirmDef against the entities of its org unit. Then it
    /// walks confirmations with status bit 1 or 2 set, sending confirmed and outcome notices and
    /// advancing pending later levels. Finally, when a due-time template is configured and
    /// GLOBAL.m_bBeta or GLOBAL.m_bQuameNo is set, it mails reminders for overdue confirmations.
    /// </summary>
    protected string ProcessConfirmations(OleDbConnection conn)
    {
       try
        {
            string sCmd = "select *, " +
                "CASE WHEN (CONFIRMDEF_CATEGORY_ID > 0 or CONFIRMDEF_TYPE_ID > 0) THEN 1 ELSE 0 END AS SPECIAL " +    // order by SPECIAL in order the special query has higher priority 
                "from TConfirmDef, TEntityType where ENTITYTYPE_FLAG = CONFIRMDEF_ENTITYTYPE_FLAG and " + GLOBAL.MakeBitand("CONFIRMDEF_FLAGS", 1, 1) +
                " order by CONFIRMDEF_ORGUNIT_ID, CONFIRMDEF_ENTITYTYPE_FLAG, CONFIRMDEF_LEVEL, SPECIAL desc";

            OleDbCommand Cmd = new OleDbCommand(sCmd, conn);

            OleDbDataReader Data = Cmd.ExecuteReader();

            while (Data.Read())
            {
                string sEntityName = Convert.ToString(Data["ENTITYTYPE_NAME"]);
                string sEntityName_Caption = sEntityName;
                // Each definition's entity table comes from TEntityType, and the prefix is derived
                // from that name, e.g. "TOrder" gives ORDER_ID and ORDER_ORGUNIT_ID.
                string sEntityName4 = sEntityName.Substring(1).ToUpper();
                int nConfirmDefID = GLOBAL.GetObjectInt(Data["CONFIRMDEF_ID"]);
                int nEntityTypeFlag = GLOBAL.GetObjectInt(Data["CONFIRMDEF_ENTITYTYPE_FLAG"]);
                int nLevel = GLOBAL.GetObjectInt(Data["CONFIRMDEF_LEVEL"]);
                int nOrgUnitID = GLOBAL.GetObjectInt(Data["CONFIRMDEF_ORGUNIT_ID"]);
                int nConfirmFlags = GLOBAL.GetObjectInt(Data["CONFIRMDEF_FLAGS"]);

                string sExtraCmd = "";
                int nSpecial = GLOBAL.GetObjectInt(Data["SPECIAL"]);

                // A special definition covers only entities of its category and/or type; e.g.
                // category 4 adds " and ORDER_CATEGORY_ID = 4".
                if (nSpecial > 0)
                {
                    int nCategoryID = GLOBAL.GetObjectInt(Data["CONFIRMDEF_CATEGORY_ID"]);

                    if (nCategoryID > 0)
                    {
                        sExtraCmd += " and " + sEntityName4 + "_CATEGORY_ID = " + nCategoryID.ToString();
                    }

                    int nTypeID = GLOBAL.GetObjectInt(Data["CONFIRMDEF_TYPE_ID"]);

                    if (nTypeID > 0)
                    {
                        sExtraCmd += " and " + sEntityName4 + "_TYPE_ID = " + nTypeID.ToString();
                    }
                }
                else
                {
                    // A general definition skips every category that has a special definition for
                    // the same entity type and org unit. With categories 4 and 9, it adds " and
                    // ORDER_CATEGORY_ID <> 4 and ORDER_CATEGORY_ID <> 9".
                    ArrayList sCategoryArray = new ArrayList();
                    GLOBAL.SqlGetIntArray("select distinct CONFIRMDEF_CATEGORY_ID from TConfirmDef where CONFIRMDEF_CATEGORY_ID > 0 and CONFIRMDEF_ENTITYTYPE_FLAG = " + nEntityTypeFlag.ToString() + " and CONFIRMDEF_ORGUNIT_ID = " + nOrgUnitID.ToString(), "CONFIRMDEF_CATEGORY_ID", ref sCategoryArray);

                    foreach (int n in sCategoryArray)
                    {
                        sExtraCmd += " and " + sEntityName4 + "_CATEGORY_ID <> " + n.ToString();
                    }
                }

                // Entities of the org unit that have no TConfirm yet at this level for this entity
                // type get one, so a rerun creates no duplicates. Because the test is by level
                // rather than by definition, the first definition read for a level wins, which the
                // SPECIAL ordering above decides.
                sCmd = "select " + sEntityName4 + "_ID from " + sEntityName + " where " + sEntityName4 + "_ORGUNIT_ID = " + nOrgUnitID.ToString() + sExtraCmd + " and " +
                    sEntityName4 + "_ID not in (select CONFIRM_ENTITY_ID from TConfirm, TConfirmDef where CONFIRMDEF_ID = CONFIRM_CONFIRMDEF_ID and CONFIRMDEF_ENTITYTYPE_FLAG = " + nEntityTypeFlag.ToString() +
                    " and CONFIRM_ENTITYTYPE_FLAG = " + nEntityTypeFlag.ToString() + " and CONFIRMDEF_LEVEL = " + nLevel.ToString() + ")";

                OleDbCommand Cmd2 = new OleDbCommand(sCmd, conn);

                OleDbDataReader Data2 = Cmd2.ExecuteReader();

                while (Data2.Read())
                {
                    int nEntityID = GLOBAL.GetObjectInt(Data2[sEntityName4 + "_ID"]);
                    // The new confirmation starts with flags 1 when the definition has
                    // SELF_AUTO_CONFIRM or its level is 0 or 1, and with 0 otherwise. For example,
                    // a level-2 definition without that bit starts at 0 and waits for pass two to
                    // set it to 1.
                    this.AddConfirm(conn, nConfirmDefID, nEntityTypeFlag, nEntityID, (((nConfirmFlags & (int)GLOBAL.CONFIRM.SELF_AUTO_CONFIRM) > 0) || nLevel <= 1) ? 1 : 0);
                }

                Data2.Close();

            }

            Data.Close();

            // Pass two reads confirmations of enabled definitions that have bit 1 or 2 of
            // CONFIRM_FLAGS set and bit 128 clear, in org unit, entity type and level order.
            sCmd = "select * from TConfirm, TConfirmDef, TEntityType where (" + GLOBAL.MakeBitand("CONFIRM_FLAGS", 1, 1) + " or " + GLOBAL.MakeBitand("CONFIRM_FLAGS", 2, 2) + ") and " + GLOBAL.MakeBitand("CONFIRM_FLAGS", 128, 0) + " and " + GLOBAL.MakeBitand("CONFIRMDEF_FLAGS", 1, 1) + " and ENTITYTYPE_FLAG = CONFIRMDEF_ENTITYTYPE_FLAG and CONFIRMDEF_ID = CONFIRM_CONFIRMDEF_ID order by CONFIRMDEF_ORGUNIT_ID, CONFIRMDEF_ENTITYTYPE_FLAG, CONFIRMDEF_LEVEL";
            
            OleDbCommand Cmd3 = new OleDbCommand(sCmd, conn);
            OleDbDataReader Data3 = Cmd3.ExecuteReader();

            while (Data3.Read())
            {
                
                int nConfirmID = GLOBAL.GetObjectInt(Data3["CONFIRM_ID"]);
                int nConfirmDefID = GLOBAL.GetObjectInt(Data3["CONFIRMDEF_ID"]);
                int nEntityTypeFlag = GLOBAL.GetObjectInt(Data3["CONFIRMDEF_ENTITYTYPE_FLAG"]);
                int nLevel = GLOBAL.GetObjectInt(Data3["CONFIRMDEF_LEVEL"]);
                int nConfirmUserID = GLOBAL.GetObjectInt(Data3["CONFIRMDEF_USER_ID"]);
                int nConfirmTeamID = GLOBAL.GetObjectInt(Data3["CONFIRMDEF_TEAM_ID"]);
                int nConfirmDepartmentID = GLOBAL.GetObjectInt(Data3["CONFIRMDEF_DEPARTMENT_ID"]);
                int nTemplate1ID = GLOBAL.GetObjectInt(Data3["CONFIRMDEF_TEMPLATE1_ID"]);
                int nTemplate2ID = GLOBAL.GetObjectInt(Data3["CONFIRMDEF_TEMPLATE2_ID"]);
                int nOrgUnitID = GLOBAL.GetObjectInt(Data3["CONFIRMDEF_ORGUNIT_ID"]);
                int nFlags = GLOBAL.GetObjectInt(Data3["CONFIRMDEF_FLAGS"]);
                int nConfirmFlags = GLOBAL.GetObjectInt(Data3["CONFIRM_FLAGS"]);
                int nEntityID = GLOBAL.GetObjectInt(Data3["CONFIRM_ENTITY_ID"]);
                string sNote = GLOBAL.GetObjectString(Data3["CONFIRM_NOTE"]);

                string sTable = Convert.ToString(Data3["ENTITYTYPE_NAME"]);
                string sTable2 = sTable;
                string sColumn = sTable.Substring(1).ToUpper();

                // A confirmed status gets one CONFIRMED_NOTIFY mail using template 1, when the
                // definition asks for it and the confirmation does not carry that bit yet.
                // NotifyConfirm sets the bit after a successful send.
                if ((nConfirmFlags & (int)(GLOBAL.CONFIRM_STATUS.CONFIRMED)) == (int)(GLOBAL.CONFIRM_STATUS.CONFIRMED) &&
                    (nFlags & (int)(GLOBAL.CONFIRM.CONFIRMED_NOTIFY)) == (int)(GLOBAL.CONFIRM.CONFIRMED_NOTIFY) &&
                    (nConfirmFlags & (int)(GLOBAL.CONFIRM.CONFIRMED_NOTIFY)) == 0)
                {
                    NotifyConfirm(conn, nConfirmID, nConfirmDefID, nLevel, nEntityTypeFlag, nEntityID, sTable, sColumn, nConfirmUserID, nConfirmTeamID, nConfirmDepartmentID, nTemplate1ID, nOrgUnitID, sNote, (nConfirmFlags & (int)(GLOBAL.CONFIRM_STATUS.CONFIRMED)), (int)(GLOBAL.CONFIRM.CONFIRMED_NOTIFY), 0, "");
                }
                
                // For a REQUIRED or NOT_REQUIRED outcome, the pending later levels of the same
                // entity decide what happens next.
                if (
                    (nConfirmFlags & (int)(GLOBAL.CONFIRM_STATUS.REQUIRED)) == (int)(GLOBAL.CONFIRM_STATUS.REQUIRED) ||
                    (nConfirmFlags & (int)(GLOBAL.CONFIRM_STATUS.NOT_REQUIRED)) == (int)(GLOBAL.CONFIRM_STATUS.NOT_REQUIRED)
                    )
                {
                    bool bSetOutcomeFlag = false;
                    bool bNextConfirmationExists = false;

                    ArrayList ha = new ArrayList();

                    // Later levels are confirmations of the same org unit, entity type and entity
                    // with a higher level, flags exactly 0 and bit 128 clear, lowest level first.
                    String sCmd4 = "select CONFIRM_ID from TConfirm, TConfirmDef, TEntityType where CONFIRM_FLAGS = 0 and ENTITYTYPE_FLAG = CONFIRMDEF_ENTITYTYPE_FLAG and CONFIRMDEF_ID = CONFIRM_CONFIRMDEF_ID and CONFIRMDEF_ORGUNIT_ID = " +
                        nOrgUnitID.ToString() + " and CONFIRMDEF_ENTITYTYPE_FLAG = " + nEntityTypeFlag.ToString() +
                        " and CONFIRM_ENTITY_ID = " + nEntityID.ToString() + " and CONFIRMDEF_LEVEL > " + nLevel.ToString() + " and " + GLOBAL.MakeBitand("CONFIRM_FLAGS", 128, 0) + " order by CONFIRMDEF_LEVEL asc";

                    GLOBAL.SqlGetIntArray(sCmd4, "CONFIRM_ID", ref ha);

                    // When later levels are pending, REQUIRED activates only the nearest one by
                    // setting its flags to 1, while NOT_REQUIRED marks all of them, and this
                    // confirmation, with CONFIRMATION_REQUIRED_NOTIFY. Either way OUTCOME_NOTIFY
                    // is set below. E.g. with levels 1 to 3 and level 1 REQUIRED, level 2 becomes
                    // 1 and level 3 stays 0.
                    if (ha.Count > 0)
                    {
                        if ((nConfirmFlags & (int)(GLOBAL.CONFIRM_STATUS.REQUIRED)) == (int)(GLOBAL.CONFIRM_STATUS.REQUIRED))
                        {
                            GLOBAL.SqlExecute("update TConfirm set CONFIRM_FLAGS = 1 where CONFIRM_ID = " + ha[0].ToString());
                        }
                        else
                        {
                            ha.Add(nConfirmID);

                            foreach (int n in ha)
                            {
                                GLOBAL.SqlExecute("update TConfirm set CONFIRM_FLAGS = (CONFIRM_FLAGS | " + (int)(GLOBAL.CONFIRM.CONFIRMATION_REQUIRED_NOTIFY) + ") where CONFIRM_ID = " + n.ToString());
                            }

                            bSetOutcomeFlag = true;
                        }

                        bSetOutcomeFlag = true;
                    }
                    else
                    {
                        // When no later level exists and the definition has NOT_REQUIRED_NOTIFY,
                        // an outcome mail using template 2 is sent once. In that case a
                        // NOT_REQUIRED outcome also sets OUTCOME_NOTIFY here, but a REQUIRED one
                        // does not. Otherwise, OUTCOME_NOTIFY alone is set.
                        if ((nFlags & (int)(GLOBAL.CONFIRM.NOT_REQUIRED_NOTIFY)) > 0 && (nConfirmFlags & (int)(GLOBAL.CONFIRM.NOT_REQUIRED_NOTIFY)) == 0)
                        {
                            bNextConfirmationExists = true;

                            if ((nConfirmFlags & (int)(GLOBAL.CONFIRM_STATUS.NOT_REQUIRED)) == (int)(GLOBAL.CONFIRM_STATUS.NOT_REQUIRED))
                                bSetOutcomeFlag = true;
                        }
                        else
                        {
                            bSetOutcomeFlag = true;
                        }
                    }

                    if (bNextConfirmationExists)
                    {
                        string sShortMessage = "";

                        // With GLOBAL.m_bEvlelix set, the Evlelix_LastConfirmNotify setting
                        // becomes the starting recipient text of this final-level mail.
                        if (GLOBAL.m_bEvlelix && ha.Count == 0)
                        {
                            sShortMessage = ConfigurationManager.AppSettings["Evlelix_LastConfirmNotify"];
                        }

                        NotifyConfirm(conn, nConfirmID, nConfirmDefID, nLevel, nEntityTypeFlag, nEntityID, sTable, sColumn, nConfirmUserID, nConfirmTeamID, nConfirmDepartmentID, nTemplate2ID, nOrgUnitID, sNote, (nConfirmFlags & ((int)(GLOBAL.CONFIRM_STATUS.REQUIRED) | (int)(GLOBAL.CONFIRM_STATUS.NOT_REQUIRED))), (int)(GLOBAL.CONFIRM.NOT_REQUIRED_NOTIFY), 0, sShortMessage);
                    }

                    // OUTCOME_NOTIFY is ORed in, leaving the other bits unchanged.
                    if (bSetOutcomeFlag)
                    {
                        GLOBAL.SqlExecute("update TConfirm set CONFIRM_FLAGS = (CONFIRM_FLAGS | " + (int)(GLOBAL.CONFIRM.OUTCOME_NOTIFY) + ") where CONFIRM_ID = " + nConfirmID.ToString());
                    }
                }
            }

            Data3.Close();

            // Pass three runs only when ConfirmDueTemplateID is a positive template id.
            int nDueTimeTemplateID = GLOBAL.GetObjectInt(System.Configuration.ConfigurationManager.AppSettings["ConfirmDueTemplateID"]);

            if (nDueTimeTemplateID > 0)
            {
                if (GLOBAL.m_bBeta || GLOBAL.m_bQuameNo)
                {
                    int nDueTime = GLOBAL.GetObjectInt(System.Configuration.ConfigurationManager.AppSettings["ConfirmDueTime"]);

                    // A confirmation is overdue when the business hours from CONFIRM_DATE plus
                    // ConfirmDueTime hours up to now are above 0. It also needs bit 256 on its
                    // definition, and neither bit 256 nor bit 128 on itself. After a successful
                    // reminder, CONFIRMATION_DUE_TIME_NOTIFY is ORed in.
                    string sCmd9 = "select *, dbo.fnGetBusinessHoursBetweenDates(DATEADD(HH, " + nDueTime.ToString() + ", CONFIRM_DATE), GETDATE()) as DUEHOURS from TConfirm, TConfirmDef, TEntityType where dbo.fnGetBusinessHoursBetweenDates(DATEADD(HH, " + nDueTime.ToString() + ", CONFIRM_DATE), GETDATE()) > 0 and CONFIRMDEF_ID = CONFIRM_CONFIRMDEF_ID and ENTITYTYPE_FLAG = CONFIRMDEF_ENTITYTYPE_FLAG and " +
                             GLOBAL.MakeBitand("CONFIRM_FLAGS", 256, 0) + " and " + GLOBAL.MakeBitand("CONFIRMDEF_FLAGS", 256, 256) + " and " + GLOBAL.MakeBitand("CONFIRM_FLAGS", 128, 0);

                    OleDbCommand Cmd9 = new OleDbCommand(sCmd9, conn);
                    OleDbDataReader Data9 = Cmd9.ExecuteReader();

                    while (Data9.Read())
                    {
                        int nConfirmID = GLOBAL.GetObjectInt(Data9["CONFIRM_ID"]);
                        int nEntityTypeFlag = GLOBAL.GetObjectInt(Data9["CONFIRMDEF_ENTITYTYPE_FLAG"]);
                        int nEntityID = GLOBAL.GetObjectInt(Data9["CONFIRM_ENTITY_ID"]);

                        GLOBAL.LOGMSG("NotifyConfirmDueTime: " + nEntityTypeFlag.ToString() + "/" + nEntityID.ToString());

                        int nLevel = GLOBAL.GetObjectInt(Data9["CONFIRMDEF_LEVEL"]);
                        int nConfirmFlags = GLOBAL.GetObjectInt(Data9["CONFIRM_FLAGS"]);
                        int nOrgUnitID = GLOBAL.GetObjectInt(Data9["CONFIRMDEF_ORGUNIT_ID"]);

                        // Only the low three status bits are passed to GetConfirmationUsers; e.g.
                        // flags 0x105 become 5.
                        nConfirmFlags &= 7;

                        string sTable = Convert.ToString(Data9["ENTITYTYPE_NAME"]);
                        string sTable2 = sTable;
                        string sColumn = sTable.Substring(1).ToUpper();

                        string sSubject = "";
                        string sBody = "";
                        string sTo = "";

                        // With GLOBAL.m_bQuameNo set, confirmations outside GLOBAL.m_nObjOrgUnitID
                        // use the DEPARTMENT_ADMIN level when users are looked up.
                        if (GLOBAL.m_bQuameNo && nOrgUnitID != GLOBAL.m_nObjOrgUnitID)
                        {
                            nLevel = (int)GLOBAL.LEVEL.DEPARTMENT_ADMIN;
                        }

                        ArrayList al = new ArrayList();
                        // Reminders go to members with DEPARTMENTMEMBER_FLAGS exactly 1 in the
                        // departments of the users returned by GetConfirmationUsers, rather than
                        // to the returned users directly.
                        GLOBAL.SqlGetStringArray("select distinct USER_EMAIL from TDepartmentMember, TUser where DEPARTMENTMEMBER_FLAGS = 1 and DEPARTMENTMEMBER_USER_ID = USER_ID and DEPARTMENTMEMBER_DEPARTMENT_ID in (select DEPARTMENTMEMBER_DEPARTMENT_ID from TDepartmentMember where DEPARTMENTMEMBER_USER_ID in (select USER_ID from GetConfirmationUsers(" + 
                            nEntityID.ToString() + ", " + nEntityTypeFlag.ToString() + ", " + nConfirmFlags.ToString() + ", " + nLevel.ToString() + ")))", "USER_EMAIL", ref al);

                        for (int i = 0; i < al.Count; i++)
                        {
                            if (sTo.Length > 0)
                                sTo += "; ";

                            sTo += al[i];
                        }

                        OleDbCommand Cmd11 = new OleDbCommand("select * from TTemplate where TEMPLATE_ID = " + nDueTimeTemplateID.ToString(), conn);
                        OleDbDataReader Data11 = Cmd11.ExecuteReader();

                        if (Data11.Read())
                        {
                            object o = Data11["TEMPLATE_BODY"];

                            if (o != System.DBNull.Value)
                                sBody = System.Text.Encoding.Default.GetString((byte[])o);

                            sSubject = Convert.ToString(Data11["TEMPLATE_SUBJECT"]);
                        }

                        Data11.Close();

                        string sCmd10 = "select * from " + sTable2 + " where " + sColumn + "_ORGUNIT_ID = " + nOrgUnitID.ToString() + " and " + sColumn + "_ID = " + nEntityID.ToString();

                        OleDbCommand Cmd10 = new OleDbCommand(sCmd10, conn);
                        OleDbDataReader Data10 = Cmd10.ExecuteReader();

                        if (Data10.Read())
                        {
                            ReplaceEntityValues(nOrgUnitID, nEntityID, conn, Data10, sTable2, "", ref sSubject, ref sBody);
                        }

                        Data10.Close();

                        // For QuameNo, the ticket linked through TEntityLink to this entity id as
                        // an order also fills placeholders from its row.
                        if (GLOBAL.m_bQuameNo)
                        {
                            int nTicketID = GLOBAL.SqlGetNumber("select ENTITYLINK_ENTITY1_ID from TEntityLink where ENTITYLINK_ENTITY2_ID = " + nEntityID.ToString() + " and ENTITYLINK_ENTITYTYPE2_FLAG = " + ((int)GLOBAL.ENTITYTYPE.ORDER).ToString());

                            if (nTicketID > 0)
                            {
                                sCmd10 = "select * from TTicket where TICKET_ID = " + nTicketID.ToString();

                                OleDbCommand Cmd12 = new OleDbCommand(sCmd10, conn);
                                OleDbDataReader Data12 = Cmd12.ExecuteReader();

                                if (Data12.Read())
                                {
                                    ReplaceEntityValues(nOrgUnitID, nTicketID, conn, Data12, "TTicket", "", ref sSubject, ref sBody);
                                }

                                Data12.Close();
                            }
                        }

                        // Without recipients, nothing is sent and the flag stays clear, so the
                        // confirmation is checked again on the next run.
                        if (sTo.Length > 0)
                        {
                            bool bSet2 = SendEmail(nOrgUnitID, sTo, sBody, sSubject);

                            if (bSet2)
                            {
                                GLOBAL.SqlExecute("update TConfirm set CONFIRM_FLAGS = (CONFIRM_FLAGS | " + ((int)GLOBAL.CONFIRM.CONFIRMATION_DUE_TIME_NOTIFY).ToString() + ") where CONFIRM_ID = " + nConfirmID.ToString());
                            }
                        }
                    }

                    Data9.Close();
                }
            }
        }
        catch (Exception ex)
        {
            GLOBAL.LogMsg("ProcessConfirmations: " + ex.Message.ToString());
        }

        return "Confirmations OK\r\n";
    }

    /// <summary>
    /// Builds one confirmation mail for an entity row and, after a successful send, ORs nSetFlags
    /// into the confirmation. nSpecialType 1 mails the users GetConfirmationUsers returns with 7 as
    /// the last argument. NOT_REQUIRED_NOTIFY mails the entity's users plus the confirmation users
    /// one level down. Other calls mail the confirmation users at the given level. sToEmail is the
    /// starting recipient text.
    /// </summary>
    protected void NotifyConfirm(
        OleDbConnection conn, int nConfirmID, int nConfirmDefID, int nLevel, int nEntityTypeFlag, int nEntityID, string sTable, string sColumn, int nConfirmUserID, int nConfirmTeamID, int nConfirmDepartmentID, 
        int nTemplateID, int nOrgUnitID, string sNote, int nFlags, int nSetFlags, int nSpecialType, string sToEmail
        )
    {
        GLOBAL.LOGMSG("NotifyConfirm0: " + nEntityTypeFlag.ToString() + "/" + nEntityID.ToString());
        try
        {
            // The entity row must belong to nOrgUnitID; otherwise only a warning with the query
            // text is logged and nothing is sent.
            string sCmd = "select * from " + sTable + " where " + sColumn + "_ORGUNIT_ID = " + nOrgUnitID.ToString() + " and " + sColumn + "_ID = " + nEntityID.ToString();

            OleDbCommand Cmd = new OleDbCommand(sCmd, conn);
            OleDbDataReader Data = Cmd.ExecuteReader();

            if (Data.Read())
            {
                string sSubject = "";
                string sBody = "";
                string sTo = sToEmail;
                string sCmd2 = "";

                Dictionary<string, int> ht = new Dictionary<string, int>();

                if (nSpecialType == 1)
                {
                    sCmd2 += "select USER_EMAIL from GetConfirmationUsers(" + nEntityID.ToString() + ", " + nEntityTypeFlag.ToString() + ", " + nFlags.ToString() + ", 7)";
                }
                else if (nSetFlags == (int)GLOBAL.CONFIRM.NOT_REQUIRED_NOTIFY)
                {
                    sCmd2 = "select EMAIL as USER_EMAIL from vEntityEmailFrom where ENTITYUSER = 1 and ENTITY_ID = " + nEntityID.ToString() + " and ENTITYTYPE_FLAG = " + nEntityTypeFlag.ToString();
                    sCmd2 += " union ";

                    // The level drops by one with a floor of 0: level 3 gives 2, and level 0 gives
                    // 0.
                    int nMinLevel = (nLevel == 0) ? 0 : (nLevel - 1);
                    sCmd2 += "select USER_EMAIL from GetConfirmationUsers(" + nEntityID.ToString() + ", " + nEntityTypeFlag.ToString() + ", " + nFlags.ToString() + ", " + nMinLevel.ToString() + ")";
                }
                else
                {
                    int nLevel1 = nLevel;

                    // Outside GLOBAL.m_nObjOrgUnitID, QuameNo runs look up users at the
                    // DEPARTMENT_ADMIN level instead, as the due-time pass does.
                    if (GLOBAL.m_bQuameNo && nOrgUnitID != GLOBAL.m_nObjOrgUnitID)
                    {
                        nLevel1 = (int)GLOBAL.LEVEL.DEPARTMENT_ADMIN;
                    }

                    sCmd2 += "select USER_EMAIL from GetConfirmationUsers(" + nEntityID.ToString() + ", " + nEntityTypeFlag.ToString() + ", " + nFlags.ToString() + ", " + nLevel1.ToString() + ")";
                }

                OleDbCommand Cmd2 = new OleDbCommand(sCmd2, conn);
                OleDbDataReader Data2 = Cmd2.ExecuteReader();

                // Empty and repeated addresses are dropped.
                while (Data2.Read())
                {
                    string sEmail = Convert.ToString(Data2["USER_EMAIL"]);

                    if (sEmail.Length > 0 && !ht.ContainsKey(sEmail))
                    {
                        ht.Add(sEmail, 0);
                    }
                }

                Data2.Close();

                OleDbCommand Cmd3 = new OleDbCommand("select * from TTemplate where TEMPLATE_ID = " + nTemplateID.ToString(), conn);
                OleDbDataReader Data3 = Cmd3.ExecuteReader();

                if (Data3.Read())
                {
                    object o = Data3["TEMPLATE_BODY"];

                    if (o != System.DBNull.Value)
                        sBody = System.Text.Encoding.Default.GetString((byte[])o);

                    sSubject = Convert.ToString(Data3["TEMPLATE_SUBJECT"]);
                }

                Data3.Close();

                // Placeholders are filled first from the entity row read at the top of the method,
                // then, for QuameNo, from the linked ticket.
                ReplaceEntityValues(nOrgUnitID, nEntityID, conn, Data, sTable, "", ref sSubject, ref sBody);

                if (GLOBAL.m_bQuameNo)
                {
                    int nTicketID = GLOBAL.SqlGetNumber("select ENTITYLINK_ENTITY1_ID from TEntityLink where ENTITYLINK_ENTITY2_ID = " + nEntityID.ToString() + " and ENTITYLINK_ENTITYTYPE2_FLAG = " + ((int)GLOBAL.ENTITYTYPE.ORDER).ToString());

                    if (nTicketID > 0)
                    {
                        sCmd2 = "select * from TTicket where TICKET_ID = " + nTicketID.ToString();

                        OleDbCommand Cmd4 = new OleDbCommand(sCmd2, conn);
                        OleDbDataReader Data4 = Cmd4.ExecuteReader();

                        if (Data4.Read())
                        {
                            ReplaceEntityValues(nOrgUnitID, nTicketID, conn, Data4, "TTicket", "", ref sSubject, ref sBody);
                        }

                        Data4.Close();
                    }
                }

                // For QuameNo orders outside the nested special call, the linked ticket is
                // checked. If it has no due date, its category has an SLA, and all confirmations
                // of its linked orders share one low-bit status of 2 or 3, it gets a due date, and
                // a notice goes out through a nested call.
                if (GLOBAL.m_bQuameNo && (nEntityTypeFlag & (int)GLOBAL.ENTITYTYPE.ORDER) > 0 && nSpecialType == 0)
                {
                    int nTicketID = GLOBAL.SqlGetNumber("select ENTITYLINK_ENTITY1_ID from TEntityLink where ENTITYLINK_ENTITY2_ID = " + nEntityID.ToString() + " and ENTITYLINK_ENTITYTYPE2_FLAG = " + ((int)GLOBAL.ENTITYTYPE.ORDER).ToString());

                    if (nTicketID > 0)
                    {
                        sBody = sBody.Replace("%TICKET_ID%", nTicketID.ToString());
                    }

                    sCmd = "select TICKET_ID from TSla, TTicket where SLA_CATEGORY_ID = TICKET_CATEGORY_ID and TICKET_DATEDUE is NULL and TICKET_ID = " + nTicketID.ToString() +
                        " and TICKET_ID in (select TICKET_ID from TOrder inner join TEntityLink on ENTITYLINK_ENTITYTYPE1_FLAG = " + ((int)GLOBAL.ENTITYTYPE.TICKET).ToString() + " and ENTITYLINK_ENTITYTYPE2_FLAG = " + ((int)GLOBAL.ENTITYTYPE.ORDER).ToString() + 
                        " inner join TTicket t on ENTITYLINK_ENTITY1_ID = TICKET_ID inner join TConfirm on CONFIRM_ENTITY_ID = ORDER_ID inner join TConfirmDef on CONFIRMDEF_ID = CONFIRM_CONFIRMDEF_ID and CONFIRM_ENTITYTYPE_FLAG = " + ((int)GLOBAL.ENTITYTYPE.ORDER).ToString() +
                        " where ORDER_ID = ENTITYLINK_ENTITY2_ID and ((CONFIRM_FLAGS & 7) = 2 or (CONFIRM_FLAGS & 7) = 3) group by TICKET_ID, (CONFIRM_FLAGS & 7) having count(*) - (select count(*) from TConfirm, TConfirmDef, TEntityLink, TOrder where CONFIRM_ENTITY_ID = ORDER_ID and ENTITYLINK_ENTITY1_ID = t.TICKET_ID and ENTITYLINK_ENTITY2_ID = ORDER_ID and ENTITYLINK_ENTITYTYPE1_FLAG = " + ((int)GLOBAL.ENTITYTYPE.TICKET).ToString() +
                        " and ENTITYLINK_ENTITYTYPE2_FLAG = " + ((int)GLOBAL.ENTITYTYPE.ORDER).ToString() + " and CONFIRM_ENTITY_ID = ORDER_ID and CONFIRM_ENTITYTYPE_FLAG = " + ((int)GLOBAL.ENTITYTYPE.ORDER).ToString() + ") = 0)";

                    int n = GLOBAL.SqlGetNumber(sCmd);

                    if (n > 0)
                    {
                        // The due date is the next working day after the SLA resolution hours in
                        // whole days minus one; e.g. 72 hours gives dbo.fnGetNextWorkingDay(now,
                        // 2).
                        GLOBAL.SqlExecute("update TTicket set TICKET_DATEDUE = dbo.fnGetNextWorkingDay(GETDATE(), (SLA_RESOLUTIONTIME / 24) - 1) from TSla where SLA_CATEGORY_ID = TICKET_CATEGORY_ID and TICKET_DATEDUE is NULL and TICKET_ID = " + n.ToString());
                        // The nested call passes nSpecialType 1, so it skips this block and cannot
                        // recurse further. It reuses the template and sets NOT_REQUIRED_NOTIFY on
                        // success.
                        NotifyConfirm(conn, nConfirmID, nConfirmDefID, nLevel, nEntityTypeFlag, nEntityID, sTable, sColumn, 0, 0, 0, nTemplateID, nOrgUnitID, sNote, nFlags & 7, (int)GLOBAL.CONFIRM.NOT_REQUIRED_NOTIFY, 1, "");  // Notify that the ticket is closed
                    }
                }

                // %CONFIRM% receives the status text from GLOBAL.GetConfirmStatus only for outcome
                // notices.
                if (nSetFlags == (int)GLOBAL.CONFIRM.NOT_REQUIRED_NOTIFY)
                {
                    sBody = sBody.Replace("%CONFIRM%", GLOBAL.GetConfirmStatus((object)nFlags));
                    sSubject = sSubject.Replace("%CONFIRM%", GLOBAL.GetConfirmStatus((object)nFlags));
                }
                
                // Confirmed and outcome notices also fill the level and the confirmation note. For
                // orders, %ASSETTYPE% gets the order's asset type name.
                if (nSetFlags == (int)GLOBAL.CONFIRM.CONFIRMED_NOTIFY || nSetFlags == (int)GLOBAL.CONFIRM.NOT_REQUIRED_NOTIFY)
                {
                    sBody = sBody.Replace("%CONFIRMDEF_LEVEL%", nLevel.ToString());
                    sSubject = sSubject.Replace("%CONFIRMDEF_LEVEL%", nLevel.ToString());

                    sBody = sBody.Replace("%CONFIRM_NOTE%", sNote);
                    sSubject = sSubject.Replace("%CONFIRM_NOTE%", sNote);

                    if (nEntityTypeFlag == (int)GLOBAL.ENTITYTYPE.ORDER)
                    {
                        string s = GLOBAL.SqlGetString("select ASSETTYPE_NAME from TAssetType, TOrder where ASSETTYPE_ID = ORDER_ASSETTYPE_ID and ORDER_ID = " + nEntityID.ToString());

                        sBody = sBody.Replace("%ASSETTYPE%", s);
                        sSubject = sSubject.Replace("%ASSETTYPE%", s);
                    }
                }

                foreach (KeyValuePair<string, int> kp in ht)
                {
                    if (sTo.Length > 0)
                        sTo += "; ";

                    sTo += kp.Key;
                }

                // The nSetFlags bit is written only after SendEmail returns true. A failed or
                // recipient-less notice leaves it clear, so pass two of ProcessConfirmations
                // selects the confirmation again.
                if (sTo.Length > 0)
                {
                    bool bSet = SendEmail(nOrgUnitID, sTo, sBody, sSubject);

                    if (bSet)
                    {
                        GLOBAL.SqlExecute("update TConfirm set CONFIRM_FLAGS = (CONFIRM_FLAGS | " + nSetFlags.ToString() + ") where CONFIRM_ID = ", nConfirmID);
                    }
                }
            }
            else
            {
                GLOBAL.LogMsg("Warning: Row does not exist: " + sCmd);
            }

            Data.Close();
        }
        catch (Exception ex)
        {
            GLOBAL.LogMsg("NotifyConfirm: " + ex.Message.ToString());
        }
    }

    /// <summary>
    /// Inserts one TConfirm row, binding the positional OLE DB parameters in column order. A failed
    /// insert is logged and skipped, so ProcessConfirmations carries on with the next entity.
    /// </summary>
    protected void AddConfirm(OleDbConnection conn, int nConfirmDefID, int nEntityTypeFlag, int nEntityID, int nFlags)
    {
        try
        {
            OleDbCommand Cmd = new OleDbCommand("insert into TConfirm (CONFIRM_CONFIRMDEF_ID, CONFIRM_ENTITYTYPE_FLAG, CONFIRM_ENTITY_ID, CONFIRM_FLAGS) values (?,?,?,?)", conn);

            Cmd.Parameters.Add("CONFIRM_CONFIRMDEF_ID", OleDbType.Integer).Value = nConfirmDefID;
            Cmd.Parameters.Add("CONFIRM_ENTITYTYPE_FLAG", OleDbType.Integer).Value = nEntityTypeFlag;
            Cmd.Parameters.Add("CONFIRM_ENTITY_ID", OleDbType.Integer).Value = nEntityID;
            Cmd.Parameters.Add("CONFIRM_FLAGS", OleDbType.Integer).Value = nFlags;

            Cmd.ExecuteNonQuery();
            GLOBAL.LOGMSG("AddConfirm: " + nEntityTypeFlag.ToString() + "/" + nEntityID.ToString());
        }
        catch(Exception ex)
        {
            GLOBAL.LogMsg("AddConfirm: " + ex.Message.ToString());
        }
    }
}
