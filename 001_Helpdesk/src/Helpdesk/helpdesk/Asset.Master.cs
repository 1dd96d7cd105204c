/*
 * Master page for the asset pages. At Init it fills two repeaters with the PCHelper parameter
 * lists for "usetype" and "pjcat". IsHover marks the left menu item whose index equals
 * CurrentIndex.
 */
using System;
using System.Web;
using System.Web.Security;
using System.Web.UI;
using System.Web.UI.HtmlControls;
using System.Web.UI.WebControls;
using DNHelper;
using Helpdesk.BLL;
using Helpdesk.DAL;
using Helpdesk.Model;

namespace helpdesk.helpdesk
{
    public class Asset : System.Web.UI.MasterPage
    {
        protected Repeater rpt_subcat;
        protected Repeater rpt_pjcat;
        protected ContentPlaceHolder ContentPlaceHolder2;

         /// <summary>
         /// Content pages overwrite this value; asset_ck_details sets 57, so IsHover(57) returns
         /// "current_left_nav" and every other index gets "".
         /// </summary>
         public int CurrentIndex = 60; 

        /// <summary>
        /// The binding runs on every request, postbacks included.
        /// </summary>
        protected void Page_Init(Object sender, EventArgs e)
        {

            rpt_subcat.DataSource = PCHelper.GetPcParamByPara("usetype");

            rpt_subcat.DataBind();


            rpt_pjcat.DataSource = PCHelper.GetPcParamByPara("pjcat");

            rpt_pjcat.DataBind();
        }
        public string IsHover(int i)
        {
            if (i == CurrentIndex)
            {
                return "current_left_nav";
            }
            else
                return "";
        }

    }
}
