using System;
using System.Data;
using System.Data.SqlClient;
using System.Web;
using System.Web.UI;
using System.Web.UI.WebControls;
using Helpdesk.BLL;

namespace Helpdesk.Helpdesk
{
    /// <summary>
    /// 添加知识 (支持人员): 分类, 标题, 关键字, 摘要, 内容
    /// </summary>
    public class kbase_add : Poweruserbasepage
    {
        protected DropDownList ddl_cat;
        protected TextBox txt_title;
        protected TextBox txt_keyword;
        protected TextBox txt_intro;
        protected TextBox txt_contents;
        protected Button btn_save;

        protected void Page_Load(object sender, EventArgs e)
        {
            CheckRight();
            if (!Page.IsPostBack)
            {
                DataTable dt = DBHelper.Instance.ExeDataSet(" select * from helpdesk_kbcategory ").Tables[0];
                DropDownList levels = new DropDownList();
                CategoryHelper.CreateLevelDropDown(levels, dt);
                foreach (ListItem item in levels.Items)
                {
                    if (item.Value != "0")
                    {
                        ddl_cat.Items.Add(new ListItem(item.Text, item.Value));
                    }
                }
                if (Request.QueryString["kcatid"] != null)
                {
                    ddl_cat.SelectedValue = int.Parse(Request.QueryString["kcatid"]).ToString();
                }
            }
        }

        protected void btn_save_Click(object sender, EventArgs e)
        {
            if (ddl_cat.SelectedItem == null)
            {
                Helper.Result(this, "请先添加知识分类");
                return;
            }
            if (txt_title.Text.Trim() == "")
            {
                Helper.Result(this, "请输入标题");
                return;
            }

            object id = DBHelper.Instance.ExeScalar(@"insert into helpdesk_kbase(kcatid,title,keyword,intro,contents,author,createdate,updatedate,updatetime,click,good)
values(@kcatid,@title,@keyword,@intro,@contents,@author,getdate(),getdate(),getdate(),0,0); select SCOPE_IDENTITY()",
                new SqlParameter("@kcatid", int.Parse(ddl_cat.SelectedItem.Value)),
                new SqlParameter("@title", txt_title.Text.Trim()),
                new SqlParameter("@keyword", txt_keyword.Text.Trim()),
                new SqlParameter("@intro", txt_intro.Text),
                new SqlParameter("@contents", txt_contents.Text),
                new SqlParameter("@author", UserHelper.GetUserName));

            Response.Redirect("viewkbase.aspx?id=" + Convert.ToInt32(id));
        }
    }
}
