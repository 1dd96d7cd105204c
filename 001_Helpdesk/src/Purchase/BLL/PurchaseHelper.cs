/*
 * Static helpers for the purchase module. Two methods turn status and process codes into coloured
 * HTML fragments for display, one builds an empty in-memory table for request detail lines, and
 * two read category names from helpdesk_pc_param sorted by orderid. GetPurchaseBigClass feeds the
 * parent dropdown on the purchase settings page; small classes are looked up by their parent's
 * name.
 */
using System;
using System.Linq;
using System.Data;

namespace Purchase.BLL
{
    public class PurchaseHelper
    {

        /// <summary>
        /// 审批fomat
        /// </summary>
        public static string FormatAudit(string status)
        {
            // Codes are compared as strings; for example "-1" gives a red deny fragment, and any
            // unlisted code gives an empty string.
            if (status == "1")
                return "<font color=green>pass</font>";
            else if (status == "-1")
                return "<font color=red>deny</font>";
            else if (status == "0")
                return "<font color=blue>waiting</font>";
            else return "";

        }



        /// <summary>
        /// Codes "1" to "5" map to fixed fragments; any other value, null included, matches no case
        /// and returns an empty string.
        /// </summary>
        public static string GetProcess(string process)
        {
            string outstr = "";
            switch (process)
            {
                case "1":
                    outstr = "<font color=blue>normal</font>";
                    break;
                case "2":
                    outstr = "<font color=red>user canel</font>";
                    break;
                case "3":
                    outstr = "<font color=green>user update</font>";
                    break;
                case "4":
                    outstr = "<font color=red>admin cancel</font>";
                    break;
                case "5":
                    outstr = "<font color=green>admin update</font>";
                    break;
            }

            return outstr;
        }


        /// <summary>
        /// AutoIncrement is off for every column, so callers must supply tid themselves; adding two
        /// rows with the same tid throws a ConstraintException.
        /// </summary>
        public static DataTable CreateDataTable()
        {
            DataTable dtb = new DataTable("details");

            DataColumn column;
            column = new DataColumn();
            column.DataType = System.Type.GetType("System.Int32");
            column.ColumnName = "tid";
            column.AutoIncrement = false;
            column.Caption = "tID";
            column.ReadOnly = false;
            column.Unique = true;
            dtb.Columns.Add(column);


            column = new DataColumn();
            column.DataType = System.Type.GetType("System.String");
            column.ColumnName = "catname";
            column.AutoIncrement = false;
            column.Caption = "类别名称";
            column.ReadOnly = false;
            column.Unique = false;
            dtb.Columns.Add(column);


            column = new DataColumn();
            column.DataType = System.Type.GetType("System.String");
            column.ColumnName = "productname";
            column.AutoIncrement = false;
            column.Caption = "产品名称";
            column.ReadOnly = false;
            column.Unique = false;
            dtb.Columns.Add(column);

            column = new DataColumn();
            column.DataType = System.Type.GetType("System.Int32");
            column.ColumnName = "number";
            column.AutoIncrement = false;
            column.Caption = "数量";
            column.ReadOnly = false;
            column.Unique = false;
            dtb.Columns.Add(column);

            column = new DataColumn();
            column.DataType = System.Type.GetType("System.String");
            column.ColumnName = "intro";
            column.AutoIncrement = false;
            column.Caption = "申请说明";
            column.ReadOnly = false;
            column.Unique = false;
            dtb.Columns.Add(column);


            column = new DataColumn();
            column.DataType = System.Type.GetType("System.Int32");
            column.ColumnName = "appuid";
            column.AutoIncrement = false;
            column.Caption = "用户ID";
            column.ReadOnly = false;
            column.Unique = false;
            dtb.Columns.Add(column);


            column = new DataColumn();
            column.DataType = System.Type.GetType("System.String");
            column.ColumnName = "appuname";
            column.AutoIncrement = false;
            column.Caption = "用户名称";
            column.ReadOnly = false;
            column.Unique = false;
            dtb.Columns.Add(column);

            // Make the ID column the primary key column.
            DataColumn[] PrimaryKeyColumns = new DataColumn[1];
            // Making tid the primary key lets callers find or remove a detail line by tid through
            // Rows.Find.
            PrimaryKeyColumns[0] = dtb.Columns["tid"];
            dtb.PrimaryKey = PrimaryKeyColumns;
            return dtb;
        }


        /// <summary>
        /// 取得采购大类
        /// </summary>
        public static DataSet GetPurchaseBigClass()
        {
            // Only paramname is selected, so the name serves as both the shown text and the stored
            // parent value, the same value that small classes store in parentname.
            return DBHelper.Instance.ExeDataSet(" select paramname from helpdesk_pc_param where types='purchase_bigclass' order by orderid asc ");

        }

        /// <summary>
        /// 通过父类名称得到小类
        /// </summary>
        public static DataSet GetPurchaseSmallClass(string parentname)
        {
            // Single quotes are doubled and null becomes empty, so a name such as O'Neil becomes
            // N'O''Neil' and stays inside the literal; the N prefix keeps non-ASCII names intact.
            return DBHelper.Instance.ExeDataSet("  select paramname from helpdesk_pc_param where types='purchase_smallclass' and parentname=N'" + (parentname ?? "").Replace("'", "''") + "' order by orderid asc ");

        }
    }
}
