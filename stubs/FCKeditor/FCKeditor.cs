// Stand-in for the FCKeditor.Net control (FredCK.FCKeditorV2.FCKeditor), a rich text editor whose
// scripts are not to be had here. It renders a plain text area that posts its HTML text back.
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
            writer.AddAttribute(HtmlTextWriterAttribute.Id, ClientID);
            writer.AddAttribute(HtmlTextWriterAttribute.Name, UniqueID);
            writer.AddAttribute(HtmlTextWriterAttribute.Class, "fckeditor");
            writer.AddStyleAttribute(HtmlTextWriterStyle.Width, Width.ToString());
            writer.AddStyleAttribute(HtmlTextWriterStyle.Height, Height.ToString());
            writer.RenderBeginTag(HtmlTextWriterTag.Textarea);
            writer.WriteEncodedText(Value);
            writer.RenderEndTag();
        }

        bool IPostBackDataHandler.LoadPostData(string postDataKey, NameValueCollection postCollection)
        {
            string posted = postCollection[postDataKey];
            if (posted == null || posted == Value)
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
