/*
 * Survey question list page whose grid is fed by a SqlDataSource declared in markup. For each data
 * row, GridView1_RowDataBound reads the hidden labels types, id and activeid and writes a readable
 * control-type name into lbl_types. For radio button list and checkbox list questions, it also
 * writes into popup a link that opens items.aspx for that question.
 */
using System;
using System.Data;
using System.Web;
using System.Web.Security;
using System.Web.UI;
using System.Web.UI.HtmlControls;
using System.Web.UI.WebControls;
using System.Web.UI.WebControls.WebParts;

namespace Survery.admin
{
    public class step2 : System.Web.UI.Page
    {
        protected FormView FormView1;
        protected GridView GridView1;
        protected SqlDataSource SqlDataSource1;

        protected void Page_Load(object sender, EventArgs e)
        {

        }
        protected void GridView1_SelectedIndexChanged(object sender, EventArgs e)
        {

        }
        protected void GridView1_RowDataBound(object sender, GridViewRowEventArgs e)
        {
            if (e.Row.RowType == DataControlRowType.DataRow)
            {
                GridViewRow grs = e.Row;

                Label lbl_types = grs.FindControl("lbl_types") as Label;



                // The row template must contain all of these labels; if types is missing, reading
                // its Text throws.
                Label popup = grs.FindControl("popup") as Label;
                Label types = grs.FindControl("types") as Label;
                Label id = grs.FindControl("id") as Label;
                Label activeid = grs.FindControl("activeid") as Label;
                if (e.Row.RowState != DataControlRowState.Edit)
                {
                    // Matching ignores case but not spaces, and a type not listed leaves lbl_types
                    // unchanged. The check below trims, so "checkboxlist " gets the link but no
                    // readable name.
                    switch (types.Text.ToUpper())
                    {
                        case "RADIOBUTTONLIST":
                            lbl_types.Text = "单选框";
                            break;
                        case "CHECKBOXLIST":
                            lbl_types.Text = "复选框";
                            break;
                        case "TEXTBOX":
                            lbl_types.Text = "文本框";
                            break;
                        case "LABEL":
                            lbl_types.Text = "标签";
                            break;
                    }
                }



                if (types.Text.ToUpper().Trim() == "RADIOBUTTONLIST" || types.Text.ToUpper().Trim() == "CHECKBOXLIST")
                {
                    // The question id and activeid go into the query string of an 800 by 600
                    // window, and return false stops the # link from navigating.
                    popup.Text = @"   <a href='#' onclick=""window.open('items.aspx?id=" + id.Text + "&activeid=" + activeid.Text + "','','width=800px,height=600,left=200px,top=100px'); return false; \" style='color:Maroon'>设定问题选项</a>";

                }
            }

        }
    }
}
