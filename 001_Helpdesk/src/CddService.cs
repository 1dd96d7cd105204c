/*
 * Serves the option lists for AjaxControlToolkit cascading drop-downs through script-callable web
 * methods. Each public method returns null when the category string is not its own, then passes a
 * parent value and a mode number to GetItems. GetItems picks one SQL query from those inputs and
 * from GLOBAL flags and identifiers, runs it on the Helpdesk OLE DB connection, and turns the NAME
 * and ID columns into name/value pairs. Child lists (models, roles) need the parent's selected
 * value in knownCategoryValues, so they are filled after their parent lists (asset types,
 * systems).
 */
using System;
using System.Collections.Specialized;
using System.Data;
using System.Web;
using System.Web.Services;
using System.Web.Script.Services;

using AjaxControlToolkit;

[WebService(Namespace = "http://tempuri.org/")]
[WebServiceBinding(ConformsTo = WsiProfiles.BasicProfile1_1)]
[ScriptService]
public class CddService : System.Web.Services.WebService {

    public CddService () {

    }

    [WebMethod]
    [ScriptMethod]
    public CascadingDropDownNameValue[] GetAssetTypes(string knownCategoryValues, string category) {
        // With no parent value and mode 0, GetItems lists the asset types whose flags have bit 1
        // set.
        if (category != "AssetType") {
            return null;
        }
        return GetItems(null, 0, 0);
    }

    [WebMethod]
    [ScriptMethod]
    public CascadingDropDownNameValue[] GetModels(string knownCategoryValues, string category) {
        // The category may carry a number after a colon or semicolon. For example, "Model:42"
        // splits into Model and 42, and 42 becomes GetItems' second argument. A plain "Model"
        // leaves it 0, and a non-numeric suffix makes int.Parse throw.
        string[] ss = category.Split(new char[] {':',';'});
        int nLocationID = 0;
        if (ss.Length > 1) {
            nLocationID = int.Parse(ss[1]);
        }

        if (ss[0] != "Model") {
            return null;
        }

        // ParseKnownCategoryValuesString turns the parent selections, such as "AssetType:5;", into
        // a dictionary. Without an AssetType entry there is nothing to filter models by, so null
        // is returned.
        StringDictionary knownCategoryValuesDictionary = CascadingDropDown.ParseKnownCategoryValuesString(knownCategoryValues);
        if (!knownCategoryValuesDictionary.ContainsKey("AssetType")) {
            return null;
        }
        if (GLOBAL.m_bEvlelix) {
            return GetItems(knownCategoryValuesDictionary["AssetType"], nLocationID, 1);
        } else {
            return GetItems(knownCategoryValuesDictionary["AssetType"], nLocationID, 0);
        }
    }

    [WebMethod]
    [ScriptMethod]
    public CascadingDropDownNameValue[] KP_GetSystems(string knownCategoryValues, string category) {
        if (category != "KP_System") {
            return null;
        }
        return GetItems(null, 0, 2);
    }

    [WebMethod]
    [ScriptMethod]
    public CascadingDropDownNameValue[] KP_GetRoles(string knownCategoryValues, string category) {
        // The category is parsed as in GetModels. The number reaches GetItems, but GetItems reads
        // it only in mode 1, so it does not change this query.
        string [] ss = category.Split(new char[] {':',';'});
        int nLocationID = 0;
        if (ss.Length > 1) {
            nLocationID = int.Parse(ss[1]);
        }

        if (ss[0] != "KP_Role") {
            return null;
        }

        StringDictionary knownCategoryValuesDictionary = CascadingDropDown.ParseKnownCategoryValuesString(knownCategoryValues);
        // The selected KP_System value becomes sID, which fills the ? placeholder on
        // ASSET_PARENT_ID in the mode-2 query.
        if (!knownCategoryValuesDictionary.ContainsKey("KP_System")) {
            return null;
        }
        return GetItems(knownCategoryValuesDictionary["KP_System"], nLocationID, 2);
    }

    /// <summary>
    /// Builds and runs one query and returns its rows as drop-down entries. sID is the parent
    /// value, null or empty for a top-level list. nType selects the query, and callers pass 0, 1 or
    /// 2. nUserID is read only in the mode-1 branch under GLOBAL.m_bEvlelix.
    /// </summary>
    private static CascadingDropDownNameValue[] GetItems(string sID, int nUserID, int nType) {
        System.Data.OleDb.OleDbConnection objConn = new System.Data.OleDb.OleDbConnection(System.Configuration.ConfigurationManager.ConnectionStrings["Helpdesk"].ConnectionString);
        try {
            objConn.Open();

            DataSet ds = new DataSet();

            string sql = "";
            // Without a parent value, any positive mode lists the children of
            // GLOBAL.m_nDefinicePrav, and mode 0 lists the flagged asset types.
            if (string.IsNullOrEmpty(sID)) {
                if (nType > 0) {
                    sql = "select CONVERT(varchar, ASSET_ID) as ID, ATTRIBUTE_STRING as NAME from TAsset, TAttribute where ASSET_PARENT_ID = " + GLOBAL.m_nDefinicePrav.ToString() + " and ASSET_ID = ATTRIBUTE_ASSET_ID and ATTRIBUTE_ATTRIBUTETYPE_ID = 17 order by ATTRIBUTE_STRING";
                } else {
                    sql = "select CONVERT(varchar, ASSETTYPE_ID) as ID, ASSETTYPE_NAME as NAME from TAssetType where (ASSETTYPE_FLAGS & 1) = 1 order by ASSETTYPE_NAME";
                }
            } else { 
                // Under GLOBAL.m_bQuameNo, two parent values override the mode. m_nRoleVSystemuID
                // sets -1, which no later branch matches, so the "parent/child" query built here
                // is kept. m_nAktivum sets 4.
                if (GLOBAL.m_bQuameNo) {
                    if (sID == GLOBAL.m_nRoleVSystemuID.ToString()) {
                        nType = -1;
                        sql = "select a2.ATTRIBUTE_STRING + '/' + a1.ATTRIBUTE_STRING as ID, a2.ATTRIBUTE_STRING + '/' + a1.ATTRIBUTE_STRING as NAME from TAttribute a1 " +
                         " inner join TAsset as1 on ASSET_PARENT_ID in (select ASSET_ID from TAsset where ASSET_PARENT_ID = " + GLOBAL.m_nDefinicePrav.ToString() + ")" +
                         " inner join TAsset as2 on as2.ASSET_ID = as1.ASSET_PARENT_ID" +
                         " inner join TAttribute a2 on as2.ASSET_ID = a2.ATTRIBUTE_ASSET_ID and a2.ATTRIBUTE_ATTRIBUTETYPE_ID = 17" +
                         " where as1.ASSET_ID = a1.ATTRIBUTE_ASSET_ID and a1.ATTRIBUTE_ATTRIBUTETYPE_ID = 17";
                    }
                    if (sID == GLOBAL.m_nAktivum.ToString()) {
                        nType = 4;
                    }
                }
                if (nType == 0) {
                    sql = "select ATTRIBUTE_STRING as ID, ATTRIBUTE_STRING as NAME from TAsset, TAttribute where ASSET_ID = ATTRIBUTE_ASSET_ID and ATTRIBUTE_ATTRIBUTETYPE_ID = 16 and ASSET_ASSETTYPE_ID = ? and ATTRIBUTE_STRING is not null order by ATTRIBUTE_STRING";
                }
                if (nType == 1) {
                    sql = "select ATTRIBUTE_STRING as ID, ATTRIBUTE_STRING as NAME from TAsset, TAttribute where ASSET_ID = ATTRIBUTE_ASSET_ID and ATTRIBUTE_ATTRIBUTETYPE_ID = 17 and ASSET_ASSETTYPE_ID = ? and ATTRIBUTE_STRING is not null order by ATTRIBUTE_STRING";
                }
                if (nType == 2) {
                    sql = "select ATTRIBUTE_STRING as ID, ATTRIBUTE_STRING as NAME from TAsset, TAttribute where ASSET_ID = ATTRIBUTE_ASSET_ID and ATTRIBUTE_ATTRIBUTETYPE_ID = 17 and ASSET_PARENT_ID in (select ASSET_ID from TAsset where ASSET_PARENT_ID = " +
                          GLOBAL.m_nDefinicePrav.ToString() + ") and ASSET_PARENT_ID = ? and ATTRIBUTE_STRING is not null order by ATTRIBUTE_STRING";
                }
                if (nType == 4) {
                    sql = "SELECT ATTRIBUTE_STRING AS ID, ATTRIBUTE_STRING AS NAME FROM TAsset, TAttribute WHERE ASSET_PARENT_ID = " +
                        GLOBAL.m_nDefiniceAktiv.ToString() + " AND ASSET_ID = ATTRIBUTE_ASSET_ID AND ATTRIBUTE_ATTRIBUTETYPE_ID = 17 ORDER BY ATTRIBUTE_STRING";
                }

                // This branch replaces the mode-1 query above and then appends more conditions, so
                // the order by clause has to be added last.
                if (GLOBAL.m_bEvlelix && nType == 1) {
                    sql = "select A1.ATTRIBUTE_STRING as ID, A1.ATTRIBUTE_STRING as NAME from TAttribute A1 inner join TAsset on ASSET_ID = ATTRIBUTE_ASSET_ID inner join TAssetType on ASSETTYPE_ID = ASSET_ASSETTYPE_ID left join TAttribute A2 on A2.ATTRIBUTE_ATTRIBUTETYPE_ID = 32 and A2.ATTRIBUTE_ASSET_ID = A1.ATTRIBUTE_ASSET_ID where A1.ATTRIBUTE_ATTRIBUTETYPE_ID = 16 and ASSET_PARENT_ID in (select ASSET_ID from TAsset, TAttribute where ASSET_ID = ATTRIBUTE_ASSET_ID and ATTRIBUTE_STRING = 'Standardy' and ATTRIBUTE_ATTRIBUTETYPE_ID = 17) and ASSETTYPE_ID = ? and A1.ATTRIBUTE_STRING is not null";
                    bool bShowAll = true;
                    // bShowAll stays true unless a positive nUserID has at least one
                    // TDepartmentMember row with flags 1. For example, nUserID 0 keeps the filter
                    // to rows whose A2 attribute is 'Standard'.
                    if (nUserID > 0) {
                        int nSkupina = GLOBAL.SqlGetNumber("select count(*) from TDepartmentMember where DEPARTMENTMEMBER_FLAGS = 1 and DEPARTMENTMEMBER_USER_ID = " + nUserID.ToString());
                        if (nSkupina > 0) {
                            bShowAll = false;
                        }
                    }
                    if (bShowAll) {
                        sql += " and A2.ATTRIBUTE_STRING = 'Standard'";
                    }
                    sql += " order by A1.ATTRIBUTE_STRING";
                }
            }

            System.Data.OleDb.OleDbCommand objCommand = new System.Data.OleDb.OleDbCommand(sql, objConn);
            // OLE DB binds ? placeholders by position, and sID fills the single placeholder
            // whenever the chosen query has one.
            if (sql.Contains("?")) {
                objCommand.Parameters.AddWithValue("@ID", sID);
            }
            System.Data.OleDb.OleDbDataAdapter objAdapter = new System.Data.OleDb.OleDbDataAdapter(objCommand);
            objAdapter.Fill(ds);

            // An empty result still gives the drop-down one entry: the localized NotAvailable text
            // with an empty value, marked as the default.
            if (ds.Tables[0].Rows.Count == 0) {
                return new CascadingDropDownNameValue[] { new CascadingDropDownNameValue(Resources.Resource.NotAvailable,"", true) };
            }
            CascadingDropDownNameValue[] retval = new CascadingDropDownNameValue[ds.Tables[0].Rows.Count];
            // The as string cast yields null for any non-string cell, which is why the numeric IDs
            // are converted to varchar in the queries.
            for (int i=0;i<ds.Tables[0].Rows.Count;i++) {
                retval[i] = new CascadingDropDownNameValue(ds.Tables[0].Rows[i]["NAME"] as string, ds.Tables[0].Rows[i]["ID"] as string);
            }
            return retval;

        } catch (Exception exc ) {
            // Errors are logged, not rethrown. Control then passes through finally and the method
            // returns null.
            GLOBAL.LogMsg(Resources.Resource.Error + ": " + exc.Message.ToString());
        } finally {
            // The finally block also runs for the returns inside try, so the connection is closed
            // on every path that opened it.
            if (objConn.State == ConnectionState.Open) {
                objConn.Close();
            }
        }

        return null;
    }
}
