// Stand-in for the third-party web control EeekSoft.Web.PopupWin (a small notice box in the
// corner of the page). Only the members the site calls: Title, Message (HTML), Visible.
// Renders a plain fixed-position box that a link closes.
using System.Web.UI;
using System.Web.UI.WebControls;

namespace EeekSoft.Web
{
    public class PopupWin : WebControl
    {
        public PopupWin() : base(HtmlTextWriterTag.Div) { }

        public string Title
        {
            get { return (string)ViewState["Title"] ?? ""; }
            set { ViewState["Title"] = value; }
        }

        public string Message
        {
            get { return (string)ViewState["Message"] ?? ""; }
            set { ViewState["Message"] = value; }
        }

        protected override void AddAttributesToRender(HtmlTextWriter writer)
        {
            writer.AddAttribute(HtmlTextWriterAttribute.Id, ClientID);
            writer.AddAttribute(HtmlTextWriterAttribute.Class, string.IsNullOrEmpty(CssClass) ? "popupwin" : CssClass);
            writer.AddStyleAttribute("position", "fixed");
            writer.AddStyleAttribute("right", "10px");
            writer.AddStyleAttribute("bottom", "10px");
            writer.AddStyleAttribute(HtmlTextWriterStyle.Width, Width.IsEmpty ? "260px" : Width.ToString());
            writer.AddStyleAttribute("border", "1px solid #888");
            writer.AddStyleAttribute(HtmlTextWriterStyle.BackgroundColor, "#ffffe8");
            writer.AddStyleAttribute(HtmlTextWriterStyle.ZIndex, "1000");
        }

        protected override void RenderContents(HtmlTextWriter writer)
        {
            writer.Write("<div class=\"popupwin-title\" style=\"background:#ddd;padding:3px\"><a href=\"#\" style=\"float:right\" onclick=\"document.getElementById('");
            writer.Write(ClientID);
            writer.Write("').style.display='none';return false;\">x</a>");
            writer.WriteEncodedText(Title);
            writer.Write("</div><div class=\"popupwin-message\" style=\"padding:6px\">");
            writer.Write(Message);
            writer.Write("</div>");
        }
    }
}
