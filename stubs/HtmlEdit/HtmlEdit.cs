// Stand-in for the third-party rich text editor web control Dotnet.Controls.HtmlEdit.
// Only the member the site calls: Text (the HTML entered). Renders a plain multi-line
// text area whose content is the HTML text.
using System.Web.UI.WebControls;

namespace Dotnet.Controls
{
    public class HtmlEdit : TextBox
    {
        public HtmlEdit()
        {
            TextMode = TextBoxMode.MultiLine;
            Rows = 12;
            Columns = 80;
        }
    }
}
