/*
 * Keeps helpdesk settings in memory for each org unit and persists them in the T2Settings table.
 * Init registers each setting's type and default, then gives every unit listed in TOrgUnit its own
 * copy of the defaults. Load then overlays the rows stored for the current unit. The getters look
 * values up for the current unit and call Refresh under m_lock when that unit has no map yet.
 * Save, SaveColumns and SaveItem write values back by inserting a row if none exists and then
 * updating it; values of type 3 pass through MyBlowfishCS.Class1 in both directions.
 */
using System;
using System.Web;
using System.Collections.Generic;
using System.Collections;
using System.Data;
using System.Data.OleDb;
using System.Configuration;
using Lucene.Net.Analysis;
using Lucene.Net.Analysis.Standard;
using Lucene.Net.Index;
using Lucene.Net.QueryParsers;
using Lucene.Net.Search;
using Lucene.Net.Store;
using Lucene.Net.Documents;

public class CSettings
{
    /// <summary>
    /// Maps a setting name to a type code: 1 for a number, 2 for a plain string, 3 for a string
    /// stored encoded. Load and Save use this code to choose the column and to decide whether to
    /// encode or decode.
    /// </summary>
    public static Dictionary<string, int> m_mapTypes = new Dictionary<string, int>();
    /// <summary>
    /// Defaults for type 2 and type 3 names; the string map of each unit starts as a copy of this
    /// dictionary.
    /// </summary>
    public static Dictionary<string, string> m_mapDefaultStrings = new Dictionary<string, string>();
    public static Dictionary<string, int> m_mapDefaultNumbers = new Dictionary<string, int>();
    /// <summary>
    /// Maps a unit ID to that unit's string values. The inner dictionaries are new copies, so
    /// changing one unit's value leaves the defaults and the other units untouched.
    /// </summary>
    public static Dictionary<int, Dictionary<string, string>> m_mapStrings = new Dictionary<int, Dictionary<string, string>>();
    public static Dictionary<int, Dictionary<string, int>> m_mapNumbers = new Dictionary<int, Dictionary<string, int>>();
    /// <summary>
    /// Guards Refresh and the getters. A C# lock is re-entrant on the same thread, so a getter can
    /// call Refresh while it already holds the lock.
    /// </summary>
    private static readonly object m_lock = new object();

    public CSettings()
	{
	}

    /// <summary>
    /// Re-registers the defaults and reloads the current unit's stored values inside the lock, so
    /// the getters, which take the same lock, cannot read between the two steps.
    /// </summary>
    public static void Refresh()
    {
        lock (m_lock)
        {
            Init(true);
            Load();
        }
    }

    public static void Init(bool bReload)
    {
        // Registration runs on first use or on reload. It registers 8 string-type names and 12
        // number names, so each unit's map holds 20 entries across its two dictionaries.
        if (m_mapTypes.Count == 0 || bReload == true)
        {
            AddItem("SmtpServer", "localhost");
            AddItem("FromAddress", "helpdesk@mail.example");
            AddItem("FromName", "Helpdesk");
            AddItem("SmtpPort", 25);
            AddItem("EmailAttachmentsCompress", 1);
            AddItem("PageSize", 25);
            AddItem("UndefinedLists", 0);
            AddItem("OrgUnitsVisibility", 0);
            AddItem("OrgUnitsUsers", 0);
            AddItem("AutoNumbering", 0);
            AddItem("EmailServerType", 0);
            AddItem("EmailServerName", "");
            AddItem("EmailUsername", "");
            AddItemE("EmailPassword");
            AddItem("EmailSSL", 0);
            AddItem("EmailLeaveOnServer", 0);
            AddItem("DownloadEmails", 0);
            AddItem("HelpdeskAddress", "");
            AddItem("HelpdeskLogo", "");
            AddItem("ShowInactiveUsers", 1);
        }

        // Each add is guarded by ContainsKey, so units that are already present keep their
        // existing maps even on reload. Only units new to TOrgUnit get default copies, and Load
        // then overwrites the current unit's values from the table.
        if (m_mapStrings.Count == 0 || bReload == true)
        {
            ArrayList listOrgUniIDs = new ArrayList();
            GLOBAL.SqlGetIntArray("select ORGUNIT_ID from TOrgUnit", "ORGUNIT_ID", ref listOrgUniIDs);
            for (int i = 0; i < listOrgUniIDs.Count; i++)
            {
                Dictionary<string, string> mapStrings = new Dictionary<string, string>();
                foreach (KeyValuePair<string, string> pair in m_mapDefaultStrings)
                {
                    if (!mapStrings.ContainsKey(pair.Key))
                    {
                        mapStrings.Add(pair.Key, pair.Value);
                    }
                }
                if (!m_mapStrings.ContainsKey((int)listOrgUniIDs[i]))
                {
                    m_mapStrings.Add((int)listOrgUniIDs[i], mapStrings);
                }

                Dictionary<string, int> mapNumbers = new Dictionary<string, int>();
                foreach (KeyValuePair<string, int> pair in m_mapDefaultNumbers)
                {
                    if (!mapNumbers.ContainsKey(pair.Key))
                    {
                        mapNumbers.Add(pair.Key, pair.Value);
                    }
                }
                if (!m_mapNumbers.ContainsKey((int)listOrgUniIDs[i]))
                {
                    m_mapNumbers[(int)listOrgUniIDs[i]] = mapNumbers;
                }
            }
        }
    }

    /// <summary>
    /// Registers a string setting (type 2). Calling it again for the same name replaces the type
    /// and the default.
    /// </summary>
    public static void AddItem(string sName, string sDefault)
    {
        m_mapTypes[sName] = 2;
        m_mapDefaultStrings[sName] = sDefault;
    }

    /// <summary>
    /// Registers an encoded string (type 3) with an empty default. Load decodes its stored value
    /// and Save encodes it.
    /// </summary>
    public static void AddItemE(string sName)
    {
        m_mapTypes[sName] = 3;
        m_mapDefaultStrings[sName] = "";
    }

    /// <summary>
    /// Registers a number setting (type 1). The compiler picks the overload from the static type of
    /// the default, so AddItem("PageSize", 25) lands here.
    /// </summary>
    public static void AddItem(string sName, int nDefault)
    {
        m_mapTypes[sName] = 1;
        m_mapDefaultNumbers[sName] = nDefault;
    }

    /// <summary>
    /// Overlays the rows stored for the current unit onto its maps and skips rows whose name was
    /// never registered. The unit's maps must already exist from Init. Any exception ends the load
    /// and is discarded, and the values read before it stay in place.
    /// </summary>
    public static void Load()
    {
        int nOrgUnitID = GLOBAL.GetCurrentOrgUnit();
        System.Data.OleDb.OleDbConnection conn = new System.Data.OleDb.OleDbConnection(ConfigurationManager.ConnectionStrings["Helpdesk"].ConnectionString);
        try
        {
            conn.Open();
            string sqlCommand = "select * from T2Settings where SETTINGS_ORGUNIT_ID = " + nOrgUnitID.ToString();
            System.Data.OleDb.OleDbCommand cmd = new System.Data.OleDb.OleDbCommand(sqlCommand, conn);
            System.Data.OleDb.OleDbDataReader dr = cmd.ExecuteReader();
            while (dr.Read())
            {
                string sName = GLOBAL.GetObjectString(dr["SETTINGS_NAME"]);
                if (m_mapTypes.ContainsKey(sName))
                {
                    if (m_mapTypes[sName] == 1)
                    {
                        m_mapNumbers[nOrgUnitID][sName] = GLOBAL.GetObjectInt(dr["SETTINGS_NUMBER"]);
                    }
                    if (m_mapTypes[sName] == 2)
                    {
                        m_mapStrings[nOrgUnitID][sName] = GLOBAL.GetObjectString(dr["SETTINGS_STRING"]);
                    }
                    if (m_mapTypes[sName] == 3)
                    {
                        m_mapStrings[nOrgUnitID][sName] = MyBlowfishCS.Class1.Decode(GLOBAL.GetObjectString(dr["SETTINGS_STRING"]));
                    }
                }
            }
            dr.Close();
            
            // Runs only when no address is stored and the signed-in user passes the access check
            // for the settings page. The address is then taken from the current request URL with
            // the page file name removed, ignoring case; a request for Settings.aspx inside the
            // site folder leaves the folder URL with its trailing slash. The result is saved and
            // cached, so later loads read it from the table.
            string sHelpdeskAddress = m_mapStrings[nOrgUnitID]["HelpdeskAddress"];
            if (sHelpdeskAddress.Length == 0 && HttpContext.Current.User.Identity.IsAuthenticated && CRoles.ValidateAccess(GLOBAL.GetObjectInt(HttpContext.Current.Session["RoleID"]), 0, (int)ObjectPage.SettingsDisplay, 0, 8))
            {
                sHelpdeskAddress = HttpContext.Current.Request.Url.ToString();
                sHelpdeskAddress = GLOBAL.Replace(sHelpdeskAddress, "Settings.aspx", "", StringComparison.OrdinalIgnoreCase);
                sHelpdeskAddress = GLOBAL.Replace(sHelpdeskAddress, "Default.aspx", "", StringComparison.OrdinalIgnoreCase);
                SaveItem(conn, "HelpdeskAddress", sHelpdeskAddress, 0, nOrgUnitID);
                m_mapStrings[nOrgUnitID]["HelpdeskAddress"] = sHelpdeskAddress;
            }
        }
        catch (Exception e) { string sException = e.Message; }
        // Runs both after success and after a caught exception, and closes the connection only if
        // Open succeeded.
        if (conn.State == ConnectionState.Open)
        {
            conn.Close();
        }
    }

    /// <summary>
    /// Returns the current unit's string value. If the unit has no number map, which Init creates
    /// together with the string map, the settings are reloaded first. An unregistered name, or a
    /// unit still missing after the reload, makes the indexer throw KeyNotFoundException.
    /// </summary>
    public static string GetString(string sName)
    {
        int nOrgUnitID = GLOBAL.GetCurrentOrgUnit();
        lock (m_lock)
        {
            if (!m_mapNumbers.ContainsKey(nOrgUnitID))
            {
                Refresh();
            }
            return m_mapStrings[nOrgUnitID][sName];
        }
    }

    public static int GetNumber(string sName)
    {
        int nOrgUnitID = GLOBAL.GetCurrentOrgUnit();
        lock (m_lock)
        {
            if (!m_mapNumbers.ContainsKey(nOrgUnitID))
            {
                Refresh();
            }
            return m_mapNumbers[nOrgUnitID][sName];
        }
    }

    /// <summary>
    /// Works like GetNumber but for a given unit. Load only overlays stored values for the current
    /// unit, so another unit's map holds stored values only if Load ran while that unit was
    /// current; otherwise it holds the defaults.
    /// </summary>
    public static int GetNumber2(string sName, int nOrgUnitID)
    {
        int n = nOrgUnitID;
        lock (m_lock)
        {
            if (!m_mapNumbers.ContainsKey(n))
            {
                Refresh();
            }
            return m_mapNumbers[n][sName];
        }
    }

    /// <summary>
    /// Writes every value of the current unit: first the strings, with type 3 values encoded and
    /// the number set to 0, then the numbers, with an empty string. On error, the finally block
    /// closes the connection while the exception propagates.
    /// </summary>
    public static void Save()
    {
        int nOrgUnitID = GLOBAL.GetCurrentOrgUnit();
        System.Data.OleDb.OleDbConnection conn = new System.Data.OleDb.OleDbConnection(ConfigurationManager.ConnectionStrings["Helpdesk"].ConnectionString);
        try
        {
            conn.Open();
            foreach (KeyValuePair<string, string> pair in m_mapStrings[nOrgUnitID])
            {
                string sValue = pair.Value;
                if (m_mapTypes[pair.Key] == 3)
                {
                    sValue = MyBlowfishCS.Class1.Encode(pair.Value);
                }
                SaveItem(conn, pair.Key, sValue, 0, nOrgUnitID);
            }
            foreach (KeyValuePair<string, int> pair in m_mapNumbers[nOrgUnitID])
            {
                SaveItem(conn, pair.Key, "", pair.Value, nOrgUnitID);
            }
        }
        catch (Exception e) { string sException = e.Message; throw; }
        finally
        {
            if (conn.State == ConnectionState.Open)
            {
                conn.Close();
            }
        }
    }

    /// <summary>
    /// Stores one flag per list position under the key sName plus the index. A zero entry gets a
    /// row, and any other value has its row deleted. For sName "Cols" and the list [1, 0], the row
    /// Cols0 is deleted and Cols1 is saved.
    /// </summary>
    public static void SaveColumns(string sName, ref ArrayList listVisibleColumns)
    {
        int nOrgUnitID = GLOBAL.GetCurrentOrgUnit();
        System.Data.OleDb.OleDbConnection conn = new System.Data.OleDb.OleDbConnection(ConfigurationManager.ConnectionStrings["Helpdesk"].ConnectionString);
        try
        {
            conn.Open();
            for (int i = 0; i < listVisibleColumns.Count; i++)
            {
                string sKey = sName + i.ToString();
                if (GLOBAL.GetObjectInt(listVisibleColumns[i]) == 0)
                {
                    SaveItem(conn, sKey, "", 0, nOrgUnitID);
                }
                else
                {
                    System.Data.OleDb.OleDbCommand cmdDelete = new System.Data.OleDb.OleDbCommand("delete from T2Settings where SETTINGS_NAME = ? and SETTINGS_ORGUNIT_ID = ?", conn);
                    cmdDelete.Parameters.Add("SETTINGS_NAME", System.Data.OleDb.OleDbType.VarChar, 256).Value = sKey;
                    cmdDelete.Parameters.Add("SETTINGS_ORGUNIT_ID", System.Data.OleDb.OleDbType.Integer).Value = nOrgUnitID;
                    cmdDelete.ExecuteNonQuery();
                }
            }
        }
        catch (Exception e) { string sException = e.Message; }
        if (conn.State == ConnectionState.Open)
        {
            conn.Close();
        }
    }

    /// <summary>
    /// Upserts one row for (sName, nOrgUnitID). It counts the matching rows, inserts a placeholder
    /// row when there are none, and then updates both value columns. The insert gives its values by
    /// position, so it depends on the table's column order. Exceptions from either step propagate
    /// to the caller.
    /// </summary>
    public static void SaveItem(System.Data.OleDb.OleDbConnection conn, string sName, string sValue, int nNumber, int nOrgUnitID)
    {
        try
        {
            System.Data.OleDb.OleDbCommand cmdCount = new System.Data.OleDb.OleDbCommand("select count(*) from T2Settings where SETTINGS_NAME = ? and SETTINGS_ORGUNIT_ID = ?", conn);
            cmdCount.Parameters.Add("SETTINGS_NAME", System.Data.OleDb.OleDbType.VarChar, 256).Value = sName;
            cmdCount.Parameters.Add("SETTINGS_ORGUNIT_ID", System.Data.OleDb.OleDbType.Integer).Value = nOrgUnitID;
            int nSqlCommand = Convert.ToInt32(cmdCount.ExecuteScalar());
            if (nSqlCommand == 0)
            {
                System.Data.OleDb.OleDbCommand cmdInsert = new System.Data.OleDb.OleDbCommand("insert into T2Settings values (?, NULL, 0, '', ?)", conn);
                cmdInsert.Parameters.Add("SETTINGS_NAME", System.Data.OleDb.OleDbType.VarChar, 256).Value = sName;
                cmdInsert.Parameters.Add("SETTINGS_ORGUNIT_ID", System.Data.OleDb.OleDbType.Integer).Value = nOrgUnitID;
                cmdInsert.ExecuteNonQuery();
            }
        }
        catch (Exception e) { string sException = e.Message; throw; }
        try
        {
            // OleDb binds ? markers by position, not by name. The parameters are therefore added
            // in marker order, and the unit ID is added twice: once for the SET and once for the
            // WHERE.
            System.Data.OleDb.OleDbCommand cmd = new System.Data.OleDb.OleDbCommand("update T2Settings set SETTINGS_STRING=?, SETTINGS_NUMBER=?, SETTINGS_ORGUNIT_ID=? where SETTINGS_NAME=? and SETTINGS_ORGUNIT_ID=?", conn);
            cmd.Parameters.Add("SETTINGS_STRING", System.Data.OleDb.OleDbType.VarChar, 256).Value = sValue;
            cmd.Parameters.Add("SETTINGS_NUMBER", System.Data.OleDb.OleDbType.Integer).Value = nNumber;
            cmd.Parameters.Add("SETTINGS_ORGUNIT_ID", System.Data.OleDb.OleDbType.Integer).Value = nOrgUnitID;
            cmd.Parameters.Add("SETTINGS_NAME", System.Data.OleDb.OleDbType.VarChar, 256).Value = sName;
            cmd.Parameters.Add("SETTINGS_ORGUNIT_ID", System.Data.OleDb.OleDbType.Integer).Value = nOrgUnitID;
            cmd.ExecuteNonQuery();
        }
        catch (Exception e) { string sException = e.Message; throw; }
    }
}
