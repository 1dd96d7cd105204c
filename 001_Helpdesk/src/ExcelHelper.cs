/*
 * Sends one or more server controls to the browser as an Excel download. It renders each control's
 * HTML in the given order, puts a style block in front, writes the result as report.xls in GB2312
 * and ends the response.
 */
using System;
using System.Linq;
using System.Web;
using System.Web.UI;


public partial class ExcelHelper
{
    public static void ExportToXLS(params Control[] ctList)
    {
        HttpContext.Current.Response.Clear();
        HttpContext.Current.Response.ContentEncoding = System.Text.Encoding.GetEncoding("gb2312");
        HttpContext.Current.Response.Write("<meta http-equiv=Content-Type content=text/html;charset=gb2312>");
        HttpContext.Current.Response.AppendHeader("content-disposition", "attachment;filename=report.xls");
        HttpContext.Current.Response.ContentType = "application/vnd.ms-excel";
        System.Text.StringBuilder sb = new System.Text.StringBuilder();
        // vnd.ms-excel.numberformat:@ tells Excel to keep cell contents as text, so long digit
        // strings are not turned into numbers.
        sb.Append(@"<head><style>table td,th{vnd.ms-excel.numberformat:@;text-align: center;} table th{color:red}</style></head>");
        System.IO.StringWriter sr = new System.IO.StringWriter();
        HtmlTextWriter htmltr = new HtmlTextWriter(sr);
        foreach (Control ct in ctList)
            ct.RenderControl(htmltr);
        sb.Append(sr.ToString());

        sr.Close();

        HttpContext.Current.Response.Write(sb.ToString());

        HttpContext.Current.Response.End();
    }
}
