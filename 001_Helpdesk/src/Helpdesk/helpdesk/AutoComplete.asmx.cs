/*
 * A web service callable from script that returns up to count asset tags from helpdesk_pc
 * beginning with the typed prefix, for an autocomplete box.
 */
using System;
using System.Web;
using System.Web.Services;
using Helpdesk.BLL;

namespace Helpdesk.Helpdesk
{
    [WebService(Namespace = "http://tempuri.org/")]
    [WebServiceBinding(ConformsTo = WsiProfiles.BasicProfile1_1)]
    [System.ComponentModel.ToolboxItem(false)]
    [System.Web.Script.Services.ScriptService]
    public class AutoComplete : System.Web.Services.WebService
    {
        [WebMethod]
        public string[] GetCompletionList(String prefixText, int count)
        {

            if (count == 0)
            {
                // A count of zero means ten; any other value is used as given.
                count = 10;
            }
            string sql;
            // The escaped prefix is followed by % for a starts-with match, so prefix "PC-0" with
            // count 5 selects the top 5 tags like 'PC-0%'. There is no ORDER BY, so which rows
            // come back is not fixed.
            sql = " select top " + count + " assettag from helpdesk_pc where assettag like '" + HelpdeskHelper.EscapeSql(prefixText) + "%'";
            System.Collections.Generic.List<string> items = new System.Collections.Generic.List<string>();
            using (System.Data.SqlClient.SqlDataReader reader = DBHelper.Instance.ExeDataReader(sql))
            {
                while (reader.Read())
                {
                    items.Add(reader["assettag"].ToString());
                }
            }

            return items.ToArray();

        }  
    }


}
