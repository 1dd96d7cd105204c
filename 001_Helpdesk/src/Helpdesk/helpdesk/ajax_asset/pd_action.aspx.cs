/*
 * Handles inventory-check actions on helpdesk_pd_detail and helpdesk_pd_lists, selected by "t". It
 * marks rows processed, removes rows, counts progress, copies assets into a check, and deletes
 * schedules. Numeric inputs are checked with IsNumber, and id lists pass through SafeList before
 * they are concatenated into the SQL. A failed numeric check returns an empty response without
 * touching the database.
 */
using System;
using System.Linq;
using System.Web;
using System.Web.UI;
using System.Web.UI.WebControls;
using System.Data;
using System.Text.RegularExpressions;

namespace helpdesk.helpdesk.ajax_asset
{
    public class pd_action : System.Web.UI.Page
    {
        protected void Page_Load(object sender, EventArgs e)
        {
            if(Request["t"]== "set_process")
            {
                string isprocess = Request["isprocess"];
                // SafeList keeps only letters, digits, hyphens, apostrophes and commas, so the
                // client has to send the guids already quoted and comma-separated.
                string guids = SafeList(Request["guids"]);
                if (!IsNumber(isprocess)) { return; }
                string sql = "update helpdesk_pd_detail set isprocess=" + isprocess + " where   guid in (" + guids + ")";
                DBHelper.Instance.ExeNonquery(sql);
            }
            else if(Request["t"] =="remove_sel")
            {
                string guids = SafeList(Request["guids"]);
                string sid = Request["sid"];
                if (!IsNumber(sid)) { return; }
                // Requiring sid limits the delete to rows of that one check, even if a listed guid
                // also appears in another.
                string sql = "delete from helpdesk_pd_detail   where sid=" + sid + " and guid in (" + guids + ")";
                DBHelper.Instance.ExeNonquery(sql);
            }
            else if(Request["t"] =="total")
            {
                if (!IsNumber(Request["sid"])) { return; }
                // Three statements in one batch come back as three tables. They are the total
                // rows, the rows with ispd=1, and the rows with ispd=1, result '不相符' and
                // isprocess=0.
                string sql = "select COUNT(*) from helpdesk_pd_detail where sid=" + Request["sid"] + ";";
                sql += "select COUNT(*) from helpdesk_pd_detail where sid=" + Request["sid"] + " and ispd=1 ";
                sql += "select COUNT(*) from helpdesk_pd_detail where sid=" + Request["sid"] + " and ispd=1 and result='不相符' and isprocess=0 ";
                DataSet ds = DBHelper.Instance.ExeDataSet(sql);
                string total = ds.Tables[0].Rows[0][0].ToString();
                string totalpd = ds.Tables[1].Rows[0][0].ToString();
                string unprocess = ds.Tables[2].Rows[0][0].ToString();

                // The reply joins the three counts with "$", for example "120$80$3".
                Response.Write(total + "$" + totalpd + "$"+ unprocess);
            }
            else if(Request["t"]== "add_all")
            {
                string key = Request["key"];
                string usestatus = Request["usestatus"];
                string sid = Request["sid"];
                if (!IsNumber(sid)) { return; }
                // Copies every asset matching the filters into the check, with sid supplied as a
                // constant column. Assets already in the check are inserted again.
                string sql = @"

insert into helpdesk_pd_detail(name,code,fincode,usestatus,enduser,displayname,dept,sid)
select  name , code, fincode ,  usestatus, enduser,displayname, dept ," + sid + " as sid from helpdesk_asset where  1=1  ";
                // A null key still passes this test and becomes "%%". That matches every row whose
                // concatenated name, code, displayname and dept is not NULL.
                if (key != "")
                {
                    sql += " and name+code+displayname+dept like '%" + (key ?? "").Replace("'", "''") + "%' ";
                }
                if (usestatus != "")
                {
                    sql += " and usestatus='" + (usestatus ?? "").Replace("'", "''") + "'";
                }

                DBHelper.Instance.ExeNonquery(sql);
            }
            else if(Request["t"]== "add_page")
            {
                string sid = Request["sid"];
                if (!IsNumber(sid)) { return; }
// Copies only the listed asset ids into the check.
string sql =" insert into helpdesk_pd_detail(name,code,fincode,usestatus,enduser,displayname,dept,sid)  select  name , code, fincode ,  usestatus, enduser,displayname, dept ," + sid + " as sid from helpdesk_asset where  id in ("+SafeList(Request["ids"])+")";
                DBHelper.Instance.ExeNonquery(sql);
            }
            else if(Request["t"]== "del_schedule")
            {
                // Deletes the listed schedules from helpdesk_pd_lists and nothing from
                // helpdesk_pd_detail.
                string sql = "delete from helpdesk_pd_lists where id in (" + SafeList(Request["ids"]) +")";
                DBHelper.Instance.ExeNonquery(sql);
            }
        }

        private static bool IsNumber(string value)
        {
            long number;
            // Accepts anything that parses as a long, including negative numbers. It rejects null,
            // empty and out-of-range values.
            return long.TryParse(value, out number);
        }

        private static string SafeList(string value)
        {
            // Null becomes an empty string, which leaves an empty IN list.
            return Regex.Replace(value ?? "", "[^0-9A-Za-z\\-',]", "");
        }
    }
}
