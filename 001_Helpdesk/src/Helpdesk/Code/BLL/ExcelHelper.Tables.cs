/*
 * Converts between a DataTable and a spreadsheet file on disk using NPOI, in both directions. Both
 * directions first resolve the given path through Physical, so a rooted path can be used directly
 * and a virtual one is mapped against the running web application. Writing picks the legacy .xls
 * format or .xlsx from the file's extension. Reading lets NPOI detect the format from the file
 * content and turns every cell into text.
 */
using System;
using System.Data;
using System.IO;
using System.Web;
using NPOI.HSSF.UserModel;
using NPOI.SS.UserModel;
using NPOI.XSSF.UserModel;

/// <summary>
/// 表与 Excel 文件 (xlsx 或 xls, 以扩展名区分) 的互转
/// </summary>
public partial class ExcelHelper
{
    /// <summary>
    /// A rooted path is kept as is when the file or its parent directory exists; anything else goes
    /// through Server.MapPath, which needs a current HTTP request.
    /// </summary>
    private static string Physical(string path)
    {
        if (Path.IsPathRooted(path) && (File.Exists(path) || Directory.Exists(Path.GetDirectoryName(path)))) return path;
        return HttpContext.Current.Server.MapPath(path);
    }

    /// <summary>
    /// 写出表: 首行为列名
    /// </summary>
    public static void TableToExcel(DataTable dt, string file)
    {
        string path = Physical(file);
        // Only a ".xls" ending (any case) yields the old binary format; every other name, e.g.
        // "a.xlsx" or "a.dat", gets an .xlsx workbook.
        IWorkbook wb = path.EndsWith(".xls", StringComparison.OrdinalIgnoreCase) ? (IWorkbook)new HSSFWorkbook() : new XSSFWorkbook();
        ISheet sheet = wb.CreateSheet(string.IsNullOrEmpty(dt.TableName) ? "Sheet1" : dt.TableName);
        IRow header = sheet.CreateRow(0);
        for (int c = 0; c < dt.Columns.Count; c++)
        {
            header.CreateCell(c).SetCellValue(dt.Columns[c].ColumnName);
        }
        for (int r = 0; r < dt.Rows.Count; r++)
        {
            IRow row = sheet.CreateRow(r + 1);
            for (int c = 0; c < dt.Columns.Count; c++)
            {
                object v = dt.Rows[r][c];
                ICell cell = row.CreateCell(c);
                // Null and DBNull become empty text. Dates are written as text, not as date cells.
                // The listed numeric types become numeric cells as double, and anything else is
                // text via ToString.
                if (v == null || v == DBNull.Value) cell.SetCellValue("");
                else if (v is DateTime) cell.SetCellValue(((DateTime)v).ToString("yyyy-MM-dd HH:mm:ss"));
                else if (v is int || v is long || v is decimal || v is double || v is float || v is short) cell.SetCellValue(Convert.ToDouble(v));
                else cell.SetCellValue(v.ToString());
            }
        }
        string dir = Path.GetDirectoryName(path);
        // Missing folders are created first; FileMode.Create then overwrites any existing file.
        if (!Directory.Exists(dir)) Directory.CreateDirectory(dir);
        using (FileStream fs = new FileStream(path, FileMode.Create, FileAccess.Write))
        {
            wb.Write(fs);
        }
    }

    /// <summary>
    /// 读入首个工作表: 首行为列名, 其后每行一条 (全空的行跳过)
    /// </summary>
    public static DataTable ExcelToTable(string file)
    {
        string path = Physical(file);
        DataTable dt = new DataTable();
        IWorkbook wb;
        using (FileStream fs = new FileStream(path, FileMode.Open, FileAccess.Read))
        {
            // The stream is closed once the workbook is loaded; the rest works on the in-memory
            // copy.
            wb = WorkbookFactory.Create(fs);
        }
        ISheet sheet = wb.GetSheetAt(0);
        IRow header = sheet.GetRow(sheet.FirstRowNum);
        if (header == null) return dt;
        DataFormatter fmt = new DataFormatter();
        // LastCellNum is one past the last cell index, so it serves as the column count; cells
        // beyond it in later rows are ignored.
        int cols = header.LastCellNum;
        for (int c = 0; c < cols; c++)
        {
            string name = header.GetCell(c) == null ? "" : fmt.FormatCellValue(header.GetCell(c)).Trim();
            // Blank or repeated headers get a position name, e.g. headers "Name", "", "Name"
            // become Name, Column2, Column3.
            if (name == "" || dt.Columns.Contains(name)) name = "Column" + (c + 1);
            dt.Columns.Add(name);
        }
        for (int r = sheet.FirstRowNum + 1; r <= sheet.LastRowNum; r++)
        {
            IRow row = sheet.GetRow(r);
            if (row == null) continue;
            DataRow dr = dt.NewRow();
            bool any = false;
            for (int c = 0; c < cols; c++)
            {
                ICell cell = row.GetCell(c);
                string v = "";
                if (cell != null)
                {
                    // Date-formatted numeric cells keep only the date part; other cells take the
                    // text the formatter would display.
                    if (cell.CellType == CellType.Numeric && DateUtil.IsCellDateFormatted(cell))
                        v = cell.DateCellValue.HasValue ? cell.DateCellValue.Value.ToString("yyyy-MM-dd") : "";
                    else
                        v = fmt.FormatCellValue(cell);
                }
                if (v != "") any = true;
                dr[c] = v;
            }
            // Missing rows and rows whose cells all read empty add nothing to the table.
            if (any) dt.Rows.Add(dr);
        }
        return dt;
    }
}
