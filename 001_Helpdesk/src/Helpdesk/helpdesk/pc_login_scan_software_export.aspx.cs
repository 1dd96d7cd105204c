/*
 * Shows a grid with row hover highlighting and exports it as an Excel download. Button1 turns off
 * paging and sorting and rebinds, so every row is present, then renders the grid to HTML and sends
 * it as an .xls attachment. VerifyRenderingInServerForm is overridden with an empty body, so
 * RenderControl can be called on the grid on its own.
 */
using System;
using System.Data;
using System.Web;
using System.Web.Security;
using System.Web.UI;
using System.Web.UI.WebControls;
using System.Web.UI.WebControls.WebParts;
using System.Web.UI.HtmlControls;
using System.IO;
using System.Drawing.Printing;
using System.Data.Sql;
using System.Data.SqlClient;

namespace Helpdesk.Helpdesk
{
    public class pc_login_scan_software_export : System.Web.UI.Page
    {
        protected HtmlHead Head1;
        protected HtmlForm form1;
        protected Button Button1;
        protected TextBox txt_search;
        protected Button Button2;
        protected GridView gv_list;
        protected SqlDataSource SqlDataSource1;

        protected void Page_Load(object sender, EventArgs e)
        {

        }
    
     
        protected void gv_list_RowDataBound(object sender, GridViewRowEventArgs e)
        {


            // Only data rows get the hover handlers, so the header, footer and pager rows keep
            // their colours.
            if (e.Row.RowType == DataControlRowType.DataRow)
            {
                e.Row.Attributes.Add("onmouseover", "this.style.backgroundColor='#66ccff'; ");   //当鼠标停留时更改背景色     
                e.Row.Attributes.Add("onmouseout", "this.style.backgroundColor='#ffffff'");   //当鼠标移开时还原背景    
            }
        }
        protected void Button1_Click(object sender, EventArgs e)
        {
          
            //禁止分页的设置一定要留在此处，用来使GrdidView中的所有绑定对象绑定到DataTable中 
            gv_list.AllowPaging = false;
            gv_list.AllowSorting = false;
            gv_list.DataBind();

            // Any buffered page output is cleared first. Response.End below stops the page, so the
            // download holds only the grid markup.
            Response.Clear();
            Response.Charset = "gb2312";
            Response.AddHeader("content-disposition", "attachment;filename=pc_scan_software_list.xls");


            Response.ContentType = "application/ms-excel";

            StringWriter stringWriter = new StringWriter();
            HtmlTextWriter htmlWriter = new HtmlTextWriter(stringWriter);

            this.gv_list.RenderControl(htmlWriter);
            Response.Write(stringWriter.ToString());
            Response.End();
        }
        public override void VerifyRenderingInServerForm(Control control)
        {
        }

    }
}
