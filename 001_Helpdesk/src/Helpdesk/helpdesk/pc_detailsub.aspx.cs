/*
 * Edits the parameter values of one PC for one parameter group, both taken from the query string.
 * InitTable lists every parameter name defined for the group plus any name already stored for the
 * PC, with its value or blank, as a grid of label and text box pairs, two pairs per row. The grid
 * is rebuilt on every request, postbacks included, so the added text boxes exist again when
 * Button1_Click runs and PCHelper.InsertDB can read them. Saving deletes the PC's stored rows for
 * the group, inserts them again from the table, writes a log entry and shows a result message.
 */
using System;
using System.Data;
using System.Linq;
using System.Web;
using System.Web.Security;
using System.Web.UI;
using System.Web.UI.HtmlControls;
using System.Web.UI.WebControls;
using System.Web.UI.WebControls.WebParts;
using Helpdesk.BLL;

namespace Helpdesk.Helpdesk
{
    public class pc_detailsub : System.Web.UI.Page
    {
        protected HtmlForm form1;
        protected Table tb_sub;
        protected Button Button1;

        public string id = "0";

        public string types="hardware";
       
        protected void Page_Load(object sender, EventArgs e)
        {
            // A missing id gives null, which TryParse below turns into 0. A missing types gives
            // null, which EscapeSql keeps and the SQL text renders as ''.
            id = Request.QueryString["id"];
            types = Request.QueryString["types"];

            InitTable(tb_sub, types );
        }
        public  void InitTable(Table dt ,string templatetype)
        {
            int pcid;
            int.TryParse(id, out pcid);
            string safetypes = HelpdeskHelper.EscapeSql(types);
            string sql;
            // The UNION drops duplicates, so each name appears once. The LEFT JOIN gives a NULL
            // value for template names not yet stored for the PC, and the text box then shows
            // empty text.
            sql = @"
 select PA.pname,PB.pvalue from
 
(
select paramname as pname from helpdesk_pc_param where types='" + safetypes + @"'
union  
 select pname  from helpdesk_pc_details where pcid=" + pcid + @" and types='" + safetypes + @"' 
) as PA
left join 

(
 select pname ,pvalue from helpdesk_pc_details where  pcid=" + pcid + @" and types='" + safetypes + @"' 

)
as PB
 on pa.pname=pb.pname
 

";
            DataView dv = DBHelper.Instance.ExeDataSet(sql).Tables[0].DefaultView;

            int rowcount = dv.Count;
            TableRow tr;
            TableCell cell;
            string cstr;

            TextBox tb, tb2;

            int i;
            // Takes rows in steps of two to fill one table row. Five parameters make three rows,
            // and the last row holds only one pair; only the first pair of each row gets the CSS
            // classes.
            for (i = 0; i < rowcount; i += 2)
            {
                tr = new TableRow();
                tr.BackColor = System.Drawing.Color.White;
                //label1
                cell = new TableCell();
                cstr = "";
                cstr = dv[i]["pname"].ToString();
                cell.Text = cstr;
                cell.CssClass = "gwTdLabel widthp20 "; ;
                tr.Cells.Add(cell);
                //end
                //text
                cell = new TableCell();
                tb = new TextBox();
                tb.Text = dv[i]["pvalue"].ToString();
                cell.CssClass = "widthp30 "; 
                cell.Controls.Add(tb);
                tr.Cells.Add(cell);
                //end
                if ((i + 1) < rowcount)
                {
                    //label1
                    cell = new TableCell();
                    cstr = dv[i + 1]["pname"].ToString();
                    cell.Text = cstr;
                    tr.Cells.Add(cell);
                    //end
                    //text
                    cell = new TableCell();
                    tb2 = new TextBox();
                    tb2.Text = dv[i + 1]["pvalue"].ToString();
                    cell.Controls.Add(tb2);
                    tr.Cells.Add(cell);
                    //end
                }
                dt.Rows.Add(tr);
            }
        }
        protected void Button1_Click(object sender, EventArgs e)
        {
            int pcid;
            int.TryParse(id, out pcid);

            // Deleting first makes the save a full replacement of the group's values rather than
            // an update.
            DBHelper.Instance.ExeNonquery("delete from helpdesk_pc_details where pcid=" + pcid + " and types='" + HelpdeskHelper.EscapeSql(types) + "'");


            PCHelper.InsertDB(tb_sub, types, id);

              // The log text records the user name, the current time and the raw id from the query
              // string.
              HelpdeskHelper.    InsertLog(LogType.PCUpdated ,  UserHelper.GetUserName + "于" + DateTime.Now + "更新了ID为" + Request.QueryString["id"] + "PC 设备" ,"");
            
            Helper.Result(this,"操作成功");
        }
    }
}
