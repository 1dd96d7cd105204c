using System;
using System.Web;
using System.Web.UI;
using System.Web.UI.WebControls;
using Dorado.DBUtility;



/// <summary>
/// 更新日志
/// </summary>
namespace Purchase.Admin
{
    public partial class about : System.Web.UI.Page
    {
        protected void Page_Load(object sender, EventArgs e)
        {
            // The verbatim string holds raw HTML; checkver writes the text field of its argument
            // into the contents element.
            copyright.Text = @"<script>
             $.getJSON('http://update.example/update.aspx?t=helpdesk&jsoncallback=?');
    function checkver(d) {
        $('#contents').html(d.txt);
       }
        </script>
";
        }
    }
}
