/*
 * Supplies asset data sets through static helpers, and GetAllAsset simply delegates to
 * GetAssetList with an empty key.
 */
using System.Data;
using System.Data.SqlClient;


namespace Asset.BLL
{
    public partial class AssetHelper
    {
        static public DataSet GetAssetList(string searchkey)
        {
            string sql="";
            if (string.IsNullOrEmpty(searchkey))
            {
                sql = @"
select top 10 id,pcname,assettag,sepc,serial,deptname,enduser,usetype,usestatus,os,note from v_pc where pcname+assettag+sepc+serial+deptname+enduser+usetype like
";
            }
            // The returned DataSet holds the paramname values whose types is 'purchase_bigclass',
            // ordered by orderid ascending.
            return DBHelper.Instance.ExeDataSet(" select paramname from helpdesk_pc_param where types='purchase_bigclass' order by orderid asc ");


        }

        static public DataSet GetAllAsset()
        {
            return GetAssetList("");
        }
    }



}
