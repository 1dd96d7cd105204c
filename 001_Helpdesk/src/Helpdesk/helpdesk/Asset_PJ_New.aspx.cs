/*
 * Serves the accessory form and an attachment-removal endpoint. With t=remove_attach it saves the
 * submitted attachment list only when Asset_Software_New.IsRemovalOf accepts it against the stored
 * list, then ends the response. On first load it fills the four dropdowns from PCHelper. It then
 * either restores an existing record into pnl1 via ORMHelper.Restore, when id > 0, or prepares a
 * new one. A new record can be prefilled from the asset named by pcid.
 */
using Helpdesk.BLL;
using System;
using System.Data;
using System.Linq;
using System.Web;
using System.Web.Security;
using System.Web.UI;
using System.Web.UI.HtmlControls;
using System.Web.UI.WebControls;
using System.Web.UI.WebControls.WebParts;
using System.Data.SqlClient;
 

namespace helpdesk.helpdesk
{
    public class Asset_PJ_New : System.Web.UI.Page
    {
        protected Panel pnl1;
        protected TextBox assetname;
        protected RequiredFieldValidator RequiredFieldValidator1;
        protected TextBox assettag;
        protected RequiredFieldValidator RequiredFieldValidator2;
        protected TextBox serial;
        protected DropDownList types;
        protected RequiredFieldValidator rf;
        protected DropDownList storeplace;
        protected DropDownList belongto;
        protected TextBox enduser;
        protected TextBox displayname;
        protected TextBox dept;
        protected DropDownList usestatus;
        protected RequiredFieldValidator RequiredFieldValidator3;
        protected TextBox pcid;
        protected HyperLink a_poppc;
        protected TextBox pcassettag;
        protected TextBox buydate;
        protected TextBox expiredate;
        protected TextBox supplyname;
        protected TextBox money;
        protected TextBox note;
        protected PlaceHolder ph_new;
        protected PlaceHolder ph_edit;
        protected Label lbl_attachments;

        protected void Page_Load(object sender, EventArgs e)
        {
            if(Request["t"]=="remove_attach"){

                // Appending "" turns a null stored value into an empty string before the check.
                string old = DBHelper.Instance.ExeScalar("select attachments from helpdesk_asset_pj where id=" + int.Parse(Request["id"]).ToString()) + "";
                // When IsRemovalOf returns false nothing is written, but the response still ends.
                if (Asset_Software_New.IsRemovalOf(old, Request["attach"] + ""))
                    DBHelper.Instance.ExeNonquery("update helpdesk_asset_pj set attachments='" + (Request["attach"] + "").Replace("'", "''") + "' where id=" + int.Parse(Request["id"]).ToString());

                Response.End();
            }


            // Without an id, id stays 0, which selects the new-record branch below.
            if (Request.QueryString["id"] != null)
            {
                id = int.Parse(Request.QueryString["id"]);
            }

            if (!Page.IsPostBack)
            { 
                #region 绑定参数到下拉列表
                // types is filled from the pjcat parameter set; the other three lists use sets
                // named after the control.
                PCHelper.BindPcParam(types, "pjcat");
                PCHelper.BindPcParam(storeplace, "storeplace");
                PCHelper.BindPcParam(belongto, "belongto");
                PCHelper.BindPcParam(usestatus, "usestatus"); 

                #endregion


                if (id > 0)
                {

                    #region 编辑

                    // When pcid is in the query string the asset link is fixed. The onfocus blur
                    // keeps the pcid box from being edited, and the picker link is hidden. The
                    // new-record branch does the same.
                    if (Request.QueryString["pcid"] != null)
                    {
                        pcid.Attributes.Add("onfocus", "this.blur();");
                        a_poppc.Visible = false;
                    }

                    // Restore returns the row it loaded. The two dates are then rewritten in
                    // GetDay form, and attachments is shown in the label.
                    DataRow dr = ORMHelper.Restore(pnl1, id, "helpdesk_asset_pj", "id");

                    buydate.Text = DtHelper.GetDay(dr["buydate"].ToString());
                    expiredate.Text = DtHelper.GetDay(dr["expiredate"].ToString());

                    lbl_attachments.Text = dr["attachments"].ToString(); 
                    ph_edit.Visible = true;

                    #endregion

                }
                else
                {
                    if (Request.QueryString["pcid"] != null)
                    {
                        pcid.Attributes.Add("onfocus", "this.blur();");
                        a_poppc.Visible = false;

                        // The aliases pcid, pcassettag, displayname, enduser and dept must each
                        // equal the ID of a TextBox in pnl1. The loop below finds each box by
                        // column name and casts it; a column without such a box throws. pcid is
                        // parsed as an int before it is concatenated.
                        string s = "select id as pcid, code as pcassettag ,displayname, enduser ,dept from helpdesk_asset where id=" + int.Parse(Request.QueryString["pcid"]).ToString();

                        // Rows[0] is read directly, so the asset given by pcid must exist.
                        DataTable dtpc = DBHelper.Instance.ExeDataSet(s).Tables[0];
                        DataColumnCollection dccpc = dtpc.Columns;
                        foreach (DataColumn dc in dccpc)
                        {
                            ((TextBox)pnl1.FindControl(dc.ColumnName)).Text=dtpc.Rows[0][dc.ColumnName].ToString();
                        }

                    }
                    // ph_new is shown for new records and ph_edit for existing ones, so only one
                    // of them is visible.
                    ph_new.Visible = true;
                }
            }
    
              
        }
        public int id = 0;
    }
}
