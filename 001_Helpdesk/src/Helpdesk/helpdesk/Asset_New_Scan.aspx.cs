/*
 * Shows the hardware and OS scan data stored for one asset, only when R.IsSupport is true. It
 * selects the scan columns for the id in the query string. It then walks pnl1's direct child
 * controls and copies into each Label the column whose name equals that label's ID.
 */
using Helpdesk.BLL;
using System;
using System.Data;
using System.Web;
using System.Web.Security;
using System.Web.UI;
using System.Web.UI.HtmlControls;
using System.Web.UI.WebControls;
using System.Web.UI.WebControls.WebParts;
using System.Data.SqlClient;
 

namespace helpdesk.helpdesk
{
    public class Asset_New_Scan : System.Web.UI.Page
    {
        protected Panel pnl1;
        protected Label os_name;
        protected Label os_installdate;
        protected Label os_mem;
        protected Label os_windir;
        protected Label os_version;
        protected Label os_serial;
        protected Label os_disk;
        protected Label os_diskfree;
        protected Label cpu_name;
        protected Label cpu_maker;
        protected Label cpu_num;
        protected Label scandate;
        protected Label cs_maker;
        protected Label cs_model;
        protected Label bios_maker;
        protected Label bios_name;
        protected Label bios_serial;
        protected Label bios_smversion;
        protected Label board_name;
        protected Label board_maker;
        protected Label board_version;
        protected Label board_serial;

        protected void Page_Load(object sender, EventArgs e)
        {
            if (R.IsSupport)
            {
                // int.Parse throws when id is missing or not numeric.
                id = int.Parse(Request.QueryString["id"]);


                // The column list must include the ID of every Label in pnl1, because a name with
                // no matching column makes drs[c.ID] throw.
                DataSet dr = DBHelper.Instance.ExeDataSet(@"
      SELECT [id] 
      ,[os_name]
      ,[os_installdate]
      ,[os_mem]
      ,[os_windir]
      ,[os_version]
      ,[os_serial]
      ,[os_disk]
      ,[os_diskfree]
      ,[cpu_name]
      ,[cpu_maker]
      ,[cpu_num]
      ,[cs_maker]
      ,[cs_model]
      ,[board_name]
      ,[board_maker]
      ,[board_version]
      ,[board_serial]
      ,[bios_name]
      ,[bios_maker]
      ,[bios_serial]
      ,[bios_smversion]
      ,[scandate]
  FROM  [helpdesk_asset] where id=" + id.ToString());


                DataRow drs = dr.Tables[0].Rows[0];
                // Only pnl1's direct children are visited. For example, the Label with ID os_name
                // receives drs["os_name"], while labels nested in another container are left
                // unfilled.
                foreach (Control c in pnl1.Controls)
                {
                    if (c is Label)
                    {
                        Label l = (Label)c;
                        // A NULL column shows as empty text, since DBNull.ToString returns an
                        // empty string.
                        l.Text = drs[c.ID].ToString();
                    }

                }
            }
        }
        public int id = 0;
        public string v = "";


    }
}
