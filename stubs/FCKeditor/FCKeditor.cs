// Stand-in for the FCKeditor.Net control (FredCK.FCKeditorV2.FCKeditor), a rich text editor whose
// scripts are not to be had here. It renders a plain text area whose HTML text goes back to the
// server HTML-encoded in a hidden field (kept up to date as the user types), so that ASP.NET's
// request validation lets the markup through, as the editor's encoded output did.
using System;
using System.Collections.Specialized;
using System.Web.UI;
using System.Web.UI.WebControls;

namespace FredCK.FCKeditorV2
{
    [ParseChildren(false)]
    [ValidationProperty("Value")]
    public class FCKeditor : Control, IPostBackDataHandler
    {
        public string Value
        {
            get { return (string)ViewState["Value"] ?? ""; }
            set { ViewState["Value"] = value; }
        }

        /// <summary>Where the editor's own files would lie; kept for the callers, unused by the text area.</summary>
        public string BasePath { get; set; } = "/fckeditor/";

        public string ToolbarSet { get; set; } = "Default";

        public bool ToolbarStartExpanded { get; set; } = true;

        public Unit Width
        {
            get { object o = ViewState["Width"]; return o == null ? Unit.Percentage(100) : (Unit)o; }
            set { ViewState["Width"] = value; }
        }

        public Unit Height
        {
            get { object o = ViewState["Height"]; return o == null ? Unit.Pixel(200) : (Unit)o; }
            set { ViewState["Height"] = value; }
        }

        public event EventHandler TextChanged;

        protected override void AddParsedSubObject(object obj)
        {
            // Text written between the tags is the editor's first content.
            LiteralControl literal = obj as LiteralControl;
            if (literal != null)
                Value = Value + literal.Text;
        }

        protected override void OnPreRender(EventArgs e)
        {
            base.OnPreRender(e);
            if (Page != null)
                Page.RegisterRequiresPostBack(this);
        }

        protected override void Render(HtmlTextWriter writer)
        {
            string field = ClientID + "_Value";
            writer.AddAttribute(HtmlTextWriterAttribute.Type, "hidden");
            writer.AddAttribute(HtmlTextWriterAttribute.Id, field);
            writer.AddAttribute(HtmlTextWriterAttribute.Name, UniqueID);
            writer.AddAttribute(HtmlTextWriterAttribute.Value, Encode(Value));
            writer.RenderBeginTag(HtmlTextWriterTag.Input);
            writer.RenderEndTag();

            string encode = "var v=this.value.replace(/&/g,'&amp;').replace(/</g,'&lt;').replace(/>/g,'&gt;').replace(/\"/g,'&quot;');" +
                "document.getElementById('" + field + "').value=v;";
            writer.AddAttribute(HtmlTextWriterAttribute.Id, ClientID);
            writer.AddAttribute(HtmlTextWriterAttribute.Class, "fckeditor");
            writer.AddAttribute("oninput", encode);
            writer.AddAttribute(HtmlTextWriterAttribute.Onchange, encode);
            writer.AddStyleAttribute(HtmlTextWriterStyle.Width, Width.ToString());
            writer.AddStyleAttribute(HtmlTextWriterStyle.Height, Height.ToString());
            writer.RenderBeginTag(HtmlTextWriterTag.Textarea);
            writer.WriteEncodedText(Value);
            writer.RenderEndTag();
        }

        // the four characters the script in Render encodes, and nothing else (request validation
        // refuses "&#" and "<" followed by a letter, which this leaves out)
        private static string Encode(string s)
        {
            return s.Replace("&", "&amp;").Replace("<", "&lt;").Replace(">", "&gt;").Replace("\"", "&quot;");
        }

        private static string Decode(string s)
        {
            return s.Replace("&quot;", "\"").Replace("&gt;", ">").Replace("&lt;", "<").Replace("&amp;", "&");
        }

        bool IPostBackDataHandler.LoadPostData(string postDataKey, NameValueCollection postCollection)
        {
            string posted = postCollection[postDataKey];
            if (posted == null)
                return false;
            posted = Decode(posted);
            if (posted == Value)
                return false;
            Value = posted;
            return true;
        }

        void IPostBackDataHandler.RaisePostDataChangedEvent()
        {
            if (TextChanged != null)
                TextChanged(this, EventArgs.Empty);
        }
    }
}
