/*
 * Builds a two-column Excel .xlsx sheet for one report chosen by the id query string and redirects
 * the browser to it. A single batch query reads the report header plus its worklog and plan detail
 * rows. The header fields and the joined detail texts become ordered label/value pairs, one sheet
 * row each, with taller rows for the three multi-line entries. The workbook is written to a temp
 * folder as weeklyreport_<id>.xlsx before the redirect.
 */
using System;
using System.Data;
using System.Web;
using System.Web.Security;
using System.Web.UI;
using System.Web.UI.WebControls;
using System.Web.UI.WebControls.WebParts;
using System.Web.UI.HtmlControls;
using NPOI.SS.UserModel;
using NPOI.HSSF.UserModel;
using NPOI.SS.Util;
using System.Collections.Generic;

using System.IO;
using NPOI.XSSF.UserModel;

namespace Worklog
{
    public partial class Weekly_Export : System.Web.UI.Page
    {
        protected void Page_Load(object sender, EventArgs e)
        {

        }

        protected void Button1_Click(object sender, EventArgs e)
        {
            string id = Request.QueryString["id"];

            int reportId;
            if (!int.TryParse(id, out reportId))
            {
                return;
            }
            // id is replaced by its parsed integer form, so both the SQL and the file name below
            // contain digits only.
            id = reportId.ToString();

            MemoryStream ms = new MemoryStream();

            // Three result sets come back in order: Tables[0] is the report header, Tables[1]
            // holds detail rows with types='worklog', and Tables[2] holds those with types='plan'.
            string sql = @"
 select * from helpdesk_report where id=" + id + @"; 
 select * from helpdesk_reportdetail where rid=" + id + @" and types='worklog';  
 select * from helpdesk_reportdetail where rid=" + id + @" and types='plan'

";

            DataSet ds = DBHelper.Instance.ExeDataSet(sql);


            // If no report has this id, Rows[0] throws and no file is produced.
            string username = ds.Tables[0].Rows[0]["username"].ToString();
            // Each date is parsed from its string form and reformatted as yyyy-MM-dd, dropping the
            // time. A DBNull column turns into an empty string, which DateTime.Parse rejects.
            string createdate = DateTime.Parse(ds.Tables[0].Rows[0]["createdate"].ToString()).ToString("yyyy-MM-dd");
            string types = ds.Tables[0].Rows[0]["types"].ToString();
            string reportstart = DateTime.Parse(ds.Tables[0].Rows[0]["reportstart"].ToString()).ToString("yyyy-MM-dd");
            string reportend = DateTime.Parse(ds.Tables[0].Rows[0]["reportend"].ToString()).ToString("yyyy-MM-dd");
            string planstart = DateTime.Parse(ds.Tables[0].Rows[0]["planstart"].ToString()).ToString("yyyy-MM-dd");
            string planend = DateTime.Parse(ds.Tables[0].Rows[0]["planend"].ToString()).ToString("yyyy-MM-dd");
            string subject = ds.Tables[0].Rows[0]["subject"].ToString();
            string contents = ds.Tables[0].Rows[0]["contents"].ToString();

            //清除<></>标签
            string regstr = @"[<].*?[>]";

            // The non-greedy pattern removes each <...> tag separately, so <p>Done</p> becomes
            // Done; entities such as &nbsp; are left as they are.
            contents = System.Text.RegularExpressions.Regex.Replace(contents, regstr, "");

            contents = contents.Trim();

            string time = reportstart + "~" + reportend;
            string timep = planstart + "~" + planend;


            string contents1 = "";
            string contents2 = "";


            foreach (DataRow r in ds.Tables[1].Rows)
            {
                // Each worklog line carries its percentage: contents "Setup" with per 80 becomes
                // "Setup(80%)" followed by two spaces and CRLF.
                contents1 += r["contents"]?.ToString() + "(" + r["per"]?.ToString() + "%)  \r\n";
            }

            foreach (DataRow r in ds.Tables[2].Rows)
            {
                contents2 += r["contents"]?.ToString() + " \r\n";
            }


            // Insertion order fixes each label's sheet row. The sixth, seventh and ninth entries
            // (worklog lines, summary text, plan lines) are indexes 5, 6 and 8, which the switches
            // below treat as multi-line.
            Dictionary<string, string> dt = new Dictionary<string, string>();

            dt.Add("报告编写人", username);
            dt.Add("编写时间", createdate);
            dt.Add("报告类型", types);
            dt.Add("报告主题", subject);
            dt.Add("报告时间范围", time);
            dt.Add("工作要点", contents1);
            dt.Add("工作总结", contents);
            dt.Add("计划时间", timep);
            dt.Add("计划要点", contents2);

            IWorkbook iwk = new XSSFWorkbook();
            ISheet sheet = iwk.CreateSheet(username + "工作" + types);

            // Widths are in 1/256 of a character. Column 0 is 20 characters; column 1 is 80*320 =
            // 25600 units, which is 100 characters.
            sheet.SetColumnWidth(0, 20 * 256);
            sheet.SetColumnWidth(1, 80 * 320);


            IFont font = iwk.CreateFont();//新建一个字体样式对象
            font.FontName = "微软雅黑";//和excel里面的字体对应
            font.FontHeightInPoints = 9;//字体大小
            ICellStyle styleb = iwk.CreateCellStyle(); //新建单元格样式
            styleb.SetFont(font);//加载字体


            IFont font1 = iwk.CreateFont();//新建一个字体样式对象
            font1.FontName = "微软雅黑";//和excel里面的字体对应
            font1.FontHeightInPoints = 10;//字体大小
            // A Boldweight of 700 renders bold.
            font1.Boldweight = 700;
            ICellStyle headerStyle = iwk.CreateCellStyle(); //新建单元格样式
            headerStyle.SetFont(font1);//加载字体


            IFont font2 = iwk.CreateFont();//新建一个字体样式对象
            font2.FontName = "微软雅黑";//和excel里面的字体对应
            font2.FontHeightInPoints = 10;//字体大小
            font2.Boldweight = 700;
            // This style sets only vertical centring, left alignment and a bold 10-point font; it
            // is used for the labels of the tall rows.
            ICellStyle styleWrap = iwk.CreateCellStyle(); //新建单元格样式
            styleWrap.VerticalAlignment = VerticalAlignment.Center;
            styleWrap.Alignment = HorizontalAlignment.Left;
            styleWrap.SetFont(font2);//加载字体


            IFont font3 = iwk.CreateFont();//新建一个字体样式对象
            font3.FontName = "微软雅黑";//和excel里面的字体对应
            font3.FontHeightInPoints = 9;//字体大小

            ICellStyle styleWrap2 = iwk.CreateCellStyle(); //新建单元格样式
            styleWrap2.VerticalAlignment = VerticalAlignment.Center;
            styleWrap2.Alignment = HorizontalAlignment.Left;
            styleWrap2.SetFont(font3);//加载字体



            int i = 0;
            string key = "";
            string value = "";

            foreach (KeyValuePair<string, string> k in dt)
            {
                key = k.Key;
                value = k.Value;

                // Heights are in twips (1/20 point): 400 gives 20 points, and the tall rows' 900
                // gives 45 points.
                IRow rowT = sheet.CreateRow(i);
                rowT.Height = 400;

                ICell t = rowT.CreateCell(0);

                t.SetCellValue(key);

                t.CellStyle = headerStyle;

                // The label cell first receives headerStyle, and this switch replaces it with
                // styleWrap for indexes 5, 6 and 8.
                switch (i)
                {
                    case 5:
                    case 6:
                    case 8:
                        rowT.Height = 900;
                        t.CellStyle = styleWrap;
                        break;

                    default:
                        t.CellStyle = headerStyle;
                        break;
                }



                //增大高度

                ICell t1 = rowT.CreateCell(1);

                t1.SetCellValue(value);

                t1.CellStyle = styleb;


                switch (i)
                {
                    case 5:
                    case 6:
                    case 8:
                        rowT.Height = 900;
                        t1.CellStyle = styleWrap2;
                        break;

                    default:
                        t1.CellStyle = styleb;
                        break;
                }



                i++;
            }



            // The file goes to a temp folder one level above this page, one file per report id, so
            // exporting the same report again overwrites the earlier file.
            string t2 = "../temp/weeklyreport_" + id + ".xlsx";

            FileStream fs1 = File.Create(HttpContext.Current.Server.MapPath(t2));

            iwk.Write(fs1);

            // The stream is closed before the redirect so the file is complete on disk when the
            // browser requests it.
            fs1.Close();

            Response.Redirect(t2);
        }

        string StripHT(string strHtml)
        {
            return "";
        }
    }
}
