/*
 * Shows the survey answers for one activity as a grid with one column per subject, and can export
 * that grid to Excel. Bind reads the subjects for the activeid query value. For each subject it
 * adds a header cell to lt and a BoundField named ctrl plus the subject id, then selects the user
 * fields plus those ctrl columns from survery_lists. The export binds, replaces interactive
 * controls with plain text, and writes the rendered grid as an .xls attachment.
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

namespace Helpdesk.Helpdesk
{
    public class Voteresult : System.Web.UI.Page
    {
        protected HtmlHead Head1;
        protected HtmlForm Form1;
        protected Button Button2;
        protected Literal lt;
        protected GridView GridView2;

        protected void Page_Load(object sender, EventArgs e)
        {
              if (!Page.IsPostBack)
              {
                  Bind();
              }
        }
        //导出关键代码
        protected void Button2_Click(object sender, EventArgs e)
        {
            // The grid is bound before it is prepared and rendered. Without this, the postback
            // would have no freshly bound rows to convert.
            Bind();
            PrepareGridViewForExport(GridView2);
            ExportGridView();
        }

        private void ExportGridView()
        {
            // ClearContent drops anything already buffered, and Response.End stops the page.
            // Together they make the grid markup the whole response.
            string attachment = "attachment; filename=voteresult.xls";
            //清除缓冲区HTML代码
            Response.ClearContent();
            //添加头信息，为"文件下载/另存为"对话框指定默认文件名
            Response.AddHeader("content-disposition", attachment);
            Response.ContentType = "application/ms-excel";

            StringWriter stringWriter = new StringWriter();
            HtmlTextWriter htmlWriter = new HtmlTextWriter(stringWriter);

            GridView2.RenderControl(htmlWriter);
            Response.Write(stringWriter.ToString());
            Response.End();
        }
        public override void VerifyRenderingInServerForm(Control control)
        {
        }

        /// <summary>
        /// Walks the control tree recursively. Each LinkButton, DropDownList, CheckBox or
        /// ImageButton is replaced at its own index by a Literal holding, respectively, its text,
        /// its selected text, True or False, or its image URL.
        /// </summary>
        private void PrepareGridViewForExport(Control gv)
        {
            LinkButton lb = new LinkButton();
            Literal l = new Literal();
            string name = String.Empty;
            for (int i = 0; i < gv.Controls.Count; i++)
            {
                if (gv.Controls[i].GetType() == typeof(LinkButton))
                {
                    l.Text = (gv.Controls[i] as LinkButton).Text;
                    gv.Controls.Remove(gv.Controls[i]);
                    gv.Controls.AddAt(i, l);
                }
                else if (gv.Controls[i].GetType() == typeof(DropDownList))
                {
                    l.Text = (gv.Controls[i] as DropDownList).SelectedItem.Text;
                    gv.Controls.Remove(gv.Controls[i]);
                    gv.Controls.AddAt(i, l);
                }
                else if (gv.Controls[i].GetType() == typeof(CheckBox))
                {
                    l.Text = (gv.Controls[i] as CheckBox).Checked ? "True" : "False";
                    gv.Controls.Remove(gv.Controls[i]);
                    gv.Controls.AddAt(i, l);
                }
                else if (gv.Controls[i].GetType() == typeof(ImageButton))
                {
                    l.Text = (gv.Controls[i] as ImageButton).ImageUrl;
                    gv.Controls.Remove(gv.Controls[i]);
                    gv.Controls.AddAt(i, l);
                }
                // The recursion runs after any swap, into whatever control now sits at index i.
                if (gv.Controls[i].HasControls())
                {
                    PrepareGridViewForExport(gv.Controls[i]);
                }
            }
        }
        protected void Bind()
        {
            
            string sql = "";
            // activeid goes through long.Parse, so a missing or non-numeric value throws before
            // any query runs.
            DataSet ds = DBHelper.Instance.ExeDataSet(" select * from survery_subjects where activeid=" + long.Parse(Request.QueryString["activeid"]) + " order by id");
            int subcount = ds.Tables[0].Rows.Count;

            int n = 0;
            foreach (DataRow row in ds.Tables[0].Rows)
            {

                lt.Text += "<th scope=col>" + row["subject"] + "</th>";
                n++;
                // The check compares the column count against 4 + n, treating the first four grid
                // columns as already present. A subject column is added only when its position is
                // not yet filled, so repeated Bind calls on the same grid don't add it twice.
                if (GridView2.Columns.Count < 4 + n)
                {
                    BoundField answer = new BoundField();
                    answer.HeaderText = row["subject"].ToString();
                    answer.DataField = "ctrl" + row["id"];
                    GridView2.Columns.Add(answer);
                }
            }
            // The select list is built as username, dept, email and mobile, followed by ctrl<id>
            // for each subject. For subjects 7 and 9 it ends "mobile,  ctrl7,  ctrl9" once the
            // trailing ", " is cut. With no subjects, the ", " after mobile is cut the same way.
            sql = "select username,dept,email,mobile, ";
            foreach (DataRow row in ds.Tables[0].Rows)
            {
                sql += " ctrl" + row["id"] + ", ";
            }
            if (sql.EndsWith(", "))
                sql = sql.Substring(0, sql.Length - 2);
            sql = sql + " from survery_lists where activeid=" + long.Parse(Request.QueryString["activeid"]) + " order by id desc ";
            GridView2.DataSource = DBHelper.Instance.ExeDataSet(sql);
            GridView2.DataBind();
        }
    }
}
