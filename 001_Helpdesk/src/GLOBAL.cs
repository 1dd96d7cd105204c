/*
 * Holds the application-wide constants and static state of a helpdesk web application, plus the
 * shared helpers for config reading, logging, value conversion, single-value OleDb queries and
 * user login. Init fills the static fields from web.config app settings and lookup queries, and a
 * guard limits how often it reloads. Each Sql* helper opens its own connection from the "Helpdesk"
 * connection string and runs one statement. On error it logs through LogMsg and returns a default
 * (0, empty string or new DateTime()) instead of throwing. CustomAuthenticate combines these
 * helpers: it checks the user's status and flags, compares the decoded stored password, then
 * records the last-on IP, date, online flag and an optional login log row. Until Init runs,
 * m_bOracle is false and m_nLog is 0, so the Oracle SQL variants and LOGMSG output stay off.
 */
using System;
using System.IO;
using System.Text;
using System.Net.Mail;
using System.Collections.Generic;
using System.Text.RegularExpressions;

using System.Data;
using System.Data.OleDb;

using System.Web;
using System.Web.UI;
using System.Web.UI.WebControls;
using System.Web.Hosting;
using System.Configuration;

public partial class GLOBAL
{
	public GLOBAL()
	{
	}

    /// <summary>
    /// Asset status values are distinct powers of two, so they can be combined in one bit mask,
    /// e.g. USE | STOCK = 3.
    /// </summary>
    public const int ASSET_STATUS_USE               = 1;
    public const int ASSET_STATUS_STOCK             = 2;
    public const int ASSET_STATUS_REPAIR            = 4;
    public const int ASSET_STATUS_DEACTIVATED       = 8;
    public const int ASSET_STATUS_ORDER             = 16;
    public const int ASSET_STATUS_CONSUMPTION       = 32;
    public const int ATTRIBUTETYPE_NATIVEID_ASSETSHARE     = 35;
    public const int ASSETPROCESS_ORDER                     = 1000000017;

    // access rights
    public const int ACCESS_NONE		= 0;
    /// <summary>
    /// Access rights are bit flags; ACCESS_FULL = 15 is SELECT | INSERT | DELETE | UPDATE (1 + 2 +
    /// 4 + 8), while the scope flags from 128 upward lie above those four low bits.
    /// </summary>
    public const int ACCESS_SELECT		= 1;
    public const int ACCESS_INSERT		= 2;
    public const int ACCESS_DELETE		= 4;
    public const int ACCESS_UPDATE		= 8;
    public const int ACCESS_SINGLE		= 128;
    public const int ACCESS_OWNER		= 256;
    public const int ACCESS_SELF		= 512;
    public const int ACCESS_TEAM		= 1024;
    public const int ACCESS_DEPARTMENT  = 2048;
    public const int ACCESS_FULL		= 15;

    // sitemap item IDs

    public const int SITEMAP_Helpdesk			= 1;    // Helpdesk
    /// <summary>
    /// Sitemap IDs are grouped by tens: 1x queue items, 2x knowledge base, 3x organisation, 4x
    /// definitions, 5x options, 100 and up for reports, 1000 and up for add-ins.
    /// </summary>
    public const int SITEMAP_Queue				= 10;   // Queue
    public const int SITEMAP_Tickets			= 11;   // Tickets
    public const int SITEMAP_Emails				= 12;   // Emails
    public const int SITEMAP_Jobs				= 14;   // Jobs
    public const int SITEMAP_Orders				= 15;   // Orders
    public const int SITEMAP_KB					= 20;   // KB
    public const int SITEMAP_FAQ				= 21;   // FAQ records
    public const int SITEMAP_Announcements		= 22;   // Announcements
    public const int SITEMAP_Downloads			= 23;   // Downloads
    public const int SITEMAP_Organisation		= 30;   // Organisation
    public const int SITEMAP_OrgUnits			= 31;   // Org Units
    public const int SITEMAP_Teams				= 32;   // Teams
    public const int SITEMAP_Users				= 33;   // Users
    public const int SITEMAP_Roles				= 34;   // Roles
    public const int SITEMAP_Customers			= 35;   // Customers
    public const int SITEMAP_Departments		= 36;   // Departments
    public const int SITEMAP_Definitions		= 40;   // Definitions
    public const int SITEMAP_Items				= 41;   // Items
    public const int SITEMAP_Templates			= 42;   // Templates
    public const int SITEMAP_Options			= 50;   // Options
    public const int SITEMAP_General			= 51;   // General
    public const int SITEMAP_Rules				= 52;   // Rules
    public const int SITEMAP_SLA				= 53;   // SLA
    public const int SITEMAP_ConfirmDefs		= 54;   // Confirmation definitions
    public const int SITEMAP_Archive			= 60;   // Archive
    public const int SITEMAP_Reports			= 100;  // Reports
    public const int SITEMAP_ReportAnswersByUser   = 101;  // Answers By User
    public const int SITEMAP_ReportTicketResolutionTime   = 102;  // Ticket Resolution Time
    public const int SITEMAP_ReportUserSatisfaction   = 103;  // User Satisfaction
    public const int SITEMAP_ReportSolutions        = 104;  // Solutions
    public const int SITEMAP_AddIns				= 1000; // Add-Ins
    public const int SITEMAP_RDPSettings		= 1001; // RDP Settings

    // Customer-specific add-ins
    public const int SITEMAP_SelriRoLicenses   = 1002; // Add-Ins - SelriRo Licences
    public const int SITEMAP_SelriRoUninstall  = 1003; // Add-Ins - SelriRo Uninstall
    public const int SITEMAP_SelriRoUpdates    = 1004; // Add-Ins - SelriRo Update log
    /// <summary>
    /// The specific report IDs start at 1101, above the 1000-range add-in IDs.
    /// </summary>
    public const int SITEMAP_ReportKP1          = 1101; // Specific report (Hardware list)
    public const int SITEMAP_ReportKP2          = 1102; // Specific report (Hardware, Software, Department Inventory)
    public const int SITEMAP_ReportKP3          = 1103; // Specific report (GB Web installations)
    

    // entity type IDs
	public const int ET_Ticket          = 1;
	/// <summary>
	/// Most entity type IDs from ET_Job to ET_Asset are single bits, from 4 = 1 &lt;&lt; 2 up to
	/// 262144 = 1 &lt;&lt; 18.
	/// </summary>
	public const int ET_Job             = 4;
	public const int ET_Customer		= 8;
	public const int ET_Download		= 16;
	public const int ET_Email			= 32;
	public const int ET_Faq				= 64;
	public const int ET_User			= 128;
	public const int ET_Folder          = 256;
	public const int ET_Announcement    = 512;
	public const int ET_Rule			= 1024;
	public const int ET_Sla   			= 2048;
	public const int ET_Team			= 4096;
	public const int ET_Template		= 8132;
	public const int ET_Comment			= 16384;
	public const int ET_Attachment		= 32768;
	public const int ET_Department      = 65536;
	public const int ET_Order           = 131072;
	public const int ET_Asset           = 262144;

    /// <summary>
    /// Bit 16 of USER_FLAGS. CustomAuthenticate ORs it in on a successful login and leaves the
    /// other flag bits unchanged.
    /// </summary>
    public const int USER_FLAGS_ONLINE	= 65536;

	public const int TXN_ORGUNIT = 2;
    public const int TALRODOR_ORGUNIT = 43;
    public const int ASSETTYPE_TALRODORDEVICE = 27;

    public const int ROLE_ENDUSER               = 1;

    /// <summary>
    /// Logging table IDs are looked up by table name in Init. They stay 0 when the row is missing
    /// or the query fails, because SqlGetNumber returns 0 in both cases.
    /// </summary>
    public static int nTicketTableID;
    public static int nCommentTableID;
    public static int nAttachmentTableID;
    public static int nOrderTableID;
    public static int nJobTableID;


    /// <summary>
    /// Set from the IsOracle app setting. In CustomAuthenticate it switches to the Oracle SQL
    /// forms: uppercased user names and a leading NULL column in inserts.
    /// </summary>
    public static bool	m_bOracle;

    /// <summary>
    /// Holds the result of ValidateRegistration, stored by Init.
    /// </summary>
    protected static bool	m_bRegistered;

	//-------------------------------------------------
	public static string m_sLogPath;
	/// <summary>
	/// Absolute path of the Blowfish DLL under the site's Bin folder, mapped in Init.
	/// </summary>
	public static string m_sBlowFishDll;
    /// <summary>
    /// Last write time of Helpdesk.dll as text, captured by Init.
    /// </summary>
    public static string m_sHdDllDate;

    //-------------------------------------------------
    public static string m_sDatabase;
    public static string m_sDataSource;


	//-------------------------------------------------
    public static int m_nDefaultOrgUnitID;

    // "Beta" licence 
    public static bool m_bBeta;


    //-------------------------------------------------
    public static int m_nLastDay       = 0;
    /// <summary>
    /// Day of month (1 to 31) that the reload guard in Init compares against the current day.
    /// </summary>
    public static int m_nInitLastDay   = 0;
	/// <summary>
	/// Logging level: above 0 enables LOGMSG, -1 silences LogMsg entirely, and 0 lets only direct
	/// LogMsg calls write.
	/// </summary>
	public static int m_nLog           = 0;
    public static int m_nDoNotSendEmails = 0;


    //-------------------------------------------------
    // Customer-specific settings
    //-------------------------------------------------

    // default values
    public static bool m_bEvlelix = false;

    //-------------------------------------------------
    // Customer-specific settings
    //-------------------------------------------------

    public static int m_nObjOrgUnitID;
    /// <summary>
    /// These IDs are filled only by Init when m_bAllazoPoj is set; otherwise they stay 0.
    /// </summary>
    public static int m_nRoleVSystemuID;
    public static int m_nAktivum;
    public static int m_nAssetTypePozadavek;
    public static int m_nDefinicePrav;
    public static int m_nDefiniceAktiv;
    public static int m_nEvidencePrav;
    public static int m_nCategoryPrideleniPrav;
    public static int m_nAttributeTypeRead;
    public static int m_nAttributeTypeWrite;
    public static int m_nAttributeTypeDate;
    //-------------------------------------------------
    public static bool m_bAllazoPoj = false;


    // Initialization
    //------------------------------------------------
	public static void Init(bool bForceReinit)
	{
		// The first call always loads. A later call reloads when the day of month differs from
		// m_nInitLastDay, or when bForceReinit is true; otherwise it returns at once.
		// m_nInitLastDay is set only inside this check and not on the first load, so the second
		// call also reloads. Example: it is stored as 14 and a call comes on the 15th, so it
		// becomes 15 and everything reloads; a repeat call on the 15th returns unless forced.
		if (m_bInit == true)
        {
            if (System.DateTime.Now.Day != m_nInitLastDay)
            {
                m_nInitLastDay = System.DateTime.Now.Day;
            }
            else if (!bForceReinit)
            {
                return;
            }
        }

        // Set before the loads below. If one of them throws, a later unforced call on the same day
        // still returns early.
        m_bInit = true;
        
        m_nLastDay = System.DateTime.Now.Day;
		// A missing app setting gives null, which GetObjectInt turns into 0, so absent keys read
		// as off.
		m_nLog = GLOBAL.GetObjectInt(ConfigurationManager.AppSettings["Log"]);
        m_nDoNotSendEmails = GLOBAL.GetObjectInt(ConfigurationManager.AppSettings["DoNotSendEmails"]);
        m_bOracle = GLOBAL.GetObjectInt(ConfigurationManager.AppSettings["IsOracle"]) > 0;

        // Each ID comes from the first column of the first matching row, or is 0 when no row
        // matches.
        nTicketTableID = SqlGetNumber("select LOGGINGTABLE_ID from TLoggingTable where LOGGINGTABLE_NAME = 'TTicket'");
        nCommentTableID = SqlGetNumber("select LOGGINGTABLE_ID from TLoggingTable where LOGGINGTABLE_NAME = 'TComment'");
        nAttachmentTableID = SqlGetNumber("select LOGGINGTABLE_ID from TLoggingTable where LOGGINGTABLE_NAME = 'TAttachment'");
        nOrderTableID = SqlGetNumber("select LOGGINGTABLE_ID from TLoggingTable where LOGGINGTABLE_NAME = 'TOrder'");
        nJobTableID = SqlGetNumber("select LOGGINGTABLE_ID from TLoggingTable where LOGGINGTABLE_NAME = 'TJob'");


        m_nDefaultOrgUnitID = GLOBAL.SqlGetNumber("select min(ORGUNIT_ID) from TOrgUnit");

        // MapPath turns the virtual "~\Bin\..." path into a physical file path under the
        // application root.
        m_sBlowFishDll = System.Web.Hosting.HostingEnvironment.MapPath("~\\Bin\\MyBlowfish.dll");

        m_bRegistered = ValidateRegistration();


        m_bBeta = (GLOBAL.GetObjectInt(ConfigurationManager.AppSettings["Beta"]) > 0);

        m_bEvlelix = (GLOBAL.GetObjectInt(ConfigurationManager.AppSettings["Evlelix"]) > 0);

        // Customer-specific settings
        //----------------------------------
		m_bAllazoPoj = GLOBAL.GetObjectInt(ConfigurationManager.AppSettings["AllazoPoj"]) > 0;
		// Config-supplied names have single quotes doubled before they are placed inside the SQL
		// string literals.
		if (m_bAllazoPoj)
		{
            m_nRoleVSystemuID = SqlGetNumber("select ASSETTYPE_ID from TAssetType where ASSETTYPE_NAME = '" + GLOBAL.GetObjectString(ConfigurationManager.AppSettings["AllazoPoj_RoleVSystemech"]).Replace("'", "''") + "'");
            m_nAktivum = SqlGetNumber("select ASSETTYPE_ID from TAssetType where ASSETTYPE_NAME = '" + GLOBAL.GetObjectString(ConfigurationManager.AppSettings["AllazoPoj_Aktiva"]).Replace("'", "''") + "'");
            m_nAssetTypePozadavek = SqlGetNumber("select ASSETTYPE_ID from TAssetType where ASSETTYPE_NAME = 'Požadavek'");
            // Both look up the asset whose attribute of type 17 holds the given literal text.
            m_nDefinicePrav = SqlGetNumber("select ASSET_ID from TAsset, TAttribute where ASSET_ID = ATTRIBUTE_ASSET_ID and ATTRIBUTE_STRING = 'Definice práv' and ATTRIBUTE_ATTRIBUTETYPE_ID = 17");
            m_nDefiniceAktiv = SqlGetNumber("select ASSET_ID from TAsset, TAttribute where ASSET_ID = ATTRIBUTE_ASSET_ID and ATTRIBUTE_STRING = 'Definice aktiv' and ATTRIBUTE_ATTRIBUTETYPE_ID = 17");
            string sEvidencePravNazev = GLOBAL.GetObjectString(ConfigurationManager.AppSettings["AllazoPoj_Evidence"]);
            m_nObjOrgUnitID = GLOBAL.GetObjectInt(ConfigurationManager.AppSettings["AllazoPoj_ObjOrgUnit"]);
            m_nEvidencePrav = GLOBAL.SqlGetNumber("select ASSET_ID from TAsset, TAttribute where ASSET_ID = ATTRIBUTE_ASSET_ID and ATTRIBUTE_STRING = '" + sEvidencePravNazev.Replace("'", "''") + "' and ATTRIBUTE_ATTRIBUTETYPE_ID = 17");
            // SqlGetNumber reads column 0 of the first row, so this takes whichever column comes
            // first in TItemCategory.
            m_nCategoryPrideleniPrav = SqlGetNumber("select * from TItemCategory where ITEMCATEGORY_NAME = 'Přidělení práv'");
            m_nAttributeTypeRead = SqlGetNumber("select ATTRIBUTETYPE_ID from TAttributeType where ATTRIBUTETYPE_NAME = 'Čtení'");
            m_nAttributeTypeWrite = SqlGetNumber("select ATTRIBUTETYPE_ID from TAttributeType where ATTRIBUTETYPE_NAME = 'Zápis'");
            m_nAttributeTypeDate = SqlGetNumber("select ATTRIBUTETYPE_ID from TAttributeType where ATTRIBUTETYPE_NAME = 'Datum'");
        }

		// Each call fills the referenced map, keyed by the first named column and valued by the
		// second.
		GLOBAL.SqlGetIntStringMap("select ORGUNIT_ID, ORGUNIT_NAME from TOrgUnit", "ORGUNIT_ID", "ORGUNIT_NAME", ref mapOrgUnitNames);
        GLOBAL.SqlGetIntStringMap("select ITEM_NUMBER, ITEM_LABEL from TItem where ITEM_TABLE = 'TComputer'", "ITEM_NUMBER", "ITEM_LABEL", ref mapComputerItems);
        GLOBAL.SqlGetIntStringMap("select ITEM_NUMBER, ITEM_LABEL from TItem where ITEM_TABLE = 'TUser'", "ITEM_NUMBER", "ITEM_LABEL", ref mapUserItems);

        CSettings.Init(false);

        String sHdDll = HostingEnvironment.MapPath("~\\Bin\\Helpdesk.dll");
        FileInfo file = new FileInfo(sHdDll);
        // LastWriteTime.ToString() uses the current culture's date and time format.
        m_sHdDllDate = file.LastWriteTime.ToString();

        // Written only when m_nLog > 0.
        LOGMSG("Init");
    }


    // LogMsg
    //------------------------------------------------
	public static void LOGMSG(string sText)
	{
		if (m_nLog > 0)
		{
			LogMsg(sText);
		}
	}


	public static void LogMsg(string sText)
	{
        // -1 turns off logging even for direct LogMsg calls, which otherwise ignore m_nLog.
        if (m_nLog == -1)
        {
            return;
        }

        // The LogPath setting wins; the system temp folder is the fallback. The folder is created
        // if it does not exist.
        if (m_sLogPath == null || m_sLogPath.Length == 0)
        {
    		string sLogPath = GLOBAL.GetObjectString(ConfigurationManager.AppSettings["LogPath"]);

		    if (sLogPath.Length > 0)
		    {
                m_sLogPath = sLogPath;
            }
            else
            {
                m_sLogPath = Path.GetTempPath();
            }

            if (!Directory.Exists(m_sLogPath))
            {
                Directory.CreateDirectory(m_sLogPath);
            }

            // The file name is appended without a separator, so a configured LogPath must end in a
            // backslash. Path.GetTempPath already does. Example: "C:\Logs\" becomes "C:\Logs\"
            // plus the fixed log file name.
            m_sLogPath = m_sLogPath + "SelriRo_Helpdesk.log";
		}

        // Frame 1 is the direct caller of LogMsg. When the call comes through LOGMSG, the file and
        // line reported are those inside LOGMSG. The line number is 0 when no debug symbols are
        // available.
        System.Diagnostics.StackFrame stackFrame = new System.Diagnostics.StackFrame(1, true);

        // get line number
        int nLineNo = stackFrame.GetFileLineNumber();

        string sFilePath;
        string sFileName;
        SplitPath(stackFrame.GetFileName(), out sFilePath, out sFileName);

        // Each entry reads: timestamp - request URL - message - [file: line].
        sText = System.DateTime.Now.ToString("yyyy-MM-dd hh:mm:ss") + " - " + System.Web.HttpContext.Current.Request.Url.ToString() + " - " + 
            sText + " - [" + sFileName + ": " + nLineNo.ToString() + "]";

		// The file is opened in append mode and closed after every line, so entries from separate
		// calls accumulate.
		TextWriter tw = new StreamWriter(m_sLogPath, true);
		tw.WriteLine(sText);
		tw.Close();
	}


    //-----------
    // split text by spaces
    //-----------
    public static string[] GetSearchWords(string text)
    {
        // Semicolons, commas, angle brackets and double quotes are turned into spaces so they act
        // as word separators.
        text = text.Replace(";", " ");
        text = text.Replace(",", " ");
        text = text.Replace("<", " ");
        text = text.Replace(">", " ");
        text = text.Replace("\"", " ");

        // Each run of non-whitespace becomes one word. Example: a,b;"c d" gives ["a", "b", "c",
        // "d"]; text with no words gives an empty array.
        string pattern = @"\S+";
        Regex re = new Regex(pattern);
        MatchCollection mc = re.Matches(text);

        string[] strarr = new String[mc.Count];

        for (int i = 0; i < mc.Count; i++)
        {
            strarr[i] = mc[i].Value;
        }

        return strarr;
    }


	public static bool EmailMatch(string child)
	{
		Match match = Regex.Match(child, @"([a-zA-Z0-9_\-\.]+)@([a-zA-Z0-9_\-\.]+)\.([a-zA-Z]{2,5})", RegexOptions.IgnoreCase);
		return match.Success;
	}


    //------------
	public static int GetObjectInt(object obj)
	{
		// DBNull and the empty string give 0. null also gives 0, because Convert.ToString of a
		// null object returns "". Non-numeric text throws a FormatException.
		int i = 0;

		if (obj != DBNull.Value && Convert.ToString(obj) != "")
		{
			i = Convert.ToInt32(obj);
		}

		return i;
	}

    //------------
	public static int GetTextInt(string s)
	{
		// An empty string gives 0; other text goes to Convert.ToInt32 and throws if it is not a
		// number.
		int i = 0;

		if (s.Length > 0)
		{
			i = Convert.ToInt32(s);
		}

		return i;
	}


    //------------
	public static string GetObjectString(object obj)
	{
		// DBNull gives ""; null also gives "" through Convert.ToString.
		string s = "";

		if (obj != DBNull.Value)
		{
			s = Convert.ToString(obj);
		}

		return s;
	}

    //------------
    public static string GetObjectDataText(object objValue)
    {
        // Column data stored as bytes is decoded with the system default encoding.
        if (GLOBAL.IsNull2(objValue) == false)
        {
            return Encoding.Default.GetString((byte[])objValue);
        }

        return "";
    }

    //------------
    public static double GetTextDouble(string s)
    {
        // An empty string gives 0; otherwise the text is parsed with the current culture's decimal
        // separator.
        double d = 0;

        if (s.Length > 0)
        {
            d = Convert.ToDouble(s);
        }

        return d;
    }

    //------------
	public static string GetObjectDate(object obj)
	{
		// Dates before 1900 render as "", including new DateTime() as returned by SqlGetDateTime
		// on no result. The short time is appended only when the hour or minute is nonzero.
		// Example: 10:30 shows date and time, while 00:00:45 shows the date only.
		string s = "";

		if (obj != DBNull.Value)
		{
            DateTime dt = (DateTime)obj;
            if (dt.Year >= 1900)
			{
                string sFormat = Resources.Resource.DateFormat;

                if (dt.Hour > 0 || dt.Minute > 0)
                {
                    sFormat = sFormat + " " + Resources.Resource.TimeFormatShort;
                }

                s = dt.ToString(sFormat);
            }
		}

		return s;
	}

    //------------
    public static string GetObjectDate0(object obj)
    {
        // Same rules as GetObjectDate, but with a fixed pattern. In .NET custom formats "/" stands
        // for the culture's date separator, so the output can differ between cultures.
        string s = "";

        if (obj != DBNull.Value)
        {
            DateTime dt = (DateTime)obj;
            if (dt.Year >= 1900)
            {
                string sFormat = "yyyy/MM/dd";

                if (dt.Hour > 0 || dt.Minute > 0)
                {
                    sFormat = "yyyy/MM/dd HH:mm";
                }

                s = dt.ToString(sFormat);
            }
        }

        return s;
    }



    //------------
    public static void SqlExecute(string sCmd)
    {
        // Every call opens and closes its own connection. Errors are only logged, so the caller
        // cannot tell whether the statement ran.
        String sConn = ConfigurationManager.ConnectionStrings["Helpdesk"].ConnectionString;
        OleDbConnection dbConnection = new OleDbConnection(sConn);

        try
        {
            dbConnection.Open();
            OleDbCommand dbCmd = new OleDbCommand(sCmd, dbConnection);
            dbCmd.ExecuteNonQuery();

        }
        catch(Exception e)
        {
			GLOBAL.LogMsg(Resources.Resource.Error + ": " + e.Message.ToString());
		}

        if(dbConnection.State == ConnectionState.Open)
	    {
		    dbConnection.Close();
	    }
	}

    //------------
    public static void SqlExecute(string sCmd, int ID)
    {
        String sConn = ConfigurationManager.ConnectionStrings["Helpdesk"].ConnectionString;
        OleDbConnection dbConnection = new OleDbConnection(sConn);

        try
        {
            dbConnection.Open();

			// ID is appended as text to the end of the command. Example: "delete from TX where
			// X_ID = " with 5 gives "... = 5".
			string sSql = sCmd + ID;

            OleDbCommand dbCmd = new OleDbCommand(sSql, dbConnection);
            dbCmd.ExecuteNonQuery();

        }
        catch(Exception e)
        {
			GLOBAL.LogMsg(Resources.Resource.Error + ": " + e.Message.ToString());
		}

        if(dbConnection.State == ConnectionState.Open)
	    {
		    dbConnection.Close();
	    }
	}
	
    //------------
    public static int SqlGetNumber(string sQuery)
    {
        // Returns column 0 of the first row converted to int. It returns 0 when there is no row,
        // the value is NULL, or any error occurs, so 0 cannot be told apart from a real zero.
        int index = 0;
    
        String sConn = ConfigurationManager.ConnectionStrings["Helpdesk"].ConnectionString;
        OleDbConnection dbConnection = new OleDbConnection(sConn);
        try
	    {
		    dbConnection.Open();
		    OleDbCommand dbCmd = new OleDbCommand (sQuery, dbConnection);
		
		    OleDbDataReader reader = dbCmd.ExecuteReader ();
		    if (reader.Read())
		    {
				Object val = reader[0];
				if (IsNull2(val) == false)
				{
					index = Convert.ToInt32 (val);
				}
			}
	
		    reader.Close ();
	    }
	    catch(Exception e)
	    {
			GLOBAL.LogMsg(Resources.Resource.Error + ": " + e.Message.ToString());
		}
	    
	    if(dbConnection.State == ConnectionState.Open)
	    {
		    dbConnection.Close();
	    }
	    
	    return index;
    }


    //------------
    public static string SqlGetString(string sQuery)
    {
        // Same pattern as SqlGetNumber: the first column of the first row as text, or "" when
        // there is no row, the value is NULL, or an error occurs.
        string s = "";
    
        String sConn = ConfigurationManager.ConnectionStrings["Helpdesk"].ConnectionString;
        OleDbConnection dbConnection = new OleDbConnection(sConn);
        try
	    {
		    dbConnection.Open();
		    OleDbCommand dbCmd = new OleDbCommand (sQuery, dbConnection);
		
		    OleDbDataReader reader = dbCmd.ExecuteReader ();
		    if (reader.Read())
		    {
				Object val = reader[0];
				if (IsNull2(val) == false)
				{
					s = Convert.ToString (val);
				}
			}
	
		    reader.Close ();
	    }
	    catch(Exception e)
	    {
			GLOBAL.LogMsg(Resources.Resource.Error + ": " + e.Message.ToString());
		}
	    
	    if(dbConnection.State == ConnectionState.Open)
	    {
		    dbConnection.Close();
	    }
	    
	    return s;
    }


    //------------
    public static DateTime SqlGetDateTime(string sQuery)
    {
        // new DateTime() (year 1) is returned on no row, a NULL value or an error. GetObjectDate
        // renders it as "".
        DateTime date = new DateTime();

        String sConn = ConfigurationManager.ConnectionStrings["Helpdesk"].ConnectionString;
        OleDbConnection dbConnection = new OleDbConnection(sConn);
        try
        {
            dbConnection.Open();
            OleDbCommand dbCmd = new OleDbCommand(sQuery, dbConnection);

            OleDbDataReader reader = dbCmd.ExecuteReader();
            if (reader.Read())
            {
                Object val = reader[0];
                if (IsNull2(val) == false)
                {
                    date = Convert.ToDateTime(val);
                }
            }

            reader.Close();
        }
        catch (Exception e)
        {
            GLOBAL.LogMsg(Resources.Resource.Error + ": " + e.Message.ToString());
        }

        if (dbConnection.State == ConnectionState.Open)
        {
            dbConnection.Close();
        }

        return date;
    }
    
	//------------
	public static string GetLanguage()
	{
		// The Language query parameter takes precedence over the browser header, and en-US is the
		// fallback.
		string sLang = "en-US";
		
		string sLanguage = sLang;
		
		object oLanguage = System.Web.HttpContext.Current.Request.QueryString["Language"];
		if (oLanguage != null)
		{
			// Names match case-insensitively, e.g. "czech" gives cs-CZ. An unknown name keeps
			// en-US but is still stored in the session. An empty value (present but blank) sets
			// nothing and skips the header check.
			string s = System.Convert.ToString(oLanguage);
			if (s.Length > 0)
			{
				if (s.ToUpper() == "Czech".ToUpper()) 	 {sLanguage = "cs-CZ";}
				if (s.ToUpper() == "Polish".ToUpper()) 	 {sLanguage = "pl-PL";}
				if (s.ToUpper() == "English".ToUpper())	 {sLanguage = "en-US";}
				if (s.ToUpper() == "Russian".ToUpper())	 {sLanguage = "ru-RU";}
				if (s.ToUpper() == "Hungarian".ToUpper()){sLanguage = "hu-HU";}
					
				System.Web.HttpContext.Current.Session["UserLanguage"] = sLanguage;
			}
		}
		else
		{
			oLanguage = System.Web.HttpContext.Current.Request.ServerVariables["HTTP_ACCEPT_LANGUAGE"];
			if (oLanguage != null)
			{
				string s = System.Convert.ToString(oLanguage);
				// Only the first two letters of the Accept-Language header count. Example:
				// "cs-CZ,cs;q=0.9" gives "cs", which gives cs-CZ.
				s = s.Substring(0, Math.Min(2, s.Length));
				if (s.Length > 0)
				{
					if (s.ToUpper() == "CS".ToUpper()) 	 {sLanguage = "cs-CZ";}
					if (s.ToUpper() == "PL".ToUpper()) 	 {sLanguage = "pl-PL";}
					if (s.ToUpper() == "EN".ToUpper())	 {sLanguage = "en-US";}
					if (s.ToUpper() == "RU".ToUpper())	 {sLanguage = "ru-RU";}
					if (s.ToUpper() == "HU".ToUpper()){sLanguage = "hu-HU";}

					System.Web.HttpContext.Current.Session["UserLanguage"] = sLanguage;
				}
			}
		}
	
		return sLanguage;
	}


    //------------
	public static int CustomAuthenticate(string sAuthType, string sUsername, string sPassword, string sIP, ref string sError)
	{
        GLOBAL.LOGMSG("CustomAuthenticate");

        // "NTLM" is compared case-insensitively, "Negotiate" only in this exact case. Example:
        // "DOMAIN\jan" becomes "jan".
        if (sAuthType.ToUpper() == "NTLM" || sAuthType == "Negotiate")
        {
            // for NTLM and Negotiate strip off the domain name
            //
            if (sUsername.IndexOf('\\') != -1)
            {
                sUsername = sUsername.Substring((sUsername.IndexOf('\\') + 1));
            }
        }


        int nUserId = 0;
        string sPasswordBD = "";

        String sConn = ConfigurationManager.ConnectionStrings["Helpdesk"].ConnectionString;
        OleDbConnection dbConnection = new OleDbConnection(sConn);
        try
        {
	        if (m_bOracle)
	        {
	            // With Oracle the name is uppercased here, and the login query compares it against
	            // UPPER(USER_USERNAME) below.
	            sUsername = sUsername.ToUpper();
	        }


            dbConnection.Open();

            // Single quotes are doubled so the name can sit inside the SQL string literal.
            string sUsernameSql = (sUsername ?? "").Replace("'", "''");

            string sCmd;
            // A row found with this USER_STATUS condition (nonzero first column) counts as a
            // disabled user and ends the login with user ID 0.
            sCmd = "select * from TUser where " + GLOBAL.MakeBitand("USER_STATUS", 1, 0) + " and USER_USERNAME = '" + sUsernameSql + "'";
            // SqlGetNumber uses its own connection, separate from dbConnection.
            int nStatus = GLOBAL.SqlGetNumber(sCmd);

            if (nStatus > 0)
            {
                sError = Resources.Resource.Error_UserIsDisabled;
                System.Web.HttpContext.Current.Session["ErrorMsg"] = sError + " [" + sUsername + "]";
                GLOBAL.LogMsg(sError);
                return nUserId;
            }

            // A row matching this USER_FLAGS condition means the user is not enabled for the
            // helpdesk, and the login fails with 0.
            sCmd = "select * from TUser where " + GLOBAL.MakeBitand("USER_FLAGS", 2, 0) + " and USER_USERNAME = '" + sUsernameSql + "'";
            int nTechnicaian = GLOBAL.SqlGetNumber(sCmd);

            if (nTechnicaian > 0)
            {
                sError = Resources.Resource.Error_UserHelpdeskNotEnabled;
                System.Web.HttpContext.Current.Session["ErrorMsg"] = sError + " [" + sUsername + "]";
                GLOBAL.LogMsg(sError);
                return nUserId;
            }

            sCmd = "select * from TUser where " + GLOBAL.MakeBitand("USER_STATUS", 1, 1) + " and USER_USERNAME = '" + sUsernameSql + "'";
            if (m_bOracle)
            {
                // USER_USERNAME occurs once in the query, so only the compared column is wrapped
                // in UPPER.
                sCmd = sCmd.Replace("USER_USERNAME", "UPPER(USER_USERNAME)");
            }


		    OleDbCommand dbCmd = new OleDbCommand(sCmd, dbConnection);
		    OleDbDataReader reader = dbCmd.ExecuteReader();

		    if (reader.Read())
		    {
                nUserId = Convert.ToInt32(reader["USER_ID"]);

                // The stored password is read and decoded only when a password was supplied.
                if (sPassword != null)
                {
                    sPasswordBD = Convert.ToString(reader["USER_PASSWORD"]);
                    sPasswordBD = MyBlowfishCS.Class1.Decode(sPasswordBD);
                }
		    }
            else
            {
                // Each early return still passes through the finally block, which closes the
                // connection.
                sError = Resources.Resource.Error_UserDoesNotExist;
                System.Web.HttpContext.Current.Session["ErrorMsg"] = sError + " [" + sUsername + "]";
                GLOBAL.LogMsg(sError);
                nUserId = 0;
                return nUserId;
            }
		
		    reader.Close();



            // check password if logging in from Login.aspx
            //
            if (sPassword != null)
            {
                // A wrong password returns 0 with sError set. Unlike the other failures, it does
                // not set Session["ErrorMsg"] or write to the log.
                if (sPassword != sPasswordBD)
                {
                    nUserId = 0;
                    sError = Resources.Resource.Error_BadPassword;
                    return nUserId;
                }
            }




            // update "last on" IP and date
            //
		    if (nUserId > 0)
		    {
                System.Web.HttpContext.Current.Session["UserName"] = sUsername;

                // change loging date
                int nFlags = GLOBAL.SqlGetNumber("select USER_FLAGS from TUser where USER_ID = " + nUserId);
                // OR adds the online bit and keeps every other flag as it was.
                nFlags = nFlags | GLOBAL.USER_FLAGS_ONLINE;

                // OleDb binds "?" placeholders by position, so the Parameters.Add calls must stay
                // in the same order as the placeholders.
                dbCmd = new OleDbCommand("update TUser set USER_LASTON_IP = ?, USER_LASTON_DATE =?, USER_FLAGS=? where USER_ID = " + nUserId, dbConnection);
                dbCmd.Parameters.Add("USER_LASTON_IP", OleDbType.VarChar, 50).Value = sIP;
                dbCmd.Parameters.Add("USER_LASTON_DATE",OleDbType.Date).Value = System.DateTime.Now;
                dbCmd.Parameters.Add("USER_FLAGS", OleDbType.Integer).Value = nFlags;
                dbCmd.ExecuteNonQuery();
 
                // Logging
                int nHostnameID = GLOBAL.SqlGetNumber("select LOGGINGHOSTNAME_ID from TLoggingHostname where LOGGINGHOSTNAME_NAME = '" + (sIP ?? "").Replace("'", "''") + "'");
                if (nHostnameID == 0)
                {
                    // Values are given by column position. The Oracle form supplies NULL for the
                    // first column, and the other form leaves it out.
                    sCmd = "insert into TLoggingHostname values(?,1,1,1,1)";
                    if (m_bOracle)
                    {
                        sCmd = "insert into TLoggingHostname values(NULL,?,1,1,1,1)";
                    }
                    dbCmd = new OleDbCommand(sCmd, dbConnection);
                    dbCmd.Parameters.Add("LOGGINGHOSTNAME_NAME", OleDbType.VarChar, 100).Value = sIP;
                    dbCmd.ExecuteNonQuery();

                    // Reads the new row's ID over the same connection that did the insert.
                    nHostnameID = GLOBAL.GetLastInsertedItemID(dbConnection, "TLoggingHostname");
                }


                // The login row is written only when logging settings of type 1 are on and the
                // 'Login' action is active.
                int nLoggingSettings = GLOBAL.SqlGetNumber("select LOGGINGSETTINGS_NUMBER from TLoggingSettings where LOGGINGSETTINGS_TYPE = 1");
                if (nLoggingSettings > 0)
                {
                    int nActive = GLOBAL.SqlGetNumber("select LOGGINGACTION_ACTIVE from TLoggingAction where LOGGINGACTION_NAME = 'Login'");
                    if (nActive > 0)
                    {
                        sCmd = "insert into TLoggingData values(0,0,0,0,?,5,?,?,0,NULL,0)";
                        if (m_bOracle)
                        {
                            sCmd = "insert into TLoggingData values(NULL, 0,0,0,0,?,5,?,?,0,NULL,0)";
                        }
                        dbCmd = new OleDbCommand(sCmd, dbConnection);
                        // The three parameters fill the three "?" slots in order: user ID, date
                        // and hostname ID.
                        dbCmd.Parameters.Add("LOGGINGDATA_USER_ID", OleDbType.Integer).Value = nUserId;
                        dbCmd.Parameters.Add("LOGGINGDATA_DATE",OleDbType.Date).Value = System.DateTime.Now;
                        dbCmd.Parameters.Add("LOGGINGDATA_HOSTNAME_ID",OleDbType.Integer).Value = nHostnameID;
                        dbCmd.ExecuteNonQuery();
                    }
                }
            }
		}
		catch (Exception e)
		{
	        // Any failure inside the try block, including the password decode or a logging insert,
	        // ends the login with user ID 0 and an error text that contains the user name.
	        sError = Resources.Resource.Error + ": " + e.Message.ToString() + "[" + sUsername + "]"; 
			GLOBAL.LogMsg(sError);
            nUserId = 0;
		}
        finally
        {
		    if (dbConnection.State == ConnectionState.Open)
		    {
			    dbConnection.Close();
		    }
        }

		return nUserId;
    }

}
