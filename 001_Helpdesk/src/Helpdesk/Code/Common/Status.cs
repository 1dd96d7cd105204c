/*
 * Holds the role lists, log strings, tip strings and list fillers that the helpdesk and purchase
 * pages share. Each role string is a semicolon-joined list of role names, and each level adds one
 * role to the level above it. Poweruserbasepage passes the Supporter list to
 * UserHelper.IsInAnyRoles and sends anyone outside it away. HelpdeskStatus builds the priority or
 * status items from two fixed tables, and PurchaseStatus fills any list control with the three
 * audit values.
 */
using System;
using System.Web.UI.WebControls;

namespace Helpdesk.BLL
{
    /// <summary>
    /// 角色与下拉框种类的常量
    /// </summary>
    public class HelpdeskConst
    {
        /// <summary>
        /// Each level contains every role of the level before it plus one more, so a wider list
        /// admits more users; Audit is the widest and Admin the narrowest.
        /// </summary>
        public static string Admin = "administrators";
        public static string Manage = "administrators;manager";
        public static string Supervisor = "administrators;manager;supervisor";
        public static string Supporter = "administrators;manager;supervisor;supporter";
        public static string Audit = "administrators;manager;supervisor;supporter;audit";

        /// <summary>
        /// These are the kind values for FillDropdown; only Priority is tested, and any other kind,
        /// Status included, yields the status items.
        /// </summary>
        public const string Priority = "priority";
        public const string Status = "status";
    }

    /// <summary>
    /// 工单处理状态 (helpdesk_lists.status)
    /// </summary>
    public enum TicketProcessStatus
    {
        unsolved,
        pending,
        solved
    }

    /// <summary>
    /// 工单关闭状态 (helpdesk_lists.isclose)
    /// </summary>
    public enum TicketStatus
    {
        Open = 0,
        Close = 1
    }

    /// <summary>
    /// helpdesk_logs.logtype
    /// </summary>
    public class LogType
    {
        public const string TicketClosed = "工单关闭";
        public const string TicketReOpened = "工单重开";
        public const string TicketDeleted = "工单删除";
        public const string TicketPriorityChanged = "优先级修改";
        public const string PCUpdated = "PC更新";
        public const string PCDeleted = "PC删除";
        public const string Purchase = "采购";
    }

    public class LogTip
    {
        public const string TicketClosedTitle = "关闭了工单";
        public const string TicketReOpenedTitle = "重新打开了工单";
        public const string TicketDeletedTitle = "删除了工单";
        public const string TicketPriorityChangedTitle = "修改了工单";
        public const string PurchaseCancelTipTitle = "取消采购申请";
        public const string PurchaseCancelTipContent = "取消了采购申请";
    }

    /// <summary>
    /// 优先级与处理状态的下拉框 (处理状态的文字即保存的值: unsolved, pending, solved)
    /// </summary>
    public class HelpdeskStatus
    {
        /// <summary>
        /// A priority row is text and color, and the text doubles as the value, so the saved
        /// priority is the word itself; a status row is text, value and color, with text and value
        /// both the English code that GetStatusByCode later turns into display text.
        /// </summary>
        static readonly string[][] Priorities = { new[] { "低", "green" }, new[] { "中", "blue" }, new[] { "高", "orange" }, new[] { "紧急", "red" } };
        static readonly string[][] Statuses = { new[] { "unsolved", "unsolved", "red" }, new[] { "pending", "pending", "orange" }, new[] { "solved", "solved", "green" } };

        /// <summary>
        /// 处理状态的显示文字
        /// </summary>
        public static string GetStatusByCode(string code)
        {
            // Any code not listed, including null, comes back unchanged through the default
            // branch.
            switch (code)
            {
                case "unsolved": return "待处理";
                case "pending": return "处理中";
                case "solved": return "已处理";
                default: return code;
            }
        }

        public static void FillDropdown(DropDownList ddl, string kind)
        {
            Fill(ddl, kind, true);
        }

        public static void FillDropdownNoColor(DropDownList ddl, string kind)
        {
            Fill(ddl, kind, false);
        }

        static void Fill(DropDownList ddl, string kind, bool color)
        {
            // Clearing first means calling this again on the same control replaces the items
            // instead of appending a second set.
            ddl.Items.Clear();
            if (kind == HelpdeskConst.Priority)
            {
                foreach (string[] p in Priorities)
                {
                    ListItem li = new ListItem(p[0], p[0]);
                    // The color goes in as an inline style on the option, and FillDropdownNoColor
                    // skips this step. For example, FillDropdown(ddl, "priority") gives four
                    // items, and the third has text and value "高" with style "color:orange".
                    if (color) li.Attributes["style"] = "color:" + p[1];
                    ddl.Items.Add(li);
                }
            }
            else
            {
                foreach (string[] s in Statuses)
                {
                    ListItem li = new ListItem(s[0], s[1]);
                    if (color) li.Attributes["style"] = "color:" + s[2];
                    ddl.Items.Add(li);
                }
            }
        }
    }

    /// <summary>
    /// 采购审核状态的复选框 (purchase_session_lists.auditstatus: 0 待审核, 1 通过, -1 拒绝, 见 PurchaseHelper.FormatAudit)
    /// </summary>
    public class PurchaseStatus
    {
        public static void FillAuditStatus(ListControl lc)
        {
            lc.Items.Clear();
            // The values are the enum's integer values as text, so a checked item can be parsed
            // back to AuditStatus with int.Parse.
            lc.Items.Add(new ListItem("待审核", ((int)AuditStatus.Wait).ToString()));
            lc.Items.Add(new ListItem("通过", ((int)AuditStatus.Pass).ToString()));
            lc.Items.Add(new ListItem("拒绝", ((int)AuditStatus.Deny).ToString()));
        }
    }

    /// <summary>
    /// 检查权限: 仅限支持人员
    /// </summary>
    public class Poweruserbasepage : System.Web.UI.Page
    {
        /// <summary>
        /// Pages call this at the start of Page_Load; Response.Redirect with one argument ends the
        /// response, so nothing after the call runs for users who are not in the Supporter list.
        /// </summary>
        public void CheckRight()
        {
            if (!UserHelper.IsInAnyRoles(HelpdeskConst.Supporter))
            {
                Response.Redirect("deny.aspx");
            }
        }
    }
}

namespace Purchase.BLL
{
    /// <summary>
    /// 写入 purchase_session_lists.process 的取消方式 (见 PurchaseHelper.GetProcess: 2 user cancel, 4 admin cancel)
    /// </summary>
    public enum ApplyingStatus
    {
        /// <summary>
        /// These numbers are stored in the database, so the explicit values must not change.
        /// </summary>
        UserCancel = 2,
        AdminCancel = 4
    }
}
