/*
 * Builds the Dd login address from the DdParam.Login_API template by filling its {redirect_uri}
 * and {client_id} slots. It then turns every "#" into "&" and redirects the browser there.
 */
using System;
using System.Web;
using System.Web.UI;
using System.Web.UI.WebControls;
using Dd;


namespace helpdesk.dd
{
    public class GetCode_dd : System.Web.UI.Page
    {
        protected void Page_Load(object sender, EventArgs e)
        {

            string url = DdParam.Login_API;
            string redirect_uri = Server.UrlEncode(DdParam.Auto_Login_URL);
            string client_id = DdParam.AppKey;

            url = url.Replace("{redirect_uri}", redirect_uri);
            url = url.Replace("{client_id}", client_id);

            url = url.Replace("#","&");
            Response.Redirect(url);
        }

    }
}
