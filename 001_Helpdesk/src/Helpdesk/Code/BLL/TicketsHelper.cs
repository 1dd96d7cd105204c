/*
 * Reads and writes tickets in helpdesk_lists, plus their replies and assignment views, through
 * DBHelper.Instance with SqlParameter values. Insert and update share one column list, Fields, and
 * TicketParams builds the parameters in that order from the long argument lists. Most writes
 * append Own(uid): a uid of -1 touches any ticket, while any other uid only matches rows with that
 * uid. Handling writes stamp the current user taken from UserHelper. GetPowerUser turns a role
 * group from HelpdeskConst into a parameterized IN list.
 */
using System;
using System.Data;
using System.Data.SqlClient;

namespace Helpdesk.BLL
{
    /// <summary>
    /// 工单 (helpdesk_lists). 参数 uid 为 -1 时不限提交人 (支持人员), 否则只动该用户自己的工单
    /// </summary>
    public class TicketsHelper
    {
        /// <summary>
        /// Column names in the exact order of the values array in TicketParams. Adding a column
        /// means changing both lists and every signature that feeds them; otherwise parameters pair
        /// with the wrong columns.
        /// </summary>
        const string Fields = "category1id,category1name,category2id,category2name,category3id,category3name,title,priority,status,contents,contactname,contactdept,contacttel,contactemail,assettag,serial,os,pcname,ip,bit32,usercheck,ie,mainboardserialno,mainboardmanufacturer";

        private static SqlParameter[] TicketParams(int category1_id, string category1_name, int category2_id, string category2_name, int category3_id, string category3_name,
            string title, string priority, string status, string description, string contactname, string contactdept, string contacttel, string contactemail,
            string assettag, string serial, string os, string pcname, string ip, string bit32, string usercheck, string ie, string mainboardserialno, string mainboardmanufacturer)
        {
            // The ints are boxed here. Null strings become "" below, so none of these columns
            // receives NULL from this path.
            object[] values = { category1_id, category1_name, category2_id, category2_name, category3_id, category3_name, title, priority, status, description,
                contactname, contactdept, contacttel, contactemail, assettag, serial, os, pcname, ip, bit32, usercheck, ie, mainboardserialno, mainboardmanufacturer };
            string[] names = Fields.Split(',');
            SqlParameter[] p = new SqlParameter[names.Length];
            for (int i = 0; i < names.Length; i++)
            {
                // Names come from Fields by position: names[6] is "title", so values[6] (title)
                // becomes @title.
                p[i] = new SqlParameter("@" + names[i], values[i] ?? "");
            }
            return p;
        }

        /// <summary>
        /// 新建工单, 返回编号
        /// </summary>
        public static int InsertTicket(int category1_id, string category1_name, int category2_id, string category2_name, int category3_id, string category3_name,
            string title, string priority, string status, string description, string contactname, string contactdept, string contacttel, string contactemail,
            string assettag, string serial, string os, string pcname, string ip, string bit32, string usercheck, string ie, string mainboardserialno, string mainboardmanufacturer,
            int uid, string username, string email)
        {
            SqlParameter[] p = TicketParams(category1_id, category1_name, category2_id, category2_name, category3_id, category3_name, title, priority, status, description,
                contactname, contactdept, contacttel, contactemail, assettag, serial, os, pcname, ip, bit32, usercheck, ie, mainboardserialno, mainboardmanufacturer);
            // The three owner parameters follow the 24 ticket parameters.
            SqlParameter[] all = new SqlParameter[p.Length + 3];
            p.CopyTo(all, 0);
            all[p.Length] = new SqlParameter("@uid", uid);
            all[p.Length + 1] = new SqlParameter("@username", username ?? "");
            all[p.Length + 2] = new SqlParameter("@email", email ?? "");
            // Fields.Replace(",", ",@") after a leading "@" turns "a,b" into "@a,@b", matching the
            // parameter names. A new ticket starts open (isclose 0) with 0 hours and a server-side
            // creation time, and select @@identity returns its id.
            string sql = "insert into helpdesk_lists(" + Fields + ",uid,username,email,isclose,hour,createdate) values(@" + Fields.Replace(",", ",@")
                + ",@uid,@username,@email,0,0,getdate()); select @@identity";
            // @@identity comes back as a numeric value; Convert.ToInt32 turns it into the id.
            return Convert.ToInt32(DBHelper.Instance.ExeScalar(sql, all));
        }

        /// <summary>
        /// Overwrites all 24 Fields columns of ticket id. Unlike the owner-checked writes, the
        /// WHERE clause uses only id.
        /// </summary>
        public static void UpdateTicket(int category1_id, string category1_name, int category2_id, string category2_name, int category3_id, string category3_name,
            string title, string priority, string status, string description, string contactname, string contactdept, string contacttel, string contactemail,
            string assettag, string serial, string os, string pcname, string ip, string bit32, string usercheck, string ie, string mainboardserialno, string mainboardmanufacturer,
            int id)
        {
            SqlParameter[] p = TicketParams(category1_id, category1_name, category2_id, category2_name, category3_id, category3_name, title, priority, status, description,
                contactname, contactdept, contacttel, contactemail, assettag, serial, os, pcname, ip, bit32, usercheck, ie, mainboardserialno, mainboardmanufacturer);
            SqlParameter[] all = new SqlParameter[p.Length + 1];
            p.CopyTo(all, 0);
            all[p.Length] = new SqlParameter("@id", id);
            string sets = "";
            foreach (string f in Fields.Split(','))
            {
                // Builds "a=@a,b=@b,..." from Fields, so the SET list always matches the
                // parameters.
                sets += (sets == "" ? "" : ",") + f + "=@" + f;
            }
            DBHelper.Instance.ExeNonquery("update helpdesk_lists set " + sets + " where id=@id", all);
        }

        private static string Own(int uid)
        {
            return uid == -1 ? "" : " and uid=@uid";
        }

        public static DataSet GetTicketByid(int id)
        {
            return DBHelper.Instance.ExeDataSet("select * from helpdesk_lists where id=@id", new SqlParameter("@id", id));
        }

        public static DataSet GetTicketByuid(int uid)
        {
            // Newest first (id desc), like the other list queries.
            return DBHelper.Instance.ExeDataSet("select * from helpdesk_lists where uid=@uid order by id desc", new SqlParameter("@uid", uid));
        }

        public static DataSet GetTicketByCloseStatus(TicketStatus status, int uid)
        {
            // isclose is compared with the enum's integer value, and uid is always applied here,
            // with no -1 case.
            return DBHelper.Instance.ExeDataSet("select * from helpdesk_lists where isclose=@isclose and uid=@uid order by id desc",
                new SqlParameter("@isclose", (int)status), new SqlParameter("@uid", uid));
        }

        public static DataSet GetTicketByProcessStatus(TicketProcessStatus status, int uid)
        {
            // The status column is compared with the enum member's name as text, not with its
            // number.
            return DBHelper.Instance.ExeDataSet("select * from helpdesk_lists where status=@status and uid=@uid order by id desc",
                new SqlParameter("@status", status.ToString()), new SqlParameter("@uid", uid));
        }

        private static void Handle(int id, int uid, string set)
        {
            // The handler is the signed-in user; GetUserId is 0 when nobody is authenticated. set
            // is spliced in before the handler columns, so it must be a complete assignment list.
            int handleid = UserHelper.GetUserId;
            DBHelper.Instance.ExeNonquery("update helpdesk_lists set " + set + ", handleid=@handleid, handleby=@handleby, handledate=getdate() where id=@id" + Own(uid),
                new SqlParameter("@id", id), new SqlParameter("@uid", uid), new SqlParameter("@handleid", handleid), new SqlParameter("@handleby", UserHelper.GetUserName));
        }

        public static void ChangeTicketProcessStatus(int id, int uid, string status)
        {
            // The status change and the record of who made it and when are written in the same
            // statement.
            int handleid = UserHelper.GetUserId;
            DBHelper.Instance.ExeNonquery("update helpdesk_lists set status=@status, handleid=@handleid, handleby=@handleby, handledate=getdate() where id=@id" + Own(uid),
                new SqlParameter("@status", status ?? ""), new SqlParameter("@id", id), new SqlParameter("@uid", uid),
                new SqlParameter("@handleid", handleid), new SqlParameter("@handleby", UserHelper.GetUserName));
        }

        public static void ChangeTicketPriority(int id, int uid, string priority)
        {
            // Priority changes leave the handler columns untouched.
            DBHelper.Instance.ExeNonquery("update helpdesk_lists set priority=@priority where id=@id" + Own(uid),
                new SqlParameter("@priority", priority ?? ""), new SqlParameter("@id", id), new SqlParameter("@uid", uid));
        }

        public static void CloseTicket(int id, int uid)
        {
            // closeby stores the current display name, not a uid.
            DBHelper.Instance.ExeNonquery("update helpdesk_lists set isclose=1, closeby=@closeby, closedate=getdate() where id=@id" + Own(uid),
                new SqlParameter("@closeby", UserHelper.GetUserName), new SqlParameter("@id", id), new SqlParameter("@uid", uid));
        }

        public static void OpenTicket(int id, int uid)
        {
            // Reopening resets the close stamp to "" and NULL.
            DBHelper.Instance.ExeNonquery("update helpdesk_lists set isclose=0, closeby='', closedate=null where id=@id" + Own(uid),
                new SqlParameter("@id", id), new SqlParameter("@uid", uid));
        }

        public static void DeleteTicket(int id, int uid)
        {
            // Replies are deleted only when the ticket row was actually removed. A non-owner uid
            // matches nothing, so the ticket's replies stay.
            int n = DBHelper.Instance.ExeNonquery("delete from helpdesk_lists where id=@id" + Own(uid), new SqlParameter("@id", id), new SqlParameter("@uid", uid));
            if (n > 0)
            {
                DBHelper.Instance.ExeNonquery("delete from helplist_reply where ticketid=@id", new SqlParameter("@id", id));
            }
        }

        /// <summary>
        /// 记下处理工时 (合计)
        /// </summary>
        public static void SpentHour(int id, decimal hours)
        {
            // Stores a total in hour rather than adding to it. There is no owner filter here.
            DBHelper.Instance.ExeNonquery("update helpdesk_lists set hour=@hours where id=@id", new SqlParameter("@hours", hours), new SqlParameter("@id", id));
        }

        public static void UpdateCategory(int category1_id, string category1_name, int category2_id, string category2_name, int category3_id, string category3_name, int id, int uid)
        {
            // Null names are stored as "".
            DBHelper.Instance.ExeNonquery("update helpdesk_lists set category1id=@c1, category1name=@n1, category2id=@c2, category2name=@n2, category3id=@c3, category3name=@n3 where id=@id" + Own(uid),
                new SqlParameter("@c1", category1_id), new SqlParameter("@n1", category1_name ?? ""),
                new SqlParameter("@c2", category2_id), new SqlParameter("@n2", category2_name ?? ""),
                new SqlParameter("@c3", category3_id), new SqlParameter("@n3", category3_name ?? ""),
                new SqlParameter("@id", id), new SqlParameter("@uid", uid));
        }

        /// <summary>
        /// 我处理或指派给我的未关闭工单
        /// </summary>
        public static DataSet GetMyTicket(int uid)
        {
            // Open tickets where the user is the last handler or the assignee.
            return DBHelper.Instance.ExeDataSet("select * from helpdesk_lists where isclose=0 and (handleid=@uid or assignuid=@uid) order by id desc", new SqlParameter("@uid", uid));
        }

        /// <summary>
        /// 指派给我的工单 (helpdesk_assigntome), 带工单标题 ttitle 与提交人 username
        /// </summary>
        public static DataSet GetMyTicketAssignme(int uid)
        {
            // The left join keeps assignment rows whose ticket is gone; for those, ttitle,
            // username, status and isclose come back NULL.
            return DBHelper.Instance.ExeDataSet(@"select a.*, t.title as ttitle, t.username, t.status, t.isclose from helpdesk_assigntome a
left join helpdesk_lists t on a.tid=t.id where a.touid=@uid order by a.id desc", new SqlParameter("@uid", uid));
        }

        /// <summary>
        /// 我指派给别人的工单 (helpdesk_iassign)
        /// </summary>
        public static DataSet GetMyTicketIAssign(int uid)
        {
            return DBHelper.Instance.ExeDataSet(@"select a.*, t.title as ttitle, t.username, t.status, t.isclose from helpdesk_iassign a
left join helpdesk_lists t on a.tid=t.id where a.fromuid=@uid order by a.id desc", new SqlParameter("@uid", uid));
        }

        /// <summary>
        /// 拥有某类权限 (supporter, supervisor, manager, admin, audit) 的用户: uid, username, displayname, email
        /// </summary>
        public static DataTable GetPowerUser(string kind)
        {
            string roles;
            // The match ignores case. Null, "supporter" and any unknown kind all fall back to the
            // supporter roles.
            switch ((kind ?? "").ToLower())
            {
                case "admin": roles = HelpdeskConst.Admin; break;
                case "manager": roles = HelpdeskConst.Manage; break;
                case "supervisor": roles = HelpdeskConst.Supervisor; break;
                case "audit": roles = HelpdeskConst.Audit; break;
                default: roles = HelpdeskConst.Supporter; break;
            }
            string inlist = "";
            // Each ";"-separated role becomes its own parameter @r0, @r1, and so on, so role names
            // never enter the SQL text. Example: "a;b" gives "in (@r0,@r1)".
            SqlParameter[] p = new SqlParameter[roles.Split(';').Length];
            int i = 0;
            foreach (string r in roles.Split(';'))
            {
                inlist += (inlist == "" ? "" : ",") + "@r" + i;
                p[i] = new SqlParameter("@r" + i, r);
                i++;
            }
            // Roles are tested in a subquery, so a user with several matching roles is listed
            // once.
            return DBHelper.Instance.ExeDataSet("select uid, username, displayname, email from users_users where uid in (select uid from users_usersinroles where rolename in (" + inlist + ")) order by username", p).Tables[0];
        }
    }
}
