// Stand-in for the third-party text box web control that Book/Admin/editroles.aspx uses
// as <yyc:SmartTextBox> (register the prefix with namespace Yyc.Controls). The page's code
// treats it as a TextBox (Text); extra attributes such as placeholder render as given.
using System.Web.UI.WebControls;

namespace Yyc.Controls
{
    public class SmartTextBox : TextBox
    {
    }
}
