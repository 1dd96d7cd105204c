/*
 * Writes the note of the helpdesk_kbcategory row with the given id as plain text. int.Parse throws
 * on a missing or non-numeric id, and a missing row writes nothing.
 */
using System;
using System.Linq;
using System.Web;
using System.Web.UI;
using System.Web.UI.WebControls;
using System.Data.SqlClient;

namespace helpdesk.helpdesk.ajax
{
    public class get_kbright : System.Web.UI.Page
    {
        protected void Page_Load(object sender, EventArgs e)
        {


            string _sql = ((DBHelper.Instance.ExeScalar("select note from helpdesk_kbcategory where id=" + int.Parse(Request["id"]))))?.ToString();
            Response.Write(_sql);

        }
    }
}
