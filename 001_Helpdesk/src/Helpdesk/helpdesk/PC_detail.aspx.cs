/*
 * Shows and edits one PC record chosen by the id query parameter. Fixed fields go into text boxes
 * and drop-downs, and hardware and software detail rows become editable name/value tables. It also
 * lists helpdesk tickets whose pcname begins with this PC's name. Updating writes the fixed fields
 * through PCHelper.UpdatePc and then replaces all detail rows with the values now in the two
 * tables; deleting removes the PC. Both actions log the current user, the time and the id.
 */
using System;
using System.Linq;
using System.Web;
using System.Web.UI;
using System.Web.UI.WebControls;
using System.Data;
using Helpdesk.BLL;
using Dorado.DBUtility;

namespace Helpdesk.Helpdesk
{
    public partial class PC_detail : System.Web.UI.Page
    {
        protected void Page_Load(object sender, EventArgs e)
        {
            // The detail tables are built on every request, postbacks included, so their text
            // boxes exist again when btn_update_Click hands the tables to PCHelper.InsertDB.
            InitTable(tb_hardware, "hardware");
            InitTable(tb_software, "software");
            if (!Page.IsPostBack)
            {
                // Department names serve as both text and value, so the department is later
                // matched by value while the other lists are matched by text.
                ddl_dept.DataSource = UsersHelper.GetDept();
                ddl_dept.DataTextField = "catname";
                ddl_dept.DataValueField = "catname";
                ddl_dept.DataBind();
                PCHelper.BindPcParam(ddl_office, "office");
                PCHelper.BindPcParam(ddl_os, "os");
                PCHelper.BindPcParam(ddl_spec, "spec");
                PCHelper.BindPcParam(ddl_usetype, "usetype");
                PCHelper.BindPcParam(ddl_usestatus, "usestatus");
                // int.Parse throws when id is missing or not a number, whereas InitTable falls
                // back to 0.
                int id = int.Parse(Request.QueryString["id"]);
                RestorePC(id);
            }
        }

        public void RestorePC(int id)
        {

            DataSet ds = PCHelper.GetPcById(id);
            // With no matching row the form keeps its defaults and no ticket list is bound.
            if (ds.Tables[0].Rows.Count > 0)
            {
                DataRow dr = ds.Tables[0].Rows[0];
                txt_pcname.Text = dr["pcname"].ToString();
                txt_assettag.Text = dr["assettag"].ToString();
                // FindByText returns null when the stored text is not among the items; the
                // resulting exception is caught so that list keeps its default selection, and the
                // same pattern repeats for each drop-down.
                try
                {
                    ddl_spec.Items.FindByText(dr["spec"].ToString()).Selected = true;
                }
                catch
                {
                }
                txt_serial.Text = dr["serial"].ToString();
                try
                {
                    ddl_dept.Items.FindByValue(dr["dept"].ToString()).Selected = true;
                }
                catch
                {
                }
                txt_enduser.Text = dr["enduser"].ToString();
                try
                {
                    ddl_usetype.Items.FindByText(dr["usetype"].ToString()).Selected = true;
                }
                catch
                {
                }

                try
                {
                    ddl_usestatus.Items.FindByText(dr["usestatus"].ToString()).Selected = true;
                }
                catch
                {
                }

                try
                {
                    ddl_os.Items.FindByText(dr["os"].ToString()).Selected = true;
                }
                catch
                {
                }


                try
                {
                    ddl_office.Items.FindByText(dr["office"].ToString()).Selected = true;
                }
                catch
                {
                }

                // Dates are parsed from the column's string form and shown as short dates in the
                // current culture.
                txt_buydate.Text = DateTime.Parse(dr["buydate"].ToString()).ToShortDateString();
                txt_expiredate.Text = DateTime.Parse(dr["expiredate"].ToString()).ToShortDateString();
                txt_storeplace.Text = dr["storeplace"].ToString();
                txt_display.Text = dr["display"].ToString();
                txt_mainboardserialno.Text = dr["mainboardserialno"].ToString();
                txt_mainboardmanufacture.Text = dr["mainboardmanufacture"].ToString();
                txt_storeplace.Text = dr["storeplace"].ToString();
                txt_ip.Text = dr["ip"].ToString();
                txt_prezver1.Text = dr["prezver1"].ToString();
                txt_prezver2.Text = dr["prezver2"].ToString();
                txt_note.Text = dr["note"].ToString();
                string pcname = dr["pcname"].ToString();
                // The LIKE pattern matches by prefix, so a PC named PC01 also picks up tickets for
                // PC010; single quotes are doubled and the newest tickets come first.
                string sql = "select id, pcname,  createdate,title,id,contactdept,contactname,handleby,hour,handledate from helpdesk_lists " +
                    " where pcname like '" + pcname.Replace("'", "''") + "%' order by createdate desc";
                DataSet all = DBHelper.Instance.ExeDataSet(sql);
                GridView1.DataSource = all;
                GridView1.DataBind();
            }


        }




        /// <summary>
        /// Reads the detail rows of one type for this PC and lays them out two per table row as
        /// label, text box, label, text box.
        /// </summary>
        public void InitTable(Table dt, string templatetype)
        {
            int pcid;
            int.TryParse(Request.QueryString["id"], out pcid);
            DataView dv = DBHelper.Instance.ExeDataSet("select * from helpdesk_pc_details where pcid=" +
                pcid + " and types='" + (templatetype ?? "").Replace("'", "''") + "'").Tables[0].DefaultView;
            int count = dv.Count;

            int step = 0;
            // Rows are taken in pairs: 5 detail rows give i = 0, 2, 4 and so 3 table rows, the
            // last holding only one pair.
            for (int i = 0; i < count; i += 2)
            {
                TableRow tr = new TableRow();

                TableCell td;

                tr.BackColor = System.Drawing.Color.White;
                td = new TableCell();

                string str = "";
                str = dv[i]["pname"].ToString();
                td.Text = str;
                td.CssClass = "gwTdLabel widthp20 ";
                tr.Cells.Add(td);


                td = new TableCell();
                // The text boxes get no explicit ID, so their posted values are matched by being
                // recreated in the same order on each request.
                TextBox txt = new TextBox();


                txt.Text = dv[i]["pvalue"].ToString();
                td.CssClass = "widthp30 ";

                td.Controls.Add(txt);
                tr.Cells.Add(td);

                if (i + 1 < count)
                {
                    td = new TableCell();
                    str = dv[i + 1]["pname"].ToString();
                    td.Text = str;
                    tr.Cells.Add(td);
                    td = new TableCell();
                    TextBox txt2 = new TextBox();
                    txt2.Text = dv[i + 1]["pvalue"].ToString();
                    td.Controls.Add(txt2);
                    tr.Cells.Add(td);
                }

                dt.Rows.Add(tr);
            }

        }



        protected void btn_delete_Click(object sender, EventArgs e)
        {
            // int.Parse throws on a missing or non-numeric id before anything is deleted.
            PCHelper.DeletePC(int.Parse(Request.QueryString["id"]));
            string logType = LogType.PCDeleted;
            string remark = UserHelper.GetUserName + "于" + DateTime.Now + "删除了ID为" + Request.QueryString["id"] + "PC";
            HelpdeskHelper.InsertLog(logType, remark, "");
            Helper.Result(this, "操作成功");
        }




        protected void btn_update_Click(object sender, EventArgs e)
        {
            int id = int.Parse(Request.QueryString["id"]);
            // Blank date boxes are stored as 1900-1-1 rather than left empty.
            DateTime buydate = DateTime.Parse("1900-1-1");
            DateTime expiredate = DateTime.Parse("1900-1-1");

            if (!string.IsNullOrEmpty(txt_buydate.Text))
            {
                buydate = DateTime.Parse(txt_buydate.Text);
            }
            if (!string.IsNullOrEmpty(txt_expiredate.Text))
            {
                expiredate = DateTime.Parse(txt_expiredate.Text);
            }

            // Drop-downs pass their selected text, except the department, which passes its value;
            // a list with no items has a null SelectedItem and makes this call throw.
            PCHelper.UpdatePc(
txt_pcname.Text,
txt_assettag.Text,
ddl_spec.SelectedItem.Text,
txt_serial.Text,
ddl_dept.SelectedItem.Value,
txt_enduser.Text,
ddl_usetype.SelectedItem.Text,
ddl_usestatus.SelectedItem.Text,
ddl_os.SelectedItem.Text,
ddl_office.SelectedItem.Text,
buydate,
expiredate,
txt_display.Text,
txt_mainboardserialno.Text,
txt_mainboardmanufacture.Text,
txt_storeplace.Text,
txt_ip.Text,
txt_prezver1.Text,
txt_prezver2.Text,
txt_note.Text, UserHelper.GetUserName, UserHelper.GetUserId, DateTime.Now, id);
            // Existing detail rows are deleted before both tables are inserted again, so the
            // stored set matches the page instead of gaining duplicates.
            PCHelper.DeletePCParam(id);
            PCHelper.InsertDB(tb_hardware, "hardware", id);
            PCHelper.InsertDB(tb_software, "software", id);
            string logType = LogType.PCUpdated;
            string remark = UserHelper.GetUserName + "于" + DateTime.Now + "更新了ID为" + Request.QueryString["id"] + "PC";
            HelpdeskHelper.InsertLog(logType, remark, "");

        }
    }
}
