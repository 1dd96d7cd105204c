/*
 * Lists hardware scan records from helpdesk_loginscan_hardware ordered by pcname and exports all
 * records to an Excel file. Bind rebuilds the query from txt_key on first load, on search and on
 * page change. btn_export_Click ignores the keyword filter.
 */
using System;
using System.Linq;
using System.Web;
using System.Web.UI;
using System.Web.UI.WebControls;
using Helpdesk.BLL;
using System.Data;
using System.DirectoryServices;

namespace helpdesk.helpdesk
{
    public partial class Pc_Scan_Hardware : System.Web.UI.Page
    {

        protected void Page_Load(object sender, EventArgs e)
        {
            dynamic v = this.Master;
            if (v != null) v.CurrentIndex = 22;

            if (!Page.IsPostBack)
            {

                Bind();


            }
        }

        public void Bind()
        {
            string strsql = " select * from helpdesk_loginscan_hardware where 1=1  ";

            if (txt_key.Text != "")
            {
                // Each non-empty token adds its own AND condition, so all must match; "dell 123"
                // needs both in the joined pcname, loginname, BIOS manufacturer and BIOS serial
                // text. Empty tokens from doubled spaces are skipped.
                string[] ss; ss = txt_key.Text.Split(' ');

                foreach (string tmp in ss)
                {
                    if (tmp != "")
                    {
                        strsql = strsql + " and  ( pcname+' '+loginname+' '+bios_manufacturer+' '+bios_serialnumber )  like '%" + tmp.Replace("'", "''") + "%' ";
                    }

                }


            }

            strsql += " order by pcname asc  ";

            DataSet ds = DBHelper.Instance.ExeDataSet(strsql);



            lv_lists.DataSource = ds;
            lv_lists.DataBind();

        }

        protected void lv_lists_PagePropertiesChanging(object sender, PagePropertiesChangingEventArgs e)
        {
            this.DataPager1.SetPageProperties(e.StartRowIndex, e.MaximumRows, false);
            this.Bind();
        }



        protected void btn_export_Click(object sender, EventArgs e)
        {
            // The aliases become the Excel column headers; CONVERT style 120 cut to varchar(10)
            // gives the scan date as yyyy-mm-dd.
            string strsql = @"
select
    pcname as 机器名,
loginname as 使用者,
bios_serialnumber BIOS号 , 
bios_manufacturer BIOS制造商,
 
board_serialnumber 主板号,
os_caption 操作系统,
os_totalvirtualmemorysize 内存,
processor 处理器,
processorcount 内核数,
disks 硬盘,
IP,
MAC,

CONVERT(varchar(10) , createdate, 120 ) as 扫描日期 
   From helpdesk_loginscan_hardware order by pcname desc  
";

            DataSet ds = DBHelper.Instance.ExeDataSet(strsql);

            // Writes the sheet to a fixed path under temp, then redirects the browser to that file
            // for download.
            ExcelHelper.TableToExcel(ds.Tables[0], "../temp/导出扫描数据.xlsx");

            Response.Redirect("../temp/导出扫描数据.xlsx");
        }

        protected void btn_search_Click(object sender, EventArgs e)
        {
            Bind();
        }
    }
}
