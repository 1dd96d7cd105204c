/*
 * Web methods that report what is stored for a scanned computer, identified by its UID, and that
 * return manufacturer and product rows. The XML-returning methods share one pattern. Each builds a
 * query with a positional ? parameter, has an OleDbDataAdapter fill a new DataSet from the
 * Helpdesk connection, and returns DataSet.GetXml. GetWebScanResultsStatus instead uses
 * GLOBAL.SqlGetNumber and inlines the UID after quoting it with SqlQuote.
 */
using System;
using System.Configuration;
using System.Web;
using System.Web.Services;
using System.Data;
using System.Data.OleDb;

[WebService(Namespace = "http://tempuri.org/")]
[WebServiceBinding(ConformsTo = WsiProfiles.BasicProfile1_1)]
[System.Web.Script.Services.ScriptService]

public class WebScanService : System.Web.Services.WebService
{
	public WebScanService()
	{
	}

  /// <summary>
  /// Doubles single quotes so a value can sit inside a '...' SQL literal: it's becomes it''s, and
  /// null becomes an empty string.
  /// </summary>
  private static string SqlQuote(string s) {
     return (s == null) ? "" : s.Replace("'", "''");
  }

  [WebMethod]
  public int GetWebScanResultsStatus(string sUID) {
     // Returns 0, 1 or 2. When the AuditServerStatus setting is positive, 1 means the computer has
     // at least one TScan row. Otherwise, 2 means it has at least one TProductInst row. 0 means
     // the checked table has no match.
     int nRet = 0;
     nRet = GLOBAL.SqlGetNumber("select SETTINGS_NUMBER from TSettings where SETTINGS_NAME = 'AuditServerStatus'");
     if (nRet > 0) {
       nRet = (GLOBAL.SqlGetNumber("select count(*) from TComputer, TScan where COMPUTER_ID = SCAN_COMPUTER_ID and COMPUTER_UID = '" + SqlQuote(sUID) + "'") > 0) ? 1 : 0;
     } else {
       nRet = (GLOBAL.SqlGetNumber("select count(*) from TComputer, TProductInst where COMPUTER_ID = PRODUCTINST_COMPUTER_ID and COMPUTER_UID = '" + SqlQuote(sUID) + "'") > 0) ? 2 : 0;
     }
     return nRet;
  }

  [WebMethod]
  public string GetWebScanResults(string sUID) {
     DataSet ds = new DataSet();
	   OleDbConnection objConn = new OleDbConnection(ConfigurationManager.ConnectionStrings["Helpdesk"].ConnectionString);

     // Grouping by product with MAX over the file columns collapses several TFileInst matches into
     // one row per product. The left joins keep products that lack licensing, category or file
     // data.
     string sql = "select PRODUCT_ID, PRODUCT_NAME + ' ' + PRODUCT_VERSION as PRODUCT, MANUFACTURER_NAME, PRODUCTLICENSING_NAME, PRODUCTCATEGORY_NAME, MAX(FILEINST_FILENAME) as FILEINST_FILENAME, MAX(FILEINST_PATH) as FILEINST_PATH" +
                  " from TProductInst" +
                    " inner join vProduct on PRODUCT_ID = PRODUCTINST_PRODUCT_ID" +
                    " inner join vManufacturer on MANUFACTURER_ID = PRODUCT_MANUFACTURER_ID" +
                    " inner join TComputer on PRODUCTINST_COMPUTER_ID = COMPUTER_ID" +
                    " left join TProductLicensing on PRODUCTLICENSING_ID = PRODUCT_LICENSING" +
                    " left join TProductCategory on PRODUCTCATEGORY_ID = PRODUCT_CATEGORY" +
                    " left join TFileInst on FILEINST_COMPUTER_ID = COMPUTER_ID and FILEINST_PRODUCTINST_ID = PRODUCT_ID and PRODUCTINST_PRODUCT_ID = FILEINST_PRODUCTINST_ID" +
                  " where COMPUTER_UID = ?" +
                  " group by PRODUCT_ID, PRODUCT_NAME + ' ' + PRODUCT_VERSION, MANUFACTURER_NAME, PRODUCTLICENSING_NAME, PRODUCTCATEGORY_NAME" +
                  " order by PRODUCT, MANUFACTURER_NAME";
	   OleDbDataAdapter objAdapter = new OleDbDataAdapter(sql, objConn);
     // A null UID is bound as an empty string.
     objAdapter.SelectCommand.Parameters.AddWithValue("@UID", sUID ?? "");
     // Fill opens the closed connection for the query and closes it afterwards, so no explicit
     // Open or Close is needed.
     objAdapter.Fill(ds);
     // GetXml writes the rows under the default DataSet and table names, since neither is set.
     return ds.GetXml();
  }

  [WebMethod]
  public string GetWebScanResults2(string sUID) {
     DataSet ds = new DataSet();
	   OleDbConnection objConn = new OleDbConnection(ConfigurationManager.ConnectionStrings["Helpdesk"].ConnectionString);
     // Lists the computer's devices with their type names, ordered by device type, using the same
     // UID binding as GetWebScanResults.
     string sql = "select DEVICETYPE_ID, DEVICETYPE_NAME, DEVICE_MODEL, DEVICE_PARAMETERS, DEVICE_SERIALNUMBER from TDevice A, TDeviceType, TComputer where COMPUTER_ID = DEVICE_COMPUTER_ID and DEVICE_TYPE = DEVICETYPE_ID and COMPUTER_UID = ? order by DEVICE_TYPE";
	   OleDbDataAdapter objAdapter = new OleDbDataAdapter(sql, objConn);
     objAdapter.SelectCommand.Parameters.AddWithValue("@UID", sUID ?? "");
     objAdapter.Fill(ds);
     return ds.GetXml();
  }

  [WebMethod]
  public string GetManufacturers(string sID) {
     DataSet ds = new DataSet();
	   OleDbConnection objConn = new OleDbConnection(ConfigurationManager.ConnectionStrings["Helpdesk"].ConnectionString);
     // Returns every manufacturer whose ID is at least sID. For example, sID "100" gives IDs 100
     // and up.
     string sql = "select MANUFACTURER_ID, MANUFACTURER_NAME, MANUFACTURER_NOTE from TManufacturer where MANUFACTURER_ID >= ?";
	   OleDbDataAdapter objAdapter = new OleDbDataAdapter(sql, objConn);
     objAdapter.SelectCommand.Parameters.AddWithValue("@ID", sID);
     objAdapter.Fill(ds);
     return ds.GetXml();
  }

  [WebMethod]
  public string GetProducts(string sID) {
     DataSet ds = new DataSet();
	   OleDbConnection objConn = new OleDbConnection(ConfigurationManager.ConnectionStrings["Helpdesk"].ConnectionString);
     // Returns every product whose ID is at least sID, in the same way as GetManufacturers.
     string sql = "select PRODUCT_ID, PRODUCT_MANUFACTURER_ID, PRODUCT_NAME, PRODUCT_VERSION, PRODUCT_RECOGNIZE, PRODUCT_LICENSING, PRODUCT_PACKAGE_ID, PRODUCT_TYPE, PRODUCT_PLATFORM, PRODUCT_CATEGORY, PRODUCT_NOTE from TProduct where PRODUCT_ID >= ?";
	   OleDbDataAdapter objAdapter = new OleDbDataAdapter(sql, objConn);
     objAdapter.SelectCommand.Parameters.AddWithValue("@ID", sID);
     objAdapter.Fill(ds);
     return ds.GetXml();
  }
}
