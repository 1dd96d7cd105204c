/*
 * Manages helpdesk_kbase entries on a page derived from Poweruserbasepage. On first load it builds
 * a level drop-down of categories and copies its valued entries into ddl_cat. The batch buttons
 * gather checked row ids from GridView1, then either delete those entries or move them to the
 * category chosen in ddl_cat, and rebind the grid.
 */
using System;

using System.Web;
using System.Web.Security;
using System.Web.UI;
using System.Web.UI.WebControls;
using System.Web.UI.WebControls.WebParts;
using System.Web.UI.HtmlControls;
using System.Data;
using DotNet.Utilities;
using DNHelper;
using Helpdesk.BLL;

namespace Helpdesk.Helpdesk
{
public partial class kbasemgr : Poweruserbasepage
{
    protected void Page_Load(object sender, EventArgs e)
    {
        // CheckRight runs before the postback test, so the check applies to postbacks as well as
        // first loads.
        CheckRight();
        if (!Page.IsPostBack)
        {
            DataTable dt = DBHelper.Instance.ExeDataSet(" select * from helpdesk_kbcategory ").Tables[0];

            CategoryHelper.CreateLevelDropDown(parentname, dt);
            foreach (ListItem item in parentname.Items)
            {
                // Items with an empty value are skipped, so every ddl_cat entry carries a category
                // id.
                if (item.Value != "")
                {
                    ddl_cat.Items.Add(new ListItem(item.Text,item.Value));
                }
            }
          
            
      
        }
    }
    protected void btn_batdel_Click(object sender, EventArgs e)
    {

        string ids = "";
        for (int i = 0; i < GridView1.Rows.Count; i++)
        {
          
            CheckBox cb =(CheckBox) GridView1.Rows[i].FindControl("CheckBox1");
            if (cb.Checked)
            {
                // The checkbox Text holds the row id; int.Parse keeps only integers in the list
                // and throws on other text.
                ids +=int.Parse(cb.Text)+",";
            }


        }
        if (ids.StartsWith(","))
        {
            ids =ids.Substring(1,ids.Length-1 );
        }
        if (ids.EndsWith(","))
        {
            ids =ids.Substring(0,ids.Length -1);
        }
        // With nothing checked the statement would contain "in()", which is invalid SQL, so the
        // handler returns.
        if (ids=="")
        {
            return ;
        }
        else
        {
            string strsql = "";

            strsql = $" delete from  helpdesk_kbase   where id in({ids})";
            DBHelper.Instance.ExeNonquery(strsql);
            // Rebinding reloads the grid so the deleted entries disappear.
            GridView1.DataBind();
        }
    }
    protected void btn_move_Click(object sender, EventArgs e)
    {


        string ids = "";
        for (int i = 0; i < GridView1.Rows.Count; i++)
        {

            CheckBox cb = (CheckBox)GridView1.Rows[i].FindControl("CheckBox1");
            if (cb.Checked)
            {
                // Collects ids the same way as the batch delete: the checkbox Text parsed as an
                // integer.
                ids += int.Parse(cb.Text) + ",";
            }


        }
        if (ids.StartsWith(","))
        {
            ids = ids.Substring(1, ids.Length - 1);
        }
        if (ids.EndsWith(","))
        {
            ids = ids.Substring(0, ids.Length - 1);
        }
        if (ids == "")
        {
            return;
        }
        else
        {
            string strsql = "";

            // The target category id is parsed as an integer before it goes into the SQL.
            strsql = " update  helpdesk_kbase  set kcatid="+int.Parse(ddl_cat.SelectedItem.Value) +"  where id in("+ids+")";
            DBHelper.Instance.ExeNonquery(strsql);
            // Rebinding shows the entries under their new category.
            GridView1.DataBind();
        }
    }
}
}
