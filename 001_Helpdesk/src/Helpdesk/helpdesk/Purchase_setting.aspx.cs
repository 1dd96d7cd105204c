/*
 * Maintains a two-level purchase category list in helpdesk_pc_param, where types
 * 'purchase_bigclass' marks parents and 'purchase_smallclass' marks children linked by parentname.
 * Each add runs a single SQL batch that inserts only when no matching row exists and returns 1 or
 * -1, so a duplicate is reported instead of inserted. Order buttons read the order textbox in
 * every grid row and send all updates as one concatenated batch. After a change, Bind refreshes
 * both grids and rebuilds the parent dropdown, which reselects the last parent kept in Session.
 */
using System;
using System.Data;
using System.Web;
using System.Web.Security;
using System.Web.UI;
using System.Web.UI.WebControls;
using System.Web.UI.WebControls.WebParts;
using System.Web.UI.HtmlControls;
using System.Data.SqlClient;

namespace Helpdesk.Helpdesk
{
    public partial class Purchase_setting : System.Web.UI.Page
    {
        protected void Page_Load(object sender, EventArgs e)
        {
            if (!Page.IsPostBack)
            {
                BindDDL();

            }
        }
        public void BindDDL()
        {
            DropDownList1.Items.Clear();
            // Items.Clear runs first so repeated calls do not pile up entries, and
            // AppendDataBoundItems keeps the placeholder added next from being wiped by DataBind.
            DropDownList1.AppendDataBoundItems = true;
            // The placeholder has an empty value, which AddSmallClass_Click tests to reject a
            // submit with no parent chosen.
            DropDownList1.Items.Add(new ListItem("请选择父类", ""));
            DataSet ds = Purchase.BLL.PurchaseHelper.GetPurchaseBigClass();
            DropDownList1.DataSource = ds;
            DropDownList1.DataBind();
            if (Session["purchase_blgclass"] != null)
            {
                try
                {
                    // If the remembered parent has since been deleted or renamed, FindByValue
                    // returns null, the exception is swallowed, and the placeholder stays
                    // selected.
                    DropDownList1.Items.FindByValue(Session["purchase_blgclass"].ToString()).Selected = true;
                }
                catch (Exception)
                {
                }

            }
        }
        /// <summary>
        /// Grids rebind first, then the dropdown is rebuilt, because an added, renamed or deleted
        /// big class changes the parent choices.
        /// </summary>
        public void Bind()
        {
            GridView1.DataBind();
            GridView2.DataBind();

            BindDDL();

        }
        protected void Add_Click(object sender, EventArgs e)
        {
            if (string.IsNullOrEmpty(txt_catname.Text))
            {
                Helper.Result(this, " 类别不能改为空");
                return;

            }
            // Uniqueness is by name within the big-class type, so adding an existing name returns
            // -1 and shows a message instead of inserting.
            string sqlexist = @" if(not exists( select * from helpdesk_pc_param where paramname=@paramname and types='purchase_bigclass'))
            begin
             insert into helpdesk_pc_param(paramname,types) values(@paramname,'purchase_bigclass')
             select 1
            end
            else
            select -1

        ";
            object result = DBHelper.Instance.ExeScalar(sqlexist, new SqlParameter("@paramname", this.txt_catname.Text));
            if (result.ToString() == "1")
            {
                Bind();

            }
            else
            {
                Helper.Result(this, "分类已经存在");
            }

        }
        public void bigorder_Click(object sender, EventArgs e)
        {
            string sql = "";

            foreach (GridViewRow gr in GridView1.Rows)
            {
                // Cell 1 holds the row id and cell 3 the projOrderId textbox; int.Parse throws on
                // a non-numeric entry, and since the batch runs only after the loop, nothing is
                // saved then. Two rows give two update statements sent in one call.
                sql += @" update helpdesk_pc_param set orderid=" + int.Parse(((TextBox)gr.Cells[3].FindControl("projOrderId")).Text) + " where id=" + int.Parse(gr.Cells[1].Text) + "  ";

            }
            DBHelper.Instance.ExeNonquery(sql);
            Bind();
        }

        public void AddSmallClass_Click(object sender, EventArgs e)
        {
            if (string.IsNullOrEmpty(DropDownList1.SelectedItem.Value))
            {
                Helper.Result(this, "请选择父类");
                return;
            }
            // Stored before the insert so every later BindDDL reselects this parent, keeping it
            // chosen for the next entry.
            Session["purchase_blgclass"] = DropDownList1.SelectedItem.Value;
            // The existence check includes parentname, so the same small-class name may exist
            // under different parents but not twice under one.
            string sqlexist = @" if(not exists( select * from helpdesk_pc_param where parentname=@parentname and paramname=@paramname and types='purchase_smallclass'))
            begin
             insert into helpdesk_pc_param(paramname,parentname,types) values(@paramname,@parentname,'purchase_smallclass')
             select 1
            end
            else
            select -1

        ";
            object result = DBHelper.Instance.ExeScalar(sqlexist, new SqlParameter("@paramname", this.txt_lotname.Text), new SqlParameter("@parentname", DropDownList1.SelectedItem.Value));
            if (result.ToString() == "1")
            {
                Bind();

            }
            else
            {
                Helper.Result(this, "分类已经存在");
            }

        }
        /// <summary>
        /// Rebinding after a delete or update keeps the parent dropdown in step with the edited big
        /// classes.
        /// </summary>
        protected void GridView1_RowDeleted(object sender, GridViewDeletedEventArgs e)
        {
            Bind();

        }
        protected void GridView1_RowUpdated(object sender, GridViewUpdatedEventArgs e)
        {
            Bind();
        }
        protected void lotorder_Click(object sender, EventArgs e)
        {
            string sql = "";

            foreach (GridViewRow gr in GridView2.Rows)
            {
                // Same pattern as bigorder_Click, but the order textbox lotOrderId sits in cell 4;
                // only GridView2 is rebound because small-class order does not affect the parent
                // dropdown.
                sql += @" update helpdesk_pc_param set orderid=" + int.Parse(((TextBox)gr.Cells[4].FindControl("lotOrderId")).Text) + " where id=" + int.Parse(gr.Cells[1].Text) + "  ";

            }
            DBHelper.Instance.ExeNonquery(sql);
            GridView2.DataBind();
        }

        protected void SqlDataSource1_Deleting(object sender, SqlDataSourceCommandEventArgs e)
        {

        }
        protected void SqlDataSource1_Updating(object sender, SqlDataSourceCommandEventArgs e)
        {

        }
    }
}
