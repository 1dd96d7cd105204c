/*
 * Saves a new survey from the form as not yet public, then sends the user to step2 with the new
 * row's id so that questions can be added.
 */
using System;
using System.Data.SqlClient;
using System.Web.UI.WebControls;
using Helpdesk.BLL;

namespace Helpdesk.Helpdesk
{
    /// <summary>
    /// 新建问卷调查 (surverys_ 的节点): 保存后转到第二步 Survery/admin/step2.aspx 设定题目; 新的调查待审批 (ispublic=0)
    /// </summary>
    public class survery_help : System.Web.UI.Page
    {
        protected TextBox title;
        protected TextBox intro;
        protected TextBox begintime;
        protected TextBox endtime;
        protected CheckBox allowmultivote;
        protected Button btn_save;

        protected void btn_save_Click(object sender, EventArgs e)
        {
            // A blank or whitespace-only title stops the save with a message, and nothing is
            // written.
            if (title.Text.Trim() == "")
            {
                Helper.Result(this, "请输入标题");
                return;
            }
            // 1900-01-01: 不限开始或截止 (Survery/Pages.aspx)
            object id = DBHelper.Instance.ExeScalar("insert into survery_defineactive(title,intro,begintime,endtime,ispublic,allowmultivote) values(@title,@intro,@begintime,@endtime,0,@allowmultivote); select @@identity",
                new SqlParameter("@title", title.Text.Trim()), new SqlParameter("@intro", intro.Text),
                new SqlParameter("@begintime", begintime.Text.Trim() == "" ? DateTime.Parse("1900-01-01") : DateTime.Parse(begintime.Text)),
                new SqlParameter("@endtime", endtime.Text.Trim() == "" ? DateTime.Parse("1900-01-01") : DateTime.Parse(endtime.Text)),
                new SqlParameter("@allowmultivote", allowmultivote.Checked ? 1 : 0));
            // select @@identity comes back as a decimal, hence Convert.ToInt32. A start or end
            // date that is filled in but cannot be parsed throws before the insert, so no row is
            // saved and no redirect happens.
            Response.Redirect("../Survery/admin/step2.aspx?activeid=" + Convert.ToInt32(id));
        }
    }
}
