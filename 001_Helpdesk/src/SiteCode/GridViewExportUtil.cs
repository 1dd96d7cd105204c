using System;
using System.IO;
using System.Web;
using System.Web.UI;
using System.Web.UI.WebControls;

// Sends a list's grid to the browser as a spreadsheet file (an HTML table that Excel and
// LibreOffice open), with the check boxes, links and buttons of its cells replaced by their text.
public class GridViewExportUtil
{
    public static void Export(string fileName, GridView gv)
    {
        HttpResponse response = HttpContext.Current.Response;
        response.Clear();
        response.AddHeader("content-disposition", string.Format("attachment; filename={0}", fileName));
        response.ContentType = "application/ms-excel";
        response.ContentEncoding = System.Text.Encoding.UTF8;
        response.BinaryWrite(System.Text.Encoding.UTF8.GetPreamble());

        using (StringWriter sw = new StringWriter())
        using (HtmlTextWriter htw = new HtmlTextWriter(sw))
        {
            Table table = new Table();
            table.GridLines = gv.GridLines;

            if (gv.HeaderRow != null)
            {
                PrepareControlForExport(gv.HeaderRow);
                table.Rows.Add(gv.HeaderRow);
            }
            foreach (GridViewRow row in gv.Rows)
            {
                PrepareControlForExport(row);
                table.Rows.Add(row);
            }
            if (gv.FooterRow != null)
            {
                PrepareControlForExport(gv.FooterRow);
                table.Rows.Add(gv.FooterRow);
            }

            table.RenderControl(htw);
            response.Write(sw.ToString());
            response.End();
        }
    }

    // Replaces the controls of a cell by literals with their text, so that the table renders
    // outside the page's form.
    private static void PrepareControlForExport(Control control)
    {
        for (int i = 0; i < control.Controls.Count; i++)
        {
            Control current = control.Controls[i];
            string sText = null;
            if (current is LinkButton) sText = ((LinkButton)current).Text;
            else if (current is ImageButton) sText = ((ImageButton)current).AlternateText;
            else if (current is HyperLink) sText = ((HyperLink)current).Text;
            else if (current is DropDownList) sText = ((DropDownList)current).SelectedItem == null ? "" : ((DropDownList)current).SelectedItem.Text;
            else if (current is CheckBox) sText = ((CheckBox)current).Checked ? "True" : "False";
            else if (current is Button) sText = ((Button)current).Text;
            else if (current is Image) sText = ((Image)current).AlternateText;

            if (sText != null)
            {
                control.Controls.Remove(current);
                control.Controls.AddAt(i, new LiteralControl(HttpUtility.HtmlEncode(sText)));
            }
            if (current.HasControls())
            {
                PrepareControlForExport(current);
            }
        }
    }
}
