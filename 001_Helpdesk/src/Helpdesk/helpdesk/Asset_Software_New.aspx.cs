/*
 * Creates or edits a helpdesk_asset_software record and also serves two actions that end the
 * response. With t=remove_attach, the attachments field is rewritten when the new value is a
 * removal from the stored one; with t=del, the record is deleted and Helper.Refresh is called with
 * the tree cache prefix. Otherwise the id query value picks edit mode: ORMHelper.Restore fills
 * pnl1, dates are cut to a day, and the os, db and lng options are rendered as checkbox HTML with
 * stored values checked. New mode renders the same checkboxes unchecked.
 */
using DNHelper;
using Helpdesk.BLL;
using System;
using System.Data;
using System.Data.SqlClient;
using System.Web.UI;
using System.Web.UI.WebControls;

namespace helpdesk.helpdesk
{
    public class Asset_Software_New : System.Web.UI.Page
    {
        protected Panel pnl1;
        protected TextBox softwarename;
        protected RequiredFieldValidator RequiredFieldValidator1;
        protected TextBox supplyname;
        protected TextBox serial;
        protected DropDownList types;
        protected DropDownList belongto;
        protected TextBox enduser;
        protected TextBox displayname;
        protected TextBox dept;
        protected TextBox version;
        protected TextBox limitedusers;
        protected TextBox buydate;
        protected TextBox expiredate;
        protected TextBox money;
        protected Label os;
        protected Label lng;
        protected Label db;
        protected TextBox note;
        protected PlaceHolder ph_new;
        protected PlaceHolder ph_edit;
        protected Label lbl_attachments;

        /// <summary>
        /// Zero means a new record; set from the id query value.
        /// </summary>
        public int id = 0;

        /// <summary>
        /// True when val can be made from old by deleting one contiguous run of characters. It
        /// skips the common prefix and then requires the rest of val to be a suffix of old. For old
        /// "a.doc;b.pdf;c.png" and val "a.doc;c.png", n stops at 6 and "c.png" ends old, so the
        /// result is true. A longer val gives false; an empty val or one equal to old gives true.
        /// </summary>
        internal static bool IsRemovalOf(string old, string val)
        {
            if (val.Length > old.Length) return false;
            int n = 0;
            while (n < val.Length && val[n] == old[n]) n++;
            return old.EndsWith(val.Substring(n), StringComparison.Ordinal);
        }

        protected void Page_Load(object sender, EventArgs e)
        {
            if (Request["t"] == "remove_attach")
            {
                string attach = Request["attach"] ?? "";
                // int.Parse throws when id is missing or not numeric.
                int rid = int.Parse(Request["id"]);
                DataTable cur = DBHelper.Instance.ExeDataSet("select attachments from helpdesk_asset_software where id=" + rid).Tables[0];
                // A missing row makes old empty, so only an empty attach passes the check.
                string old = cur.Rows.Count > 0 ? cur.Rows[0]["attachments"].ToString() : "";
                if (IsRemovalOf(old, attach))
                {
                    SqlParameter[] p = new SqlParameter[] { new SqlParameter("@attach", attach) };
                    DBHelper.Instance.ExeNonquery("update helpdesk_asset_software set attachments=@attach where id=" + rid, p);
                }

                // Ends the response here, so this request returns no page markup.
                Response.End();
            }
            if (Request["t"] == "del")
            {
                DBHelper.Instance.ExeNonquery("delete from helpdesk_asset_software where id=" + int.Parse(Request["id"]));
                // Passes the prefix of the per-user tree cache keys built by Asset_Software_List.
                Helper.Refresh("pc_software_tree_");
                Response.End();
            }
            if (Request.QueryString["id"] != null)
            {
                id = int.Parse(Request.QueryString["id"]);
            }
            if (!Page.IsPostBack)
            {
                // Dropdowns are filled from PCHelper parameters on the first load only.
                PCHelper.BindPcParam(types, "softtype");
                PCHelper.BindPcParam(belongto, "belongto");
                PCHelper.BindPcParam(types, "softtype");
                if (id > 0)
                {
                    DataRow dr = ORMHelper.Restore(pnl1, id, "helpdesk_asset_software", "id");
                    // os, db and lng are read separately; Rows[0] throws when no record has this
                    // id.
                    DataTable tbl = DBHelper.Instance.ExeDataSet("select os,db,lng from helpdesk_asset_software where id=" + id).Tables[0];
                    buydate.Text = DtHelper.GetDay(dr["buydate"].ToString());
                    expiredate.Text = DtHelper.GetDay(dr["expiredate"].ToString());
                    lbl_attachments.Text = dr["attachments"].ToString();
                    string ostemp = tbl.Rows[0]["os"].ToString();
                    string dbtemp = tbl.Rows[0]["db"].ToString();
                    string lngtemp = tbl.Rows[0]["lng"].ToString();
                    // Each os parameter becomes a checkbox, checked when its paramname equals one
                    // of the semicolon-separated stored values exactly. Stored "A;B" checks A and
                    // B and leaves C unchecked; matching is case-sensitive and untrimmed, so "A;
                    // B" would not check B.
                    DataView dv = PCHelper.GetPcParamByPara("os");
                    foreach (DataRowView _drv in dv)
                    {
                        bool c = false;
                        string[] ts = ostemp.Split(';');
                        foreach (string _s in ts)
                        {
                            if (_s == _drv["paramname"].ToString())
                            {
                                c = true;
                            }
                        }
                        // All boxes share name=os, so the posted form carries every checked value
                        // under one name; the markup is appended to the label's Text.
                        os.Text += @"<input  lay-filter='os' lay-skin=primary type=checkbox name=os " + (c == true ? "checked" : "") + "  value='" + _drv["paramname"] + "'  title='" + _drv["paramname"] + @"'> ";
                    }
                    // Same check pattern for db against the stored db string.
                    dv = PCHelper.GetPcParamByPara("db");
                    foreach (DataRowView _drv in dv)
                    {
                        bool c = false;
                        string[] ts = dbtemp.Split(';');
                        foreach (string _s in ts)
                        {
                            if (_s == _drv["paramname"].ToString())
                            {
                                c = true;
                            }
                        }
                        db.Text += @"<input  lay-filter='db' lay-skin=primary type=checkbox name=db " + (c == true ? "checked" : "") + "  value='" + _drv["paramname"] + "'  title='" + _drv["paramname"] + @"'> ";
                    }
                    // Same check pattern for lng against the stored lng string.
                    dv = PCHelper.GetPcParamByPara("lng");
                    foreach (DataRowView _drv in dv)
                    {
                        bool c = false;
                        string[] ts = lngtemp.Split(';');
                        foreach (string _s in ts)
                        {
                            if (_s == _drv["paramname"].ToString())
                            {
                                c = true;
                            }
                        }
                        lng.Text += @"<input  lay-filter='lng' lay-skin=primary type=checkbox name=lng " + (c == true ? "checked" : "") + "  value='" + _drv["paramname"] + "'  title='" + _drv["paramname"] + @"'> ";
                    }
                    // Edit mode shows ph_edit; new mode below shows ph_new instead.
                    ph_edit.Visible = true;
                }
                else
                {
                    // New record: the same option lists, none checked.
                    DataView dv = PCHelper.GetPcParamByPara("os");
                    foreach (DataRowView _drv in dv)
                    {
                        os.Text += @"<input  lay-filter='os' lay-skin=primary type=checkbox name=os value='" + _drv["paramname"] + "'  title='" + _drv["paramname"] + @"'> ";
                    }
                    dv = PCHelper.GetPcParamByPara("db");
                    foreach (DataRowView _drv in dv)
                    {
                        db.Text += @"<input  lay-filter='db' lay-skin=primary type=checkbox name=db value='" + _drv["paramname"] + "'  title='" + _drv["paramname"] + @"'> ";
                    }
                    dv = PCHelper.GetPcParamByPara("lng");
                    foreach (DataRowView _drv in dv)
                    {
                        lng.Text += @"<input  lay-filter='lng' lay-skin=primary type=checkbox name=lng value='" + _drv["paramname"] + "'  title='" + _drv["paramname"] + @"'> ";
                    }
                    ph_new.Visible = true;
                }

            }
        }
    }
}
