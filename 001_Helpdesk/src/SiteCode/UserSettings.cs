/*
 * Reads and writes one user's named settings in TUserSettings, where each setting holds a string
 * and a number, and opens a new connection for every call. GetString and Set work for the one user
 * fixed at construction. SaveItem is the shared insert-or-update: it runs on a connection the
 * caller has already opened and lets its exceptions through to the caller.
 */
using System;
using System.Configuration;
using System.Data;
using System.Data.OleDb;

// Settings of one user (TUserSettings: USERSETTINGS_NAME, USERSETTINGS_STRING, USERSETTINGS_NUMBER,
// USERSETTINGS_USER_ID): language, sort orders, saved list filters.
public class UserSettings
{
    private int m_nUserID;

    public UserSettings(int nUserID)
    {
        m_nUserID = nUserID;
    }

    public string GetString(string sName)
    {
        OleDbConnection conn = new OleDbConnection(ConfigurationManager.ConnectionStrings["Helpdesk"].ConnectionString);
        try
        {
            conn.Open();
            OleDbCommand cmd = new OleDbCommand("select USERSETTINGS_STRING from TUserSettings where USERSETTINGS_NAME = ? and USERSETTINGS_USER_ID = ?", conn);
            cmd.Parameters.Add("USERSETTINGS_NAME", OleDbType.VarChar, 256).Value = sName;
            cmd.Parameters.Add("USERSETTINGS_USER_ID", OleDbType.Integer).Value = m_nUserID;
            // ExecuteScalar yields null when no row matches, and that null is passed to
            // GetObjectString as it is.
            return GLOBAL.GetObjectString(cmd.ExecuteScalar());
        }
        catch (Exception e)
        {
            GLOBAL.LogMsg(Resources.Resource.Error + ": " + e.Message);
            // An error is logged and comes back as an empty string, so a caller cannot tell a
            // failure from an empty value.
            return "";
        }
        finally
        {
            if (conn.State == ConnectionState.Open) conn.Close();
        }
    }

    public void Set(string sName, string sValue)
    {
        // A user id of zero or below writes nothing and reports nothing.
        if (m_nUserID <= 0) return;
        OleDbConnection conn = new OleDbConnection(ConfigurationManager.ConnectionStrings["Helpdesk"].ConnectionString);
        try
        {
            conn.Open();
            // Set always stores 0 as the number, so only the string carries the value.
            SaveItem(conn, sName, sValue, 0, m_nUserID);
        }
        catch (Exception e)
        {
            GLOBAL.LogMsg(Resources.Resource.Error + ": " + e.Message);
        }
        finally
        {
            if (conn.State == ConnectionState.Open) conn.Close();
        }
    }

    // Writes one setting of a user on an open connection: inserts the row when the user has none of
    // that name, else updates it.
    public static void SaveItem(OleDbConnection conn, string sName, string sValue, int nNumber, int nUserID)
    {
        OleDbCommand cmdCount = new OleDbCommand("select count(*) from TUserSettings where USERSETTINGS_NAME = ? and USERSETTINGS_USER_ID = ?", conn);
        cmdCount.Parameters.Add("USERSETTINGS_NAME", OleDbType.VarChar, 256).Value = sName;
        cmdCount.Parameters.Add("USERSETTINGS_USER_ID", OleDbType.Integer).Value = nUserID;
        OleDbCommand cmd;
        if (Convert.ToInt32(cmdCount.ExecuteScalar()) == 0)
        {
            // The insert lists its columns as string, number, name and user id, the same order as
            // the update's set and where markers, so the one parameter list below serves both
            // statements.
            cmd = new OleDbCommand("insert into TUserSettings (USERSETTINGS_STRING, USERSETTINGS_NUMBER, USERSETTINGS_NAME, USERSETTINGS_USER_ID) values (?, ?, ?, ?)", conn);
        }
        else
        {
            cmd = new OleDbCommand("update TUserSettings set USERSETTINGS_STRING = ?, USERSETTINGS_NUMBER = ? where USERSETTINGS_NAME = ? and USERSETTINGS_USER_ID = ?", conn);
        }
        // A null value is stored as an empty string; these parameters are bound by position, in
        // the order they are added.
        cmd.Parameters.Add("USERSETTINGS_STRING", OleDbType.VarChar, 4000).Value = sValue ?? "";
        cmd.Parameters.Add("USERSETTINGS_NUMBER", OleDbType.Integer).Value = nNumber;
        cmd.Parameters.Add("USERSETTINGS_NAME", OleDbType.VarChar, 256).Value = sName;
        cmd.Parameters.Add("USERSETTINGS_USER_ID", OleDbType.Integer).Value = nUserID;
        cmd.ExecuteNonQuery();
    }
}
