/*
 * Helpers on the partial GLOBAL class that build SQL text, run it through OleDb connections made
 * from the "Helpdesk" connection string, and either return filled DataSets or insert, update or
 * delete rows. Listing queries share two filter helpers: AppendFilter starts a where clause or
 * extends it with "and", and GetOrgUnitQuery adds a bracketed org-unit condition, either for the
 * session's current unit or for that unit and all its descendants, which GetAllOrgUnitChild
 * collects recursively. Several methods derive column names from the table name by dropping its
 * first character and upper-casing the rest. AddAttachment inserts an uploaded file and then reads
 * its new ID through GetLastInsertedItemID on the same open connection. The write paths log
 * exceptions with LogMsg instead of passing them to the caller.
 */
using System;
using System.Data;
using System.Configuration;
using System.Collections;
using System.Web;
using System.Web.UI.WebControls;
using System.Data.OleDb;
using Resources;

public partial class GLOBAL
{
    #region VB.NET CODE
    /// <summary>
    /// Returns one row per TAssetShare record, joined to its user and to a shared asset whose
    /// parent asset has type m_nAssetTypePozadavek. Attribute values come through left joins, so a
    /// missing attribute leaves its column null and does not drop the row. sWhere is appended after
    /// the where keyword, so callers pass only the condition, and it must be non-empty for the SQL
    /// to be valid.
    /// </summary>
    public DataSet KP_GetAktivumUsers(string sWhere)
    {
        // The connection is never opened here; DataAdapter.Fill opens a closed connection itself
        // and closes it again when it is done.
        OleDbConnection Conn = new OleDbConnection(System.Configuration.ConfigurationManager.ConnectionStrings["Helpdesk"].ConnectionString);
        DataSet ds = new DataSet();

        // Attribute type 17 on the shared asset supplies NAME1 and type 2 on the parent asset
        // supplies CISLO1. The date, read and write columns use attribute type IDs held in GLOBAL
        // fields, so those fields must be set before this runs.
        string sQuery =
            "select a1.ATTRIBUTE_STRING as NAME1, USER_ID, USER_USERNAME, USER_NAME + ' ' + USER_SURNAME as USER1, a2.ATTRIBUTE_NUMBER as CISLO1, a3.ATTRIBUTE_DATE as DATUM1, a4.ATTRIBUTE_NUMBER as READ1, a5.ATTRIBUTE_NUMBER as WRITE1 from TAssetShare inner join TUser on ASSETSHARE_USER_ID = USER_ID inner join TAsset as1 on as1.ASSET_ID = ASSETSHARE_ASSET_ID inner join TAsset as2 on as2.ASSET_ID = as1.ASSET_PARENT_ID and as2.ASSET_ASSETTYPE_ID = " + (GLOBAL.m_nAssetTypePozadavek) + " inner join TAssetType on ASSETTYPE_ID = as1.ASSET_ASSETTYPE_ID left join TAttribute a1 on ASSETSHARE_ASSET_ID = a1.ATTRIBUTE_ASSET_ID and a1.ATTRIBUTE_ATTRIBUTETYPE_ID = 17 left join TAttribute a2 on as2.ASSET_ID = a2.ATTRIBUTE_ASSET_ID and a2.ATTRIBUTE_ATTRIBUTETYPE_ID = 2 left join TAttribute a3 on as2.ASSET_ID = a3.ATTRIBUTE_ASSET_ID and a3.ATTRIBUTE_ATTRIBUTETYPE_ID = " + (GLOBAL.m_nAttributeTypeDate) + " left join TAttribute a4 on ASSETSHARE_ASSET_ID = a4.ATTRIBUTE_ASSET_ID and a4.ATTRIBUTE_ATTRIBUTETYPE_ID = " + (GLOBAL.m_nAttributeTypeRead) + " left join TAttribute a5 on ASSETSHARE_ASSET_ID = a5.ATTRIBUTE_ASSET_ID and a5.ATTRIBUTE_ATTRIBUTETYPE_ID = " + (GLOBAL.m_nAttributeTypeWrite) + " where " + sWhere;
        OleDbDataAdapter cmd = new OleDbDataAdapter(sQuery, Conn);

        cmd.Fill(ds);
        return ds;

    }

    /// <summary>
    /// Finds users whose share has a type-17 attribute equal to "&lt;system
    /// string&gt;/&lt;role&gt;". The system string is the type-17 attribute of asset sSystem placed
    /// under m_nDefinicePrav. For example, a lookup result of "X" with sRole "admin" matches NAME1
    /// = "X/admin". If sSystem is null or not numeric, sPoc stays empty and the match becomes
    /// "/admin".
    /// </summary>
    public DataSet KP_GetRoleUsers(string sSystem, string sRole)
    {
        string sPoc = "";
        int nSystem;

        // TryParse keeps non-numeric input from throwing, and the parsed int, not the raw string,
        // goes into the lookup SQL.
        if (sSystem != null && int.TryParse(sSystem, out nSystem))
        {
            sPoc = SqlGetString("select ATTRIBUTE_STRING from TAsset, TAttribute where ASSET_PARENT_ID = " + GLOBAL.m_nDefinicePrav + " and ASSET_ID = ATTRIBUTE_ASSET_ID and ATTRIBUTE_ATTRIBUTETYPE_ID = 17 and ASSET_ID = " + nSystem);
        }

        OleDbConnection Conn = new OleDbConnection(System.Configuration.ConfigurationManager.ConnectionStrings["Helpdesk"].ConnectionString);
        DataSet ds = new DataSet();

        // Same joins as KP_GetAktivumUsers, but without the NAME1 column. The role match is bound
        // to the single positional placeholder.
        string sQuery =
             "select USER_ID, USER_USERNAME, USER_NAME + ' ' + USER_SURNAME as USER1, a2.ATTRIBUTE_NUMBER as CISLO1, a3.ATTRIBUTE_DATE as DATUM1, a4.ATTRIBUTE_NUMBER as READ1, a5.ATTRIBUTE_NUMBER as WRITE1 from TAssetShare inner join TUser on ASSETSHARE_USER_ID = USER_ID inner join TAsset as1 on as1.ASSET_ID = ASSETSHARE_ASSET_ID inner join TAsset as2 on as2.ASSET_ID = as1.ASSET_PARENT_ID and as2.ASSET_ASSETTYPE_ID = " + (GLOBAL.m_nAssetTypePozadavek) + " inner join TAssetType on ASSETTYPE_ID = as1.ASSET_ASSETTYPE_ID left join TAttribute a1 on ASSETSHARE_ASSET_ID = a1.ATTRIBUTE_ASSET_ID and a1.ATTRIBUTE_ATTRIBUTETYPE_ID = 17 left join TAttribute a2 on as2.ASSET_ID = a2.ATTRIBUTE_ASSET_ID and a2.ATTRIBUTE_ATTRIBUTETYPE_ID = 2 left join TAttribute a3 on as2.ASSET_ID = a3.ATTRIBUTE_ASSET_ID and a3.ATTRIBUTE_ATTRIBUTETYPE_ID = " + (GLOBAL.m_nAttributeTypeDate) + " left join TAttribute a4 on ASSETSHARE_ASSET_ID = a4.ATTRIBUTE_ASSET_ID and a4.ATTRIBUTE_ATTRIBUTETYPE_ID = " + (GLOBAL.m_nAttributeTypeRead) + " left join TAttribute a5 on ASSETSHARE_ASSET_ID = a5.ATTRIBUTE_ASSET_ID and a5.ATTRIBUTE_ATTRIBUTETYPE_ID = " + (GLOBAL.m_nAttributeTypeWrite) + " where a1.ATTRIBUTE_STRING = ?";
        OleDbDataAdapter cmd = new OleDbDataAdapter(sQuery, Conn);
        // OleDb binds parameters by position, so the name here is only a label. This value fills
        // the one "?" in the query.
        cmd.SelectCommand.Parameters.AddWithValue("ATTRIBUTE_STRING", sPoc + @"/" + sRole);

        cmd.Fill(ds);
        return ds;

    }

    /// <summary>
    /// Builds exactly the same column list and joins as KP_GetAktivumUsers and appends the caller's
    /// condition after "where". The caller's condition therefore needs the same non-empty rule.
    /// </summary>
    public DataSet KP_GetRoleUsers2(string sWhere)
    {
        OleDbConnection Conn = new OleDbConnection(System.Configuration.ConfigurationManager.ConnectionStrings["Helpdesk"].ConnectionString);
        DataSet ds = new DataSet();

        string sQuery =
             "select a1.ATTRIBUTE_STRING as NAME1, USER_ID, USER_USERNAME, USER_NAME + ' ' + USER_SURNAME as USER1, a2.ATTRIBUTE_NUMBER as CISLO1, a3.ATTRIBUTE_DATE as DATUM1, a4.ATTRIBUTE_NUMBER as READ1, a5.ATTRIBUTE_NUMBER as WRITE1 from TAssetShare inner join TUser on ASSETSHARE_USER_ID = USER_ID inner join TAsset as1 on as1.ASSET_ID = ASSETSHARE_ASSET_ID inner join TAsset as2 on as2.ASSET_ID = as1.ASSET_PARENT_ID and as2.ASSET_ASSETTYPE_ID = " + (GLOBAL.m_nAssetTypePozadavek) + " inner join TAssetType on ASSETTYPE_ID = as1.ASSET_ASSETTYPE_ID left join TAttribute a1 on ASSETSHARE_ASSET_ID = a1.ATTRIBUTE_ASSET_ID and a1.ATTRIBUTE_ATTRIBUTETYPE_ID = 17 left join TAttribute a2 on as2.ASSET_ID = a2.ATTRIBUTE_ASSET_ID and a2.ATTRIBUTE_ATTRIBUTETYPE_ID = 2 left join TAttribute a3 on as2.ASSET_ID = a3.ATTRIBUTE_ASSET_ID and a3.ATTRIBUTE_ATTRIBUTETYPE_ID = " + (GLOBAL.m_nAttributeTypeDate) + " left join TAttribute a4 on ASSETSHARE_ASSET_ID = a4.ATTRIBUTE_ASSET_ID and a4.ATTRIBUTE_ATTRIBUTETYPE_ID = " + (GLOBAL.m_nAttributeTypeRead) + " left join TAttribute a5 on ASSETSHARE_ASSET_ID = a5.ATTRIBUTE_ASSET_ID and a5.ATTRIBUTE_ATTRIBUTETYPE_ID = " + (GLOBAL.m_nAttributeTypeWrite) + " where " + sWhere;
        OleDbDataAdapter cmd = new OleDbDataAdapter(sQuery, Conn);

        cmd.Fill(ds);
        return ds;

    }

    /// <summary>
    /// Lists every right shared to one user, together with the asset type name and the attribute
    /// ID. Unlike the other KP_ queries, the where text here is appended whole, so it must carry
    /// its own where keyword or be empty.
    /// </summary>
    public DataSet KP_GetUserRights(int nUserID)
    {
        OleDbConnection Conn = new OleDbConnection(System.Configuration.ConfigurationManager.ConnectionStrings["Helpdesk"].ConnectionString);
        DataSet ds = new DataSet();

        string where = "";

        // When GetSelfQuery returns false, the clause falls back to a plain USER_ID match. When it
        // returns true, whatever it left in where is used unchanged.
        if (!(GetSelfQuery(ref where, "USER_ID", "USER_ID = %u", nUserID, GLOBAL.SITEMAP_ReportKP3, 0)))
        {
            where = " where USER_ID = " + nUserID;
        }

        string sQuery =
             "select USER_USERNAME, a1.ATTRIBUTE_ID, ASSETTYPE_NAME, a1.ATTRIBUTE_STRING as NAME1, a2.ATTRIBUTE_NUMBER as CISLO1, a3.ATTRIBUTE_DATE as DATUM1, a4.ATTRIBUTE_NUMBER as READ1, a5.ATTRIBUTE_NUMBER as WRITE1 from TAssetShare inner join TUser on ASSETSHARE_USER_ID = USER_ID inner join TAsset as1 on as1.ASSET_ID = ASSETSHARE_ASSET_ID inner join TAsset as2 on as2.ASSET_ID = as1.ASSET_PARENT_ID and as2.ASSET_ASSETTYPE_ID = " + (GLOBAL.m_nAssetTypePozadavek) + " inner join TAssetType on ASSETTYPE_ID = as1.ASSET_ASSETTYPE_ID left join TAttribute a1 on ASSETSHARE_ASSET_ID = a1.ATTRIBUTE_ASSET_ID and a1.ATTRIBUTE_ATTRIBUTETYPE_ID = 17 left join TAttribute a2 on as2.ASSET_ID = a2.ATTRIBUTE_ASSET_ID and a2.ATTRIBUTE_ATTRIBUTETYPE_ID = 2 left join TAttribute a3 on as2.ASSET_ID = a3.ATTRIBUTE_ASSET_ID and a3.ATTRIBUTE_ATTRIBUTETYPE_ID = " + (GLOBAL.m_nAttributeTypeDate) + " left join TAttribute a4 on ASSETSHARE_ASSET_ID = a4.ATTRIBUTE_ASSET_ID and a4.ATTRIBUTE_ATTRIBUTETYPE_ID = " + (GLOBAL.m_nAttributeTypeRead) + " left join TAttribute a5 on ASSETSHARE_ASSET_ID = a5.ATTRIBUTE_ASSET_ID and a5.ATTRIBUTE_ATTRIBUTETYPE_ID = " + (GLOBAL.m_nAttributeTypeWrite) + where;
        OleDbDataAdapter cmd = new OleDbDataAdapter(sQuery, Conn);

        cmd.Fill(ds);
        return ds;

    }
    #endregion

    #region ITEMS CODE
    /// <summary>
    /// Reads any lookup table that follows the
    /// &lt;prefix&gt;_ID/_NAME/_DESCRIPTION/_ENTITYTYPE_FLAG column pattern. For example,
    /// "TItemType" yields the prefix ITEMTYPE and the column ITEMTYPE_ID. An empty table name makes
    /// Substring(1) throw ArgumentOutOfRangeException.
    /// </summary>
    public DataSet GetItems(string sTable)
    {

        string sID, sNAME, sDESCRIPTION, sENTITYTYPE_FLAG;
        // All four name variables receive the same prefix.
        sID = sTable.Substring(1).ToUpper();
        sNAME = sTable.Substring(1).ToUpper();
        sDESCRIPTION = sTable.Substring(1).ToUpper();
        sENTITYTYPE_FLAG = sTable.Substring(1).ToUpper();

        // The aliases give callers fixed column names (ID, NAME, DESCRIPTION, ENTITYTYPE_FLAG)
        // whatever table is read.
        string query = "select " + sID + "_ID as ID, " +
            sNAME + "_NAME as NAME, " +
            sDESCRIPTION + "_DESCRIPTION as DESCRIPTION, " +
            sENTITYTYPE_FLAG + "_ENTITYTYPE_FLAG as ENTITYTYPE_FLAG from " + sTable;

        OleDbConnection Conn = new OleDbConnection(System.Configuration.ConfigurationManager.ConnectionStrings["Helpdesk"].ConnectionString);
        OleDbDataAdapter newcmd = new OleDbDataAdapter(query, Conn);
        DataSet ds = new DataSet();
        newcmd.Fill(ds);

        return ds;
    }

    /// <summary>
    /// Updates one row of a prefix-pattern table. The three text values go in as positional
    /// parameters, and the integer ID is written straight into the SQL. Any exception, including
    /// one from Open, is logged and swallowed, so the caller cannot tell that the update failed.
    /// </summary>
    public void UpdateItems(string sTable, int ID, string NAME,
        string DESCRIPTION, string ENTITYTYPE_FLAG)
    {

        string sCOLUMN = sTable.Substring(1).ToUpper();
        OleDbConnection Conn = new OleDbConnection(System.Configuration.ConfigurationManager.ConnectionStrings["Helpdesk"].ConnectionString);

        try
        {
            Conn.Open();
            OleDbCommand Command1 = new OleDbCommand("update " + sTable + " set " +
                sCOLUMN + "_NAME=?, " +
                sCOLUMN + "_DESCRIPTION=?, " +
                sCOLUMN + "_ENTITYTYPE_FLAG=? " +
                "where " + sCOLUMN + "_ID = " + ID.ToString(), Conn);

            // These Add calls must stay in the same order as the three "?" placeholders (name,
            // description, flag), because OleDb ignores parameter names.
            Command1.Parameters.Add("NAME", OleDbType.VarChar, 256).Value = NAME;
            Command1.Parameters.Add("DESCRIPTION", OleDbType.VarChar, 256).Value = DESCRIPTION;
            Command1.Parameters.Add(sCOLUMN + "_ENTITYTYPE_FLAG", OleDbType.VarChar, 20).Value = ENTITYTYPE_FLAG;

            Command1.ExecuteNonQuery();
        }
        catch (Exception ex)
        {
            LogMsg(Resource.Error + ": " + ex.Message.ToString());
        }

        // Runs after the try/catch, so the connection is also closed when the command threw and
        // the error was logged.
        if (Conn.State == System.Data.ConnectionState.Open)
        {
            Conn.Close();
        }
    }

    /// <summary>
    /// Inserts a row into a prefix-pattern table without supplying an ID column. Failures are
    /// logged, not thrown, exactly as in UpdateItems.
    /// </summary>
    public void InsertItems(string sTable, string NAME,
        string DESCRIPTION, string ENTITYTYPE_FLAG)
    {
        string sCOLUMN = sTable.Substring(1).ToUpper();
        OleDbConnection Conn = new OleDbConnection(System.Configuration.ConfigurationManager.ConnectionStrings["Helpdesk"].ConnectionString);

        try
        {
            Conn.Open();
            OleDbCommand Command1 = new OleDbCommand("insert into " + sTable + " (" +
                sCOLUMN + "_NAME, " +
                sCOLUMN + "_DESCRIPTION, " +
                sCOLUMN + "_ENTITYTYPE_FLAG) values (?,?,?)", Conn);

            // Added in the same order as the column list, since the values are matched to the "?"
            // marks by position.
            Command1.Parameters.Add(sCOLUMN + "_NAME", OleDbType.VarChar, 256).Value = NAME;
            Command1.Parameters.Add(sCOLUMN + "_DESCRIPTION", OleDbType.VarChar, 256).Value = DESCRIPTION;
            Command1.Parameters.Add(sCOLUMN + "_ENTITYTYPE_FLAG", OleDbType.VarChar, 20).Value = ENTITYTYPE_FLAG;
            Command1.ExecuteNonQuery();
        }
        catch (Exception ex)
        {
            LogMsg(Resource.Error + ": " + ex.Message.ToString());
        }

        if (Conn.State == System.Data.ConnectionState.Open)
        {
            Conn.Close();
        }

    }

    /// <summary>
    /// The command text ends in "&lt;prefix&gt;_ID = ", and the ID is handed to SqlExecute as a
    /// separate argument.
    /// </summary>
    public static void DeleteItems(string sTable, int ID)
    {
        string sCOLUMN = sTable.Substring(1).ToUpper();
        SqlExecute("delete from " + sTable + " where " + sCOLUMN + "_ID = ", ID);
    }

    #endregion

    #region POMOCNE FCE

    /// <summary>
    /// Returns every row and column of TEntityType, with no filter.
    /// </summary>
    public DataSet GetEntityTypes()
    {
        OleDbConnection Conn = new OleDbConnection(System.Configuration.ConfigurationManager.ConnectionStrings["Helpdesk"].ConnectionString);
        DataSet ds = new DataSet();
        OleDbDataAdapter cmd = new OleDbDataAdapter("select * from TEntityType", Conn);

        cmd.Fill(ds);
        return ds;
    }

    /// <summary>
    /// Lists rules limited to the current session's org unit scope, each with its source logging
    /// table name and template name, sorted by RULE_NAME.
    /// </summary>
    public DataSet GetRules()
    {
        // add filter
        string sFilter = "";
        // sFilter starts empty, so this yields " where ". This step must come first because
        // GetOrgUnitQuery, called with bAnd false, returns only " (...) " with no keyword of its
        // own.
        AppendFilter(ref sFilter);
        sFilter = sFilter + GetOrgUnitQuery(GetCurrentOrgUnit(), "RULE", false, false);

        OleDbConnection Conn = new OleDbConnection(System.Configuration.ConfigurationManager.ConnectionStrings["Helpdesk"].ConnectionString);
        DataSet ds = new DataSet();
        OleDbDataAdapter cmd = new OleDbDataAdapter(
            "select A.*, LOGGINGTABLE_NAME, TEMPLATE_NAME "
            + "from TRule A "
                 + " left join TLoggingTable on RULE_SRC_TABLE_ID = LOGGINGTABLE_ID "
                 + " left join TTemplate on TEMPLATE_ID = RULE_TEMPLATE_ID "
            + sFilter + " order by RULE_NAME", Conn);
        cmd.Fill(ds);
        return ds;
    }

    public static void DeleteRule(int RULE_ID)
    {
        SqlExecute("delete from TRule where RULE_ID = ", RULE_ID);
    }

    /// <summary>
    /// Same filter pattern as GetRules, applied to TConfirmDef with the item type and category
    /// names joined in.
    /// </summary>
    public DataSet GetConfirmDefs()
    {
        string sFilter = "";
        AppendFilter(ref sFilter);
        sFilter = sFilter + GetOrgUnitQuery(GetCurrentOrgUnit(), "CONFIRMDEF", false, false);

        OleDbConnection Conn = new OleDbConnection(System.Configuration.ConfigurationManager.ConnectionStrings["Helpdesk"].ConnectionString);
        DataSet ds = new DataSet();
        // The last join string has no trailing space; it stays valid only because sFilter always
        // begins with " where ".
        OleDbDataAdapter cmd = new OleDbDataAdapter("select A.*, ITEMTYPE_NAME, ITEMCATEGORY_NAME from TConfirmDef A "
            + "left join TItemType on CONFIRMDEF_TYPE_ID = ITEMTYPE_ID "
            + "left join TItemCategory on CONFIRMDEF_CATEGORY_ID = ITEMCATEGORY_ID"
            + sFilter, Conn);
        cmd.Fill(ds);
        return ds;
    }

    public static void DeleteConfirmDef(int CONFIRMDEF_ID)
    {
        SqlExecute("delete from TConfirmDef where CONFIRMDEF_ID = ", CONFIRMDEF_ID);
    }

    /// <summary>
    /// Static counterpart of GetConfirmDefs for TSla, using the SLA_ORGUNIT_ID column in the
    /// org-unit condition.
    /// </summary>
    public static DataSet GetSlaList()
    {
        // add filter
        string sFilter = "";
        AppendFilter(ref sFilter);
        sFilter = sFilter + GetOrgUnitQuery(GetCurrentOrgUnit(), "SLA", false, false);

        OleDbConnection Conn = new OleDbConnection(System.Configuration.ConfigurationManager.ConnectionStrings["Helpdesk"].ConnectionString);
        DataSet ds = new DataSet();
        OleDbDataAdapter cmd = new OleDbDataAdapter(
            "select A.*, ITEMTYPE_NAME, ITEMCATEGORY_NAME "
            + "from TSla A "
                 + " left join TItemType on SLA_TYPE_ID = ITEMTYPE_ID "
                 + " left join TItemCategory on SLA_CATEGORY_ID = ITEMCATEGORY_ID"
            + sFilter, Conn);
        cmd.Fill(ds);
        return ds;
    }

    public static void DeleteSla(int SLA_ID)
    {
        SqlExecute("delete from TSla where SLA_ID = ", SLA_ID);
    }

    /// <summary>
    /// Each bound is a power of 1024 (2^10, 2^20 and so on up to 2^60), so the chosen unit keeps
    /// the shown value between 1 and 1024. For example, 1536 bytes with Decimals 1 gives "1.5 KB".
    /// Values under 1024 ignore Decimals and return, for instance, "512 Bytes".
    /// </summary>
    public static string FormatSize(ulong SizeInBytes, uint Decimals)
    {
        double size = 0;
        string Prefix = string.Empty;

        if (SizeInBytes < 1024)
        {
            return SizeInBytes + " Bytes";
        }
        else if (SizeInBytes < 0x100000)
        {
            size = SizeInBytes / 1024.0;
            Prefix = "KB";
        }
        else if (SizeInBytes < 0x40000000)
        {
            size = SizeInBytes / 1024.0 / 1024.0;
            Prefix = "MB";
        }
        else if (SizeInBytes < 0x10000000000)
        {
            size = SizeInBytes / 1024.0 / 1024.0 / 1024.0;
            Prefix = "GB";
        }
        else if (SizeInBytes < 0x4000000000000)
        {
            size = SizeInBytes / 1024.0 / 1024.0 / 1024.0 / 1024.0;
            Prefix = "TB";
        }
        else if (SizeInBytes < 0x1000000000000000)
        {
            size = SizeInBytes / 1024.0 / 1024.0 / 1024.0 / 1024.0 / 1024.0;
            Prefix = "PB";
        }
        else
        {
            size = SizeInBytes / 1024.0 / 1024.0 / 1024.0 / 1024.0 / 1024.0 / 1024.0;
            Prefix = "EB";
        }

        // Builds a format such as "{0:F2} ", so the number takes Decimals fraction digits and the
        // current culture's decimal separator, followed by a space before the unit.
        return string.Format("{0:F" + Decimals + "} ", size) + Prefix;
    }

    /// <summary>
    /// Reads licence rows from the SelriRo_partners database through three-part names on the
    /// Helpdesk connection, sorted by datum_zadani. With a positive customer ID, rows match when
    /// jmeno_spol contains that customer's name. Otherwise the filter compares against a fixed
    /// literal.
    /// </summary>
    public DataSet GetLicenses(int nCustomerID)
    {
        // add filter
        string sFilter = "";
        string sCustomer = "";

        if (nCustomerID > 0)
        {
            sCustomer = SqlGetString("select CUSTOMER_NAME from TCustomer where CUSTOMER_ID = " + nCustomerID);
            sFilter = "where B.jmeno_spol like ?";
        }
        else
        {
            sFilter = "where B.jmeno_spol = 'XXXXXXXXXX'";
        }

        OleDbConnection Conn = new OleDbConnection(System.Configuration.ConfigurationManager.ConnectionStrings["Helpdesk"].ConnectionString);

        OleDbDataAdapter cmd = new OleDbDataAdapter(
            "SELECT B.jmeno_spol, licencni_jmeno, expirace, pocet_pc, do_verze, klic, licencni_status, A.zapsal_manager, datum_zadani, cena, C.organizace, poznamka" +
" FROM [SelriRo_partners].[dbo].[T_3_ap_licence] A" +
" left join [SelriRo_partners].[dbo].[T_0_jmeno_spol] B on A.id = B.ID" +
" left join [SelriRo_partners].[dbo].[Partners] C on A.id_partnera = C.id" +
" left join [SelriRo_partners].[dbo].[T_7_licencni_status] D on A.status_licence = id_licstat" +
" left join [SelriRo_partners].[dbo].[T_9_ap_licence_poznamky] E on E.id_licence = A.id "
            + sFilter + " order by datum_zadani", Conn);
        // The parameter is added only in the branch whose filter contains the "?". Any % or _
        // inside the customer name acts as a LIKE wildcard.
        if (nCustomerID > 0)
        {
            cmd.SelectCommand.Parameters.AddWithValue("jmeno_spol", "%" + sCustomer + "%");
        }
        DataSet ds = new DataSet();
        cmd.Fill(ds);
        return ds;
    }
    #endregion

    #region VIP miska
    /// <summary>
    /// Vytvoreni / doplneni attachmentu
    /// </summary>
    /// <param name="f">attachment</param>
    /// <param name="Label1">hlaska v pripade vyjimky nebo null...nemusi se testovat na zadnou nulu</param>
    /// <param name="nEntityType">
    ///            ATTACHMENT_ENTITYTYPE_FLAG - typ entity k ktere se vaze (0 - pozadavek, 1 - znalost, 2 - faze pozadavku, 3 - faze znalosti)
    ///        </param>
    /// <param name="nEntityID">
    ///            ATTACHMENT_ENTITY_ID - entity k ktere se vaze (predpoklada identifikaor entity)
    ///        </param>
    /// <param name="sDescription">ATTACHMENT_DESCRIPTION - popis souboru</param>
    /// <param name="sContentID">ATTACHMENT_CONTENTID - id v pripade embedovanych obrazku</param>
    /// <param name="nFlags">
    /// 			ATTACHMENT_FLAGS - priznaky (1 - allow inline view)
    /// 		</param>
    /// <returns>0 pri chybe, jinak ATTACHMENT_ID</returns>
    public static int AddAttachment(FileUpload f, Label Label1,
        int nEntityType,
        int nEntityID,
        string sDescription,
        string sContentID,
        int nFlags)
    {
        // Returns 0 when no file was posted or the insert failed, and otherwise the new
        // ATTACHMENT_ID. Open sits outside the try, so a connection failure reaches the caller
        // instead of being logged.
        int nID = 0;
        if (f.HasFile == true)
        {
            OleDbConnection Conn;
            Conn = new OleDbConnection(System.Configuration.ConfigurationManager.ConnectionStrings["Helpdesk"].ConnectionString);
            Conn.Open();
            try
            {
                // The buffer is sized from ContentLength, and the upload is read into it in a
                // single Read call.
                Byte[] fileBytes = new byte[f.PostedFile.ContentLength];
                f.PostedFile.InputStream.Read(fileBytes, 0, f.PostedFile.ContentLength);

                string DIRNAME = "";
                string FILENAME = "";
                // Only the file-name part of the client-supplied path is stored, in
                // ATTACHMENT_FILENAME.
                SplitPath(f.PostedFile.FileName, out DIRNAME, out FILENAME);

                OleDbCommand Command1 = new OleDbCommand("insert into TAttachment (" +
                    "ATTACHMENT_ENTITYTYPE_FLAG, " +
                    "ATTACHMENT_ENTITY_ID, " +
                    "ATTACHMENT_DESCRIPTION, " +
                    "ATTACHMENT_CONTENTTYPE, " +
                    "ATTACHMENT_FILENAME, " +
                    "ATTACHMENT_CONTENTID, " +
                    "ATTACHMENT_FILESIZE, " +
                    "ATTACHMENT_DATA, " +
                    "ATTACHMENT_FLAGS) values (?,?,?,?,?,?,?,?,?)", Conn);

                Command1.Parameters.Add("ATTACHMENT_ENTITYTYPE_FLAG", OleDbType.Integer).Value = nEntityType;
                Command1.Parameters.Add("ATTACHMENT_ENTITY_ID", OleDbType.Integer).Value = nEntityID;
                Command1.Parameters.Add("ATTACHMENT_DESCRIPTION", OleDbType.VarChar, 256).Value = sDescription;
                Command1.Parameters.Add("ATTACHMENT_CONTENTTYPE", OleDbType.VarChar, 50).Value = f.PostedFile.ContentType;
                Command1.Parameters.Add("ATTACHMENT_FILENAME", OleDbType.VarChar, 256).Value = FILENAME;
                Command1.Parameters.Add("ATTACHMENT_CONTENTID", OleDbType.VarChar, 50).Value = sContentID;
                Command1.Parameters.Add("ATTACHMENT_FILESIZE", OleDbType.Integer).Value = f.PostedFile.ContentLength;

                // The file bytes go in as a VarBinary parameter sized to the buffer. It is the
                // eighth positional value, matching ATTACHMENT_DATA in the column list.
                OleDbParameter param = new OleDbParameter("@ATTACHMENT_DATA", OleDbType.VarBinary, fileBytes.Length);
                param.Value = fileBytes;
                Command1.Parameters.Add(param);

                Command1.Parameters.Add("ATTACHMENT_FLAGS", OleDbType.Integer).Value = nFlags;

                Command1.ExecuteNonQuery();

                if (nID == 0)
                {
                    // Must run on the same connection as the insert: with SQL Server, @@IDENTITY
                    // is scoped to the session.
                    nID = GetLastInsertedItemID(Conn, "TAttachment");
                }

            }
            catch (Exception ex)
            {
                // Label1 may be null; only when it is present is the error shown on the page. The
                // error is logged in both cases.
                if (Label1 != null)
                {
                    Label1.Visible = true;
                    Label1.Text = Resource.Error + ": " + ex.Message;
                }
                LogMsg(Resource.Error + ": " + ex.Message.ToString());
            }

            if (Conn.State == System.Data.ConnectionState.Open)
            {
                Conn.Close();
            }
        }

        return nID;
    }

    /// <summary>
    /// Each call adds the joiner that must come before the next condition. For example, "" becomes
    /// " where " and " where A=1" becomes " where A=1 and ". The caller then appends the condition
    /// itself.
    /// </summary>
    public static void AppendFilter(ref string sFilter)
    {
        if (sFilter.Length > 0)
        {
            sFilter = sFilter + " and ";
        }
        else
        {
            sFilter = sFilter + " where ";
        }
    }

    /// <summary>
    /// Same as AppendFilter, but it joins conditions with OR, so mixing it with AppendFilter needs
    /// explicit brackets around the OR group.
    /// </summary>
    public static void AppendFilterOR(ref string sFilter)
    {
        if (sFilter.Length > 0)
        {
            sFilter = sFilter + " OR ";
        }
        else
        {
            sFilter = sFilter + " where ";
        }
    }
    /// <summary>
    /// Calls Init(true) only while the flag is false, then returns whatever value Init left in
    /// m_bRegistered.
    /// </summary>
    public static bool IsRegistered()
    {
        if (!(m_bRegistered))
        {
            Init(true);
        }
        return m_bRegistered;
    }

    /// <summary>
    /// For an unregistered install, limits results to five rows. On Oracle it adds a ROWNUM
    /// condition to sFilter; otherwise it sets sReg to " top 5 ", which the caller must place right
    /// after select. When registered, both strings are left as they were.
    /// </summary>
    public static void AppendRegistered(ref string sFilter, ref string sReg)
    {
        if (!(IsRegistered()))
        {
            if (m_bOracle)
            {
                AppendFilter(ref sFilter);
                sFilter = sFilter + " ROWNUM <= 5";
            }
            else
            {
                sReg = " top 5 ";
            }
        }
    }

    public static int GetCurrentOrgUnit()
    {
        // Convert.ToInt32 turns a missing session value into 0. Outside a web request,
        // HttpContext.Current is null and this throws.
        return Convert.ToInt32(HttpContext.Current.Session["OrgUnit"]);
    }

    /// <summary>
    /// Returns a bracketed OR list of org-unit matches on &lt;ENTITY&gt;_ORGUNIT_ID, or on plain
    /// ORGUNIT_ID when sEntity is empty. For example, with "RULE", unit 3 and children 5 then 6
    /// collected, it returns " (RULE_ORGUNIT_ID = 6 OR RULE_ORGUNIT_ID = 5 OR RULE_ORGUNIT_ID = 3)
    /// ". The unit itself is always pushed, so the brackets are never empty.
    /// </summary>
    public static string GetOrgUnitQuery(int nOrgUnitID, string sEntity, bool bAnd, bool bForceGetAll)
    {
        string sOrg = "ORGUNIT_ID";

        if (sEntity.Length > 0)
        {
            sEntity = sEntity.ToUpper();
            sOrg = sEntity + "_" + sOrg;
        }

        string sQuery = " (";

        if (bAnd)
        {
            sQuery = " and (";
        }

        Stack stack = new Stack();

        if (bForceGetAll)
        {
            GLOBAL.GetAllOrgUnitChild(nOrgUnitID, ref stack);
        }
        else
        {
            // An OrgUnitsVisibility setting of 0 widens the match to the whole subtree. Any other
            // value restricts it to the single unit, unless bForceGetAll is set.
            if (CSettings.GetNumber("OrgUnitsVisibility") == 0)
            {
                GLOBAL.GetAllOrgUnitChild(nOrgUnitID, ref stack);
            }
            else
            {
                stack.Push(nOrgUnitID);
            }
        }

        string sOr = "";

        // A Stack enumerates last-pushed first, so the IDs appear in reverse order of collection.
        // The order does not change which rows match.
        foreach (object current in stack)
        {
            sQuery = sQuery + sOr + sOrg + " = " + current;
            sOr = " OR ";
        }

        sQuery = sQuery + ") ";
        return sQuery;
    }

    /// <summary>
    /// Depth-first walk: it pushes the unit, then recurses into each child read from TOrgUnit. Each
    /// level opens its own connection while the parent level's reader is still open. Parent links
    /// must form a tree, because a cycle would recurse without end. On an error, the IDs pushed so
    /// far stay in the stack and the error is only logged.
    /// </summary>
    public static void GetAllOrgUnitChild(int nOrgUnitID, ref Stack values)
    {
        values.Push(nOrgUnitID);

        OleDbConnection conn = new OleDbConnection(System.Configuration.ConfigurationManager.ConnectionStrings["Helpdesk"].ConnectionString);

        try
        {
            conn.Open();
            OleDbCommand cmd = new OleDbCommand("select ORGUNIT_ID from TOrgUnit" + " where ORGUNIT_PARENT_ID =" + nOrgUnitID, conn);
            OleDbDataReader dr = cmd.ExecuteReader();

            while (dr.Read())
            {
                nOrgUnitID = GetObjectInt(dr["ORGUNIT_ID"]);
                GetAllOrgUnitChild(nOrgUnitID, ref values);
            }
            dr.Close();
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
    /// Filters TUninstall by org-unit scope when nOrgUnitID is positive, and by UNINSTALL_FLAGS
    /// when nStatus is 0 or 1. For example, unit 0 with status 1 gives " where  UNINSTALL_FLAGS =
    /// 1". Status 2, or any other value, adds no flag condition.
    /// </summary>
    public static DataSet GetUninstall(int nOrgUnitID, int nStatus)
    {
        // add filter
        string sFilter = "";
        if (nOrgUnitID > 0)
        {
            // The where keyword is written here by hand because GetOrgUnitQuery with bAnd false
            // supplies only the bracketed list. A later AppendFilter then sees a non-empty string
            // and adds " and ".
            sFilter = " where " + GetOrgUnitQuery(nOrgUnitID, "UNINSTALL", false, false);
        }

        switch (nStatus)
        {
            case 0:
            case 1:
                AppendFilter(ref sFilter);
                sFilter = sFilter + " UNINSTALL_FLAGS = " + nStatus;
                break;
            case 2:
                break;
        }

        OleDbConnection Conn = new OleDbConnection(System.Configuration.ConfigurationManager.ConnectionStrings["Helpdesk"].ConnectionString);
        OleDbDataAdapter cmd = new OleDbDataAdapter("select * from TUninstall" + sFilter, Conn);
        DataSet ds = new DataSet();

        cmd.Fill(ds);
        return ds;
    }

    public static void DeleteUninstall(int UNINSTALL_ID)
    {
        SqlExecute("delete from TUninstall where UNINSTALL_ID = ", UNINSTALL_ID);
    }

    public static void DeleteUpdates(int PRODUPDATE_ID)
    {
        SqlExecute("delete from TProdUpdate where PRODUPDATE_ID = ", PRODUPDATE_ID);
    }

    public static DataSet GetUpdatesReport()
    {
        OleDbConnection Conn = new OleDbConnection(System.Configuration.ConfigurationManager.ConnectionStrings["Helpdesk"].ConnectionString);
        // For each update row, the correlated subquery picks one licence name whose klic starts
        // with PRODUPDATE_KEY. With several matches, TOP 1 without ORDER BY picks an unspecified
        // one; with none, CUSTOMER is null.
        OleDbDataAdapter cmd = new OleDbDataAdapter("select u.*, (select top 1 licencni_jmeno from SelriRo_partners.dbo.T_3_ap_licence l where klic like PRODUPDATE_KEY + '%') as CUSTOMER from dbo.TProdUpdate u", Conn);
        DataSet ds = new DataSet();

        cmd.Fill(ds);
        return ds;
    }
    public static int GetLastInsertedItemID(OleDbConnection conn,
        string sTable)
    {
        string sColumnIDName = sTable.Substring(1).ToUpper() + "_ID";
        OleDbCommand cmd = new OleDbCommand();
        cmd.Connection = conn;

        if (m_bOracle == true)
        {
            cmd.CommandText = "select max(" + sColumnIDName
                + ") from " + sTable;
        }
        else
        {
            cmd.CommandText = "select @@IDENTITY";
        }

        object obj = cmd.ExecuteScalar();

        if (!(obj == DBNull.Value))
        {
            return Convert.ToInt32(obj);
        }
        else
        {
            return 0;
        }
    }

    /// <summary>
    /// Looks up the site map name for the native ID and uses it as a key into the global "Resource"
    /// file. A localized entry replaces the raw name when one exists; otherwise the database name
    /// is returned.
    /// </summary>
    public static string GetSiteMapLabel(int nSiteMapNativeID)
    {
        string sRetVal = SqlGetString("select SITEMAP_NAME from TSiteMap where SITEMAP_NATIVEID = " + nSiteMapNativeID);
        object obj = System.Web.HttpContext.GetGlobalResourceObject("Resource", sRetVal);
        if (obj != null)
        {
            sRetVal = obj.ToString();
        }
        return sRetVal;
    }

    public static string GetSiteMapLabel2(object obj)
    {
        // Convert.ToString turns null into an empty string, so the resource lookup always receives
        // a string key.
        string sRetVal = Convert.ToString(obj);
        object obj2 = HttpContext.GetGlobalResourceObject("Resource", sRetVal);
        if (obj2 != null)
        {
            sRetVal = Convert.ToString(obj2);
        }
        return sRetVal;
    }
    #endregion
}
