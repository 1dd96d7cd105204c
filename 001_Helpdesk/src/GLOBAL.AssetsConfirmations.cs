/*
 * Helpers on the GLOBAL partial class for a helpdesk web app. They load query results into
 * dictionaries, record confirmation decisions and show their status, and create assets together
 * with their attribute rows, shares, processes and entity links; the rest are small formatting and
 * UI helpers. Each database helper opens its own OleDb connection from the "Helpdesk" connection
 * string, passes any caught exception to LogMsg instead of rethrowing it, and closes the
 * connection if it is still open. Confirmation status lives in the low three bits of a flags
 * integer, which Confirm writes and the GetConfirm* methods read. Attributes follow a
 * create-then-update order: AddAsset inserts the TAttribute rows and the SetAttribute methods only
 * update them.
 */
using System;
using System.Collections;
using System.Collections.Generic;
using System.Data;
using System.Configuration;
using System.Linq;
using System.Web;
using System.Web.Security;
using System.Web.UI;
using System.Web.UI.HtmlControls;
using System.Web.UI.WebControls;
using System.Web.UI.WebControls.WebParts;

using System.Data.OleDb;
using System.Text;
using System.Drawing;
using Lucene.Net.Documents;
using Lucene.Net.Search;
using System.Net.Mail;

public partial class GLOBAL
{
    /// <summary>
    /// Runs sCmd and adds one int key to string value entry per row to the caller's map. The map is
    /// appended to and never cleared, so entries it already holds are kept. If a key repeats, the
    /// first row read wins. If the query fails, the rows added before the failure stay in the map
    /// and the error is only logged.
    /// </summary>
    public static void SqlGetIntStringMap(string sCmd, string sKeyColumn, string sValueColumn, ref Dictionary<int, string> map)
    {
        OleDbConnection conn = new OleDbConnection(ConfigurationManager.ConnectionStrings["Helpdesk"].ConnectionString);
        try
        {
            conn.Open();
            OleDbCommand cmd = new OleDbCommand(sCmd, conn);
            OleDbDataReader dr = cmd.ExecuteReader();
            while (dr.Read())
            {
                // With an empty sKeyColumn no column is read, so every row maps key 0 to "" and
                // only the first row is added.
                int nKey = 0;
                if (sKeyColumn.Length > 0)
                    nKey = GetObjectInt(dr[sKeyColumn]);
                string sValue = "";
                if (sKeyColumn.Length > 0)
                    sValue = GetObjectString(dr[sValueColumn]);
                // Skipping keys that are already present keeps Dictionary.Add from throwing on
                // duplicate keys. Such a throw would land in the catch and end the loop early.
                if (!map.ContainsKey(nKey))
                    map.Add(nKey, sValue);
            }
            dr.Close();
        }
        catch (Exception err)
        {
            LogMsg(Resources.Resource.Error + ": " + err.Message.ToString());
        }
        if (conn.State == ConnectionState.Open)
            conn.Close();
    }


    /// <summary>
    /// Builds a string key to int value map from the rows of sCmd, appending to the caller's
    /// dictionary with the first row per key winning. When bAllowAddEmptyString is false, rows
    /// whose key reads as empty, including all rows when sKeyColumn is empty, are skipped.
    /// </summary>
    public static void SqlGetStringIntMap(string sCmd, string sKeyColumn, string sValueColumn, ref Dictionary<string, int> map, bool bAllowAddEmptyString)
    {
        OleDbConnection conn = new OleDbConnection(ConfigurationManager.ConnectionStrings["Helpdesk"].ConnectionString);
        try
        {
            conn.Open();
            OleDbCommand cmd = new OleDbCommand(sCmd, conn);
            OleDbDataReader dr = cmd.ExecuteReader();
            while (dr.Read())
            {
                string sKey = "";
                if (sKeyColumn.Length > 0)
                    sKey = GetObjectString(dr[sKeyColumn]);
                // For example, with bAllowAddEmptyString false, a row whose key column converts to
                // "" is dropped before its value column is read.
                if (sKey.Length > 0 || bAllowAddEmptyString)
                {
                    int nValue = 0;
                    if (sKeyColumn.Length > 0)
                        nValue = GetObjectInt(dr[sValueColumn]);
                    if (!map.ContainsKey(sKey))
                        map.Add(sKey, nValue);
                }
            }
            dr.Close();
        }
        catch (Exception err)
        {
            LogMsg(Resources.Resource.Error + ": " + err.Message.ToString());
        }
        if (conn.State == ConnectionState.Open)
            conn.Close();
    }

    /// <summary>
    /// Same pattern as the other map loaders, with both key and value converted by GetObjectString.
    /// Existing keys are left unchanged, and a failed query leaves a partly filled map.
    /// </summary>
    public static void SqlGetStringMap(string sCmd, string sKeyColumn, string sValueColumn, ref Dictionary<string, string> map)
    {
        OleDbConnection conn = new OleDbConnection(ConfigurationManager.ConnectionStrings["Helpdesk"].ConnectionString);
        try
        {
            conn.Open();
            OleDbCommand cmd = new OleDbCommand(sCmd, conn);
            OleDbDataReader dr = cmd.ExecuteReader();
            while (dr.Read())
            {
                string sKey = "";
                if (sKeyColumn.Length > 0)
                    sKey = GetObjectString(dr[sKeyColumn]);
                string sValue = "";
                if (sKeyColumn.Length > 0)
                    sValue = GetObjectString(dr[sValueColumn]);
                if (!map.ContainsKey(sKey))
                    map.Add(sKey, sValue);
            }
            dr.Close();
        }
        catch (Exception err)
        {
            LogMsg(Resources.Resource.Error + ": " + err.Message.ToString());
        }
        if (conn.State == ConnectionState.Open)
            conn.Close();
    }

    /// <summary>
    /// Int to int variant. Both columns go through GetObjectInt, and an empty sKeyColumn makes
    /// every row key 0 with value 0.
    /// </summary>
    public static void SqlGetIntMap(string sCmd, string sKeyColumn, string sValueColumn, ref Dictionary<int, int> map)
    {
        OleDbConnection conn = new OleDbConnection(ConfigurationManager.ConnectionStrings["Helpdesk"].ConnectionString);
        try
        {
            conn.Open();
            OleDbCommand cmd = new OleDbCommand(sCmd, conn);
            OleDbDataReader dr = cmd.ExecuteReader();
            while (dr.Read())
            {
                int nKey = 0;
                if (sKeyColumn.Length > 0)
                    nKey = GetObjectInt(dr[sKeyColumn]);
                int nValue = 0;
                if (sKeyColumn.Length > 0)
                    nValue = GetObjectInt(dr[sValueColumn]);
                if (!map.ContainsKey(nKey))
                    map.Add(nKey, nValue);
            }
            dr.Close();
        }
        catch (Exception err)
        {
            LogMsg(Resources.Resource.Error + ": " + err.Message.ToString());
        }
        if (conn.State == ConnectionState.Open)
            conn.Close();
    }



    /// <summary>
    /// Records a confirm or reject decision on one TConfirm row, stamped with the current time and
    /// the session's UserID. Returns true only when the update command ran without an exception; it
    /// does not check how many rows were changed.
    /// </summary>
    public static bool Confirm(int nConfirmID, string sNote, bool bConfirm)
    {
        bool bRes = false;
        int nFlags = SqlGetNumber("select CONFIRM_FLAGS from TConfirm where CONFIRM_ID = " + nConfirmID.ToString());
        // Clears the three status bits and keeps the higher bits. Example: stored flags 21 (binary
        // 10101) become 16; confirming gives 16 | 2 = 18, rejecting gives 16 | 3 = 19.
        nFlags = nFlags & ~7;
        if (bConfirm)
            nFlags = nFlags | 2;
        else
            nFlags = nFlags | 3;

        OleDbConnection conn = new OleDbConnection(ConfigurationManager.ConnectionStrings["Helpdesk"].ConnectionString);

        try
        {
            conn.Open();
            // OleDb binds "?" placeholders by position, so the Parameters.Add calls below must
            // stay in the same order as the columns in this statement.
            OleDbCommand cmd = new OleDbCommand("update TConfirm set CONFIRM_DATE=?, CONFIRM_USER_ID=?, CONFIRM_NOTE=?, CONFIRM_FLAGS=? where CONFIRM_ID = " + nConfirmID.ToString(), conn);
            cmd.Parameters.Add("CONFIRM_DATE", OleDbType.Date).Value = DateTime.Now;
            // The user id comes from the current HTTP session, so this method needs a live
            // HttpContext with a session.
            cmd.Parameters.Add("CONFIRM_USER_ID", OleDbType.Integer).Value = GetObjectInt(HttpContext.Current.Session["UserID"]);
            cmd.Parameters.Add("CONFIRM_NOTE", OleDbType.VarChar, 4000).Value = sNote;
            cmd.Parameters.Add("CONFIRM_FLAGS", OleDbType.Integer).Value = nFlags;
            cmd.ExecuteNonQuery();
            bRes = true;
        }
        catch (Exception err)
        {
            
            string err_txt = Resources.Resource.Error + ": " + err.Message.ToString();
            LogMsg(err_txt);
        }
        if (conn.State == ConnectionState.Open)
        {
            conn.Close();
        }

        return bRes;
    }

    /// <summary>
    /// Returns Black for every call; no flags are read.
    /// </summary>
    public static System.Drawing.Color GetConfirmStatusColor()
    {
        System.Drawing.Color retVal = System.Drawing.Color.Black;
        return retVal;
    }

    /// <summary>
    /// Maps the status bits (flags &amp; 7) to an image path. DBNull and status values 4 to 7 yield
    /// "". Status 0 and 1 share the pending image even though GetConfirmStatus gives them different
    /// texts.
    /// </summary>
    public static string GetConfirmImgUrl(object oFlags)
    {
        string sConfirmImgUrl = "";
        if (oFlags == DBNull.Value)
            return sConfirmImgUrl;
        int nFlags = Convert.ToInt32(oFlags);
        int nConfirmStatus = nFlags & 7;
        switch (nConfirmStatus)
        {
            case 0:
                sConfirmImgUrl = "Images/Confirmation_Pending.gif"; break;
            case 1:
                sConfirmImgUrl = "Images/Confirmation_Pending.gif"; break;
            case 2:
                sConfirmImgUrl = "Images/Confirmation_Confirmed.gif"; break;
            case 3:
                sConfirmImgUrl = "Images/Confirmation_Rejected.gif"; break;
        }
        return sConfirmImgUrl;
    }

    
    /// <summary>
    /// Turns the status bits of a flags value into a localized label. Example: flags 18 gives 18
    /// &amp; 7 = 2, which is Confirmed. DBNull and status 4 to 7 return "".
    /// </summary>
    public static string GetConfirmStatus(object oFlags)
    {
        string sConfirmStatus = "";
        if (oFlags == DBNull.Value)
            return sConfirmStatus;
        int nFlags = Convert.ToInt32(oFlags);
        int nConfirmStatus = nFlags & 7;
        switch (nConfirmStatus)
        {
            case 0:
                sConfirmStatus = Resources.Resource.Confirmation_Pending; break;
            case 1:
                sConfirmStatus = Resources.Resource.Confirmation_ToConfirm; break;
            case 2:
                sConfirmStatus = Resources.Resource.Confirmation_Confirmed; break;
            case 3:
                sConfirmStatus = Resources.Resource.Confirmation_Rejected; break;
        }
        return sConfirmStatus;
    }

    /// <summary>
    /// Status from two flag values: if either is DBNull the result is "". A second value equal to
    /// exactly 3 (compared whole, not masked) forces Rejected; otherwise the label comes from the
    /// status bits of the first value.
    /// </summary>
    public static string GetConfirmStatus2(object oFlags1, object oFlags2)
    {
        string sConfirmStatus = "";
        if (oFlags1 == DBNull.Value)
            return sConfirmStatus;
        if (oFlags2 == DBNull.Value)
            return sConfirmStatus;

        int nFlags2 = Convert.ToInt32(oFlags2);
        if (nFlags2 == 3) {
            sConfirmStatus = Resources.Resource.Confirmation_Rejected;
            return sConfirmStatus;
        }


        int nFlags = Convert.ToInt32(oFlags1);
        int nConfirmStatus = nFlags & 7;
        switch (nConfirmStatus)
        {
            case 0:
                sConfirmStatus = Resources.Resource.Confirmation_Pending; break;
            case 1:
                sConfirmStatus = Resources.Resource.Confirmation_ToConfirm; break;
            case 2:
                sConfirmStatus = Resources.Resource.Confirmation_Confirmed; break;
            case 3:
                sConfirmStatus = Resources.Resource.Confirmation_Rejected; break;
        }
        return sConfirmStatus;
    }



    /// <summary>
    /// Inserts one TEntityLink row joining entity 1 and entity 2, each with its type flag, stamped
    /// with the current time. It does not check whether the same link already exists.
    /// </summary>
    public static void AddEntityLink(int nEntityType1Flag, int nEntity1ID, int nEntityType2Flag, int nEntity2ID, int nFlags)
    {
        OleDbConnection conn = new OleDbConnection(ConfigurationManager.ConnectionStrings["Helpdesk"].ConnectionString);
        conn.Open();

        try
        {
            OleDbCommand cmd = new OleDbCommand("insert into TEntityLink (ENTITYLINK_ENTITYTYPE1_FLAG, ENTITYLINK_ENTITY1_ID, ENTITYLINK_ENTITYTYPE2_FLAG, ENTITYLINK_ENTITY2_ID, ENTITYLINK_DATE, ENTITYLINK_FLAGS) values (?,?,?,?,?,?)", conn);
            cmd.Parameters.Add("ENTITYLINK_ENTITYTYPE1_FLAG", OleDbType.Integer).Value = nEntityType1Flag;
            cmd.Parameters.Add("ENTITYLINK_ENTITY1_ID", OleDbType.Integer).Value = nEntity1ID;
            cmd.Parameters.Add("ENTITYLINK_ENTITYTYPE2_FLAG", OleDbType.Integer).Value = nEntityType2Flag;
            cmd.Parameters.Add("ENTITYLINK_ENTITY2_ID", OleDbType.Integer).Value = nEntity2ID;
            cmd.Parameters.Add("ENTITYLINK_DATE", OleDbType.Date).Value = DateTime.Now;
            cmd.Parameters.Add("ENTITYLINK_FLAGS", OleDbType.Integer).Value = nFlags;
            cmd.ExecuteNonQuery();
        }
        catch (Exception err)
        {
            string sExMsg = err.Message;
            string err_txt = Resources.Resource.Error + ": " + err.Message.ToString();
            LogMsg(err_txt);
        }
        if (conn.State == ConnectionState.Open)
            conn.Close();
    }

    /// <summary>
    /// Creates a TAsset row and then one TAttribute row for every attribute type that
    /// TAttributeShare assigns to the asset's type, and returns the new asset id. It returns 0 if
    /// the insert threw.
    /// </summary>
    public static int AddAsset(int nAssetTypeID, int nAssetTypeNativeID, int nParentAssetID, int nStatus)
    {
        int nAssetID = 0;

        // An asset type id of 0 with a positive native id is resolved through ASSETTYPE_NATIVEID.
        // Otherwise the given type id is used as is.
        if ((nAssetTypeID == 0) && (nAssetTypeNativeID > 0))
            nAssetTypeID = SqlGetNumber("select ASSETTYPE_ID from TAssetType where ASSETTYPE_NATIVEID = " + nAssetTypeNativeID.ToString());
        OleDbConnection conn = new OleDbConnection(ConfigurationManager.ConnectionStrings["Helpdesk"].ConnectionString);
        conn.Open();

        try
        {
            OleDbCommand cmd = new OleDbCommand("insert into TAsset (ASSET_PARENT_ID, ASSET_ASSETTYPE_ID, ASSET_STATUS, ASSET_FLAGS, ASSET_NATIVEASSET_ID) values (?,?,?,?,?)", conn);
            // Parent ids of 0 or below are written as DBNull, so top-level assets have no parent
            // rather than parent 0.
            if (nParentAssetID > 0)
                cmd.Parameters.Add("ASSET_PARENT_ID", OleDbType.Integer).Value = nParentAssetID;
            else
                cmd.Parameters.Add("ASSET_PARENT_ID", OleDbType.Integer).Value = DBNull.Value;
            cmd.Parameters.Add("ASSET_ASSETTYPE_ID", OleDbType.Integer).Value = nAssetTypeID;
            cmd.Parameters.Add("ASSET_STATUS", OleDbType.Integer).Value = nStatus;
            cmd.Parameters.Add("ASSET_FLAGS", OleDbType.Integer).Value = 0;
            cmd.Parameters.Add("ASSET_NATIVEASSET_ID", OleDbType.Integer).Value = 0;
            cmd.ExecuteNonQuery();

            // Reads the generated id through the same still-open connection that did the insert,
            // before it is closed below.
            nAssetID = GetLastInsertedItemID(conn, "TAsset");
        }
        catch (Exception err)
        {
            string sExMsg = err.Message;
            LogMsg(Resources.Resource.Error + ": " + err.Message.ToString());
        }
        if (conn.State == ConnectionState.Open)
            conn.Close();

        //Create attributes for each attribute type
        ArrayList alAttributeTypeIDs = new ArrayList();
        // The attribute rows are created after the asset connection is closed; each AddAttribute
        // call opens its own connection.
        SqlGetIntArray("select ATTRIBUTESHARE_ATTRIBUTETYPE_ID from TAttributeShare where ATTRIBUTESHARE_ASSETTYPE_ID = " + nAssetTypeID.ToString()
            , "ATTRIBUTESHARE_ATTRIBUTETYPE_ID", ref alAttributeTypeIDs);
        for (int i = 0; i < alAttributeTypeIDs.Count; i++)
        {
            AddAttribute(nAssetID, nAssetTypeID, (int)(alAttributeTypeIDs[i]));
        }

        return nAssetID;
    }

    /// <summary>
    /// Gives a user a share on an asset. Calls with a zero id are ignored, and a user/asset pair
    /// that already has a TAssetShare row is not inserted again, so repeated calls add at most one
    /// row.
    /// </summary>
    public static void AddAssetShare(int nAssetID, int nUserID, int nFlags)
    {
        if ((nUserID == 0) || (nAssetID == 0))
            return;
        if (SqlGetNumber("select count(*) from TAssetShare where ASSETSHARE_USER_ID = " + nUserID.ToString() + " and ASSETSHARE_ASSET_ID = "+nAssetID.ToString()) > 0)
        return;

        OleDbConnection conn = new OleDbConnection(ConfigurationManager.ConnectionStrings["Helpdesk"].ConnectionString);
        conn.Open();

        try
        {
            OleDbCommand cmd = new OleDbCommand("insert into TAssetShare (ASSETSHARE_ASSET_ID, ASSETSHARE_USER_ID, ASSETSHARE_FLAGS) values (?,?,?)", conn);
            cmd.Parameters.Add("ASSETSHARE_ASSET_ID", OleDbType.Integer).Value = nAssetID;
            cmd.Parameters.Add("ASSETSHARE_USER_ID", OleDbType.Integer).Value = nUserID;
            cmd.Parameters.Add("ASSETSHARE_FLAGS", OleDbType.Integer).Value = nFlags;
            cmd.ExecuteNonQuery();
        }
        catch (Exception err)
        {
            string sExMsg = err.Message;
            LogMsg(Resources.Resource.Error + ": " + err.Message.ToString());
        }
        if (conn.State == ConnectionState.Open)
            conn.Close();
    }

    /// <summary>
    /// Logs a dated process entry for an asset. The caller passes the native process type id, which
    /// is turned into the TAssetProcessType id first.
    /// </summary>
    public static void AddAssetProcess(int nNativeAssetProcessTypeID, int nAssetID)
    {
        int nAssetProcessTypeID = SqlGetNumber("select ASSETPROCESSTYPE_ID from TAssetProcessType where ASSETPROCESSTYPE_NATIVEID = " + nNativeAssetProcessTypeID.ToString());
        OleDbConnection conn = new OleDbConnection(ConfigurationManager.ConnectionStrings["Helpdesk"].ConnectionString);
        conn.Open();

        try
        {
            OleDbCommand cmd = new OleDbCommand("insert into TAssetProcess (ASSETPROCESS_DATE, ASSETPROCESS_ASSETPROCESSTYPE_ID, ASSETPROCESS_ASSET_ID) values (?,?,?)", conn);
            cmd.Parameters.Add("ASSETPROCESS_DATE", OleDbType.Date).Value = DateTime.Now;
            cmd.Parameters.Add("ASSETPROCESS_ASSETPROCESSTYPE_ID", OleDbType.Integer).Value = nAssetProcessTypeID;
            cmd.Parameters.Add("ASSETPROCESS_ASSET_ID", OleDbType.Integer).Value = nAssetID;
            cmd.ExecuteNonQuery();
        }
        catch (Exception err)
        {
            string sExMsg = err.Message;
            LogMsg(Resources.Resource.Error + ": " + err.Message.ToString());
        }
        if (conn.State == ConnectionState.Open)
            conn.Close();
    }

    /// <summary>
    /// Inserts a TAttribute row holding only the asset and attribute type ids; the value columns
    /// are left for SetAttributeString, SetAttributeNumber or SetAttributeDate to fill later.
    /// </summary>
    public static void AddAttribute(int nAssetID, int nAssetTypeID, int nAttributeTypeID)
    {
        OleDbConnection conn = new OleDbConnection(ConfigurationManager.ConnectionStrings["Helpdesk"].ConnectionString);
        conn.Open();

        try
        {
            OleDbCommand cmd = new OleDbCommand("insert into TAttribute (ATTRIBUTE_ASSET_ID, ATTRIBUTE_ATTRIBUTETYPE_ID) values (?,?)", conn);
            cmd.Parameters.Add("ATTRIBUTE_ASSET_ID", OleDbType.Integer).Value = nAssetID;
            cmd.Parameters.Add("ATTRIBUTE_ATTRIBUTETYPE_ID", OleDbType.Integer).Value = nAttributeTypeID;
            cmd.ExecuteNonQuery();
        }
        catch (Exception err)
        {
            string sExMsg = err.Message;
            LogMsg(Resources.Resource.Error + ": " + err.Message.ToString());
        }
        if (conn.State == ConnectionState.Open)
            conn.Close();

    }

    /// <summary>
    /// Writes the string value of one asset attribute. When nAttributeTypeID is 0 it is looked up
    /// from nAttributeTypeNativeID, and if that still gives no positive id nothing is written.
    /// </summary>
    public static void SetAttributeString(int nAssetID, int nAttributeTypeID, int nAttributeTypeNativeID, string sString)
    {
        if (nAttributeTypeID == 0)
            nAttributeTypeID = SqlGetNumber("select ATTRIBUTETYPE_ID from TAttributeType where ATTRIBUTETYPE_NATIVEID = " + nAttributeTypeNativeID.ToString());
        if (nAttributeTypeID > 0)
        {
            OleDbConnection conn = new OleDbConnection(ConfigurationManager.ConnectionStrings["Helpdesk"].ConnectionString);

            try
            {
                conn.Open();
                // This is an update only: if AddAttribute never created the row for this asset and
                // type, no row matches and the value is not stored.
                OleDbCommand cmd = new OleDbCommand("update TAttribute set ATTRIBUTE_STRING=? where ATTRIBUTE_ASSET_ID = " + nAssetID.ToString() + " and ATTRIBUTE_ATTRIBUTETYPE_ID = " + nAttributeTypeID.ToString(), conn);
                // The parameter is declared as VarChar with size 256.
                cmd.Parameters.Add("ATTRIBUTE_STRING", OleDbType.VarChar, 256).Value = sString;
                cmd.ExecuteNonQuery();
            }
            catch (Exception err)
            {

                string err_txt = Resources.Resource.Error + ": " +err.Message.ToString();
                LogMsg(err_txt);
            }
            if (conn.State == ConnectionState.Open)
            {
                conn.Close();
            }
        }
    }

    /// <summary>
    /// Reads ATTRIBUTE_STRING for one asset and attribute type through SqlGetString; it takes the
    /// internal type id, not the native one.
    /// </summary>
    public static string GetAttributeString(int nAssetID, int nAttributeTypeID)
    {
        string sres = SqlGetString("select ATTRIBUTE_STRING from TAttribute where ATTRIBUTE_ASSET_ID = " + nAssetID.ToString() + " and ATTRIBUTE_ATTRIBUTETYPE_ID = " + nAttributeTypeID.ToString());
        return sres;
    }


    /// <summary>
    /// Reads ATTRIBUTE_NUMBER for one asset and attribute type through SqlGetNumber.
    /// </summary>
    public static int GetAttributeNumber(int nAssetID, int nAttributeTypeID)
    {
        int nres = SqlGetNumber("select ATTRIBUTE_NUMBER from TAttribute where ATTRIBUTE_ASSET_ID = " + nAssetID.ToString() + " and ATTRIBUTE_ATTRIBUTETYPE_ID = " + nAttributeTypeID.ToString());
        return nres;
    }

    /// <summary>
    /// Numeric counterpart of SetAttributeString, with the same native-id fallback and the same
    /// need for an existing TAttribute row.
    /// </summary>
    public static void SetAttributeNumber(int nAssetID, int nAttributeTypeID, int nAttributeTypeNativeID, int nNumber)
    {
        if (nAttributeTypeID == 0)
            nAttributeTypeID = SqlGetNumber("select ATTRIBUTETYPE_ID from TAttributeType where ATTRIBUTETYPE_NATIVEID = " + nAttributeTypeNativeID.ToString());
        if (nAttributeTypeID > 0)
        {
            OleDbConnection conn = new OleDbConnection(ConfigurationManager.ConnectionStrings["Helpdesk"].ConnectionString);

            try
            {
                conn.Open();
                OleDbCommand cmd = new OleDbCommand("update TAttribute set ATTRIBUTE_NUMBER=? where ATTRIBUTE_ASSET_ID = " + nAssetID.ToString() + " and ATTRIBUTE_ATTRIBUTETYPE_ID = " + nAttributeTypeID.ToString(), conn);
                cmd.Parameters.Add("ATTRIBUTE_NUMBER", OleDbType.Integer).Value = nNumber;
                cmd.ExecuteNonQuery();
            }
            catch (Exception err)
            {

                string err_txt = Resources.Resource.Error + ": " +err.Message.ToString();
                LogMsg(err_txt);
            }
            if (conn.State == ConnectionState.Open)
            {
                conn.Close();
            }
        }
    }

    /// <summary>
    /// Date counterpart. The date object is handed unchanged to an OleDbType.Date parameter, so its
    /// conversion happens when the command runs.
    /// </summary>
    public static void SetAttributeDate(int nAssetID, int nAttributeTypeID, int nAttributeTypeNativeID, object date)
    {
        if (nAttributeTypeID == 0)
            nAttributeTypeID = SqlGetNumber("select ATTRIBUTETYPE_ID from TAttributeType where ATTRIBUTETYPE_NATIVEID = " + nAttributeTypeNativeID.ToString());
        if (nAttributeTypeID > 0)
        {
            OleDbConnection conn = new OleDbConnection(ConfigurationManager.ConnectionStrings["Helpdesk"].ConnectionString);

            try
            {
                conn.Open();
                OleDbCommand cmd = new OleDbCommand("update TAttribute set ATTRIBUTE_DATE=? where ATTRIBUTE_ASSET_ID = " + nAssetID.ToString() + " and ATTRIBUTE_ATTRIBUTETYPE_ID = " + nAttributeTypeID.ToString(), conn);
                cmd.Parameters.Add("ATTRIBUTE_DATE", OleDbType.Date).Value = date;
                cmd.ExecuteNonQuery();
            }
            catch (Exception err)
            {

                string err_txt = Resources.Resource.Error + ": " +err.Message.ToString();
                LogMsg(err_txt);
            }
            if (conn.State == ConnectionState.Open)
            {
                conn.Close();
            }
        }
    }


    /// <summary>
    /// Returns a new GUID as 32 hex digits, the default "D" string with its four hyphens removed.
    /// </summary>
    public static string NewGuid() {
        Guid guid = Guid.NewGuid();
        string nonD = guid.ToString();
        nonD = nonD.Replace("-", ""); 
        return nonD;
    }

    
    /// <summary>
    /// String replace with a chosen StringComparison, so matches can ignore case or culture.
    /// Example: Replace("aXbx", "x", "-", StringComparison.OrdinalIgnoreCase) gives "a-b-". A null
    /// original returns null, and a null or empty pattern returns the original unchanged.
    /// </summary>
    public static string Replace(string original, string pattern, string replacement, StringComparison comparisonType)
    {
        if (original == null)
        {
            return null;
        }
        if (String.IsNullOrEmpty(pattern))
        {
            return original;
        }
        int lenPattern = pattern.Length;
        int idx = -1;
        int start = 0;
        StringBuilder result = new StringBuilder();
        while (true)
        {
            // Look for the next occurrence of the pattern, either based on ordinal or current
            // culture match.
            idx = original.IndexOf(pattern, start, comparisonType);
            if (idx < 0)
            {
                // Not found, we are done, Append rest of the original String, and bail.
                result.Append(original, start, original.Length - start);
                break;
            }

            // Found a match, append the replacement.
            result.Append(original, start, idx - start);
            result.Append(replacement);
            // Continue on after the pattern.
            start = idx + lenPattern;
        }
        return result.ToString();
    }
    
    /// <summary>
    /// Turns on change logging for one table. The global switch in TLoggingSettings is set first,
    /// then the table's TLoggingTable entry. Both updates only touch rows that are still 0, and ids
    /// of 0 or below do nothing.
    /// </summary>
    public static void TurnOnLogging(int nSourceTableID)
    {
        if (nSourceTableID > 0)
        {
            //turn on global logging
            SqlExecute("update TLoggingSettings set LOGGINGSETTINGS_NUMBER = 1 where LOGGINGSETTINGS_NUMBER = 0 and LOGGINGSETTINGS_TYPE = 1");
            //turn on table logging
            SqlExecute("update TLoggingTable set LOGGINGTABLE_ACTIVE = 1 where LOGGINGTABLE_ACTIVE = 0 and LOGGINGTABLE_ID = " + nSourceTableID.ToString());
        }
    }

    /// <summary>
    /// Reports whether a sitemap entry, given by native id, is in the fixed set for team roles: the
    /// listed ids plus SITEMAP_Users. It differs from the department set only by also including 32.
    /// </summary>
    public static bool SitemapRoleTeam(int nSiteMapNativeID) {
        bool bRes = false;
        switch (nSiteMapNativeID) {
            case 11:
            case 12:
            case 14:
            case 15:
            case SITEMAP_Users:
            case 32:
                bRes = true; break;
        }
        return bRes;
    }

    /// <summary>
    /// Department-role set: the same ids as the team set without 32. When m_bKomercPoj is set,
    /// SITEMAP_ReportKP3 is also included.
    /// </summary>
    public static bool SitemapRoleDepartment(int nSiteMapNativeID) {
        bool bRes = false;
        switch (nSiteMapNativeID) {
            case 11:
            case 12:
            case 14:
            case 15:
            case SITEMAP_Users:
                bRes = true; break;
        }

        if (m_bKomercPoj) {
            if (nSiteMapNativeID == GLOBAL.SITEMAP_ReportKP3)
                bRes = true;
        }

        return bRes;
    }



    /// <summary>
    /// True when at least one TConfirmDef row matches the bit condition that MakeBitand builds from
    /// CONFIRMDEF_ENTITYTYPE_FLAG and the entity type id, which is passed as both the mask and the
    /// expected value.
    /// </summary>
    public static bool IsEnabledConfirmation(int nEntityTypeID)
    {
        bool bRes = false;
        if (SqlGetNumber("select count(*) from TConfirmDef where " + MakeBitand("CONFIRMDEF_ENTITYTYPE_FLAG", nEntityTypeID, nEntityTypeID)) > 0)
            bRes = true;
        return bRes;
    }


    /// <summary>
    /// Formats a number of hours. Above 24 it splits into days and hours, e.g. 50 gives "2 d, 2 h";
    /// 24 or less, including 0 and negatives, stays as hours, e.g. 24 gives "24 h".
    /// </summary>
    public static string GetDaysAndHours(int nDue)
    {
        string sRes = "";
        if (nDue > 24)
        {
            int nDays = nDue / 24;
            nDue = nDue % 24;
            sRes = nDays.ToString() + " d, " + nDue.ToString() + " h";
        }
        else
        {
            sRes = nDue.ToString() + " h";
        }
        return sRes;
    }

    /// <summary>
    /// Splits a time value into two-digit hours and minutes using SITEMAP_Archive as the divisor.
    /// Values below it count wholly as minutes with hours 00. The {0:00} format pads to two digits
    /// but does not cut longer numbers.
    /// </summary>
    public static string GetHoursAndMinutes(object oTime)
    {   
        string sRes = "";
        int nTime = GetObjectInt(oTime);
        int nHours = 0;
        int nMinutes = 0;
        if (nTime >= SITEMAP_Archive)
        {
            nHours = nTime / SITEMAP_Archive;
            nMinutes = nTime % SITEMAP_Archive;
        }
        else
        {
            nMinutes = nTime;
        }
        sRes = string.Format("{0:00}:{1:00}", nHours, nMinutes);

        return sRes;
    }

    /// <summary>
    /// Bit 16 of the definition flags selects the parallel type; otherwise it is serial. Example:
    /// 17 has bit 16 set, so it is parallel; 15 does not, so it is serial.
    /// </summary>
    public static string GetConfirmDefType(int nFlags)
    {
        string sType = Resources.Resource.ConfirmationType_Serial;
        if ((nFlags & 16) > 0)
            sType = Resources.Resource.ConfirmationType_Parallel;
        return sType;
    }

    /// <summary>
    /// Returns the enum values of the attribute type with native id 35, ordered by their native id.
    /// The connection is never opened here because DataAdapter.Fill opens a closed connection
    /// itself and closes it afterwards.
    /// </summary>
    public static DataSet GetAssetShareTypes() {
        OleDbConnection conn = new OleDbConnection(ConfigurationManager.ConnectionStrings["Helpdesk"].ConnectionString);
        OleDbDataAdapter adapter = new OleDbDataAdapter("select ATTRIBUTEENUM_NATIVEID, ATTRIBUTEENUM_VALUE from TAttributeEnum, TAttributeType where ATTRIBUTEENUM_ATTRIBUTETYPE_ID = ATTRIBUTETYPE_ID and ATTRIBUTETYPE_NATIVEID = 35 order by ATTRIBUTEENUM_NATIVEID", conn);
        DataSet ds = new DataSet();
        adapter.Fill(ds);
        return ds;
    
    }

    /// <summary>
    /// True when the current HTTP request comes from the local machine.
    /// </summary>
    public static bool IsLocal() {
        return HttpContext.Current.Request.IsLocal;
    }

    /// <summary>
    /// Returns true when the list has items. Otherwise it sets the "no items" tooltip and either
    /// hides (setting UndefinedLists == 1) or disables the list and its optional label, then
    /// returns false.
    /// </summary>
    public static bool HasItems(Label label, DropDownList list) {
        if (list.Items.Count > 0)
            return true;
        list.ToolTip = Resources.Resource.NoItems;
        if (CSettings.GetNumber("UndefinedLists") == 1) {
            if (label != null)
                label.Visible = false;
            list.Visible = false;
        } else {
            if (label != null)
                label.Enabled = false;
            list.Enabled = false;
        }
        return false;
    }

    /// <summary>
    /// Same behaviour as HasItems, but the optional companion control is a CheckBox instead of a
    /// Label.
    /// </summary>
    public static bool HasItems2(CheckBox label, DropDownList list) {
        if (list.Items.Count > 0)
            return true;
        list.ToolTip = Resources.Resource.NoItems;
        if (CSettings.GetNumber("UndefinedLists") == 1) {
            if (label != null)
                label.Visible = false;
            list.Visible = false;
        } else {
            if (label != null)
                label.Enabled = false;
            list.Enabled = false;
        }
        return false;
    }
}
