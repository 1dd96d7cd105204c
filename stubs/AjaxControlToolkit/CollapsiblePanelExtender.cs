// Stand-in for AjaxControlToolkit.CollapsiblePanelExtender: the expand/collapse controls show and
// hide the target panel, and the image control shows the matching image. The state ("true" when
// collapsed) goes back to the server in a hidden field, so a postback keeps what the user chose.
using System;
using System.Web.UI;

namespace AjaxControlToolkit
{
    [TargetControlType(typeof(Control))]
    public class CollapsiblePanelExtender : ExtenderControlBase
    {
        public string CollapseControlID { get; set; }

        public string ExpandControlID { get; set; }

        public bool Collapsed { get; set; }

        public string ImageControlID { get; set; }

        public string ExpandedImage { get; set; }

        public string CollapsedImage { get; set; }

        public bool SuppressPostBack { get; set; }

        /// <summary>"true" when the panel is collapsed, "false" when it is open.</summary>
        public string ClientState
        {
            get { return Collapsed ? "true" : "false"; }
            set
            {
                if (string.Equals(value, "true", StringComparison.OrdinalIgnoreCase))
                    Collapsed = true;
                else if (string.Equals(value, "false", StringComparison.OrdinalIgnoreCase))
                    Collapsed = false;
            }
        }

        private string StateField
        {
            get { return UniqueID + "_ClientState"; }
        }

        protected override void OnLoad(EventArgs e)
        {
            base.OnLoad(e);
            if (Page != null && Page.IsPostBack)
            {
                string posted = Page.Request.Form[StateField];
                if (posted != null)
                    ClientState = posted;
            }
        }

        protected override void Render(HtmlTextWriter writer)
        {
            if (!Visible)
                return;
            writer.AddAttribute(HtmlTextWriterAttribute.Type, "hidden");
            writer.AddAttribute(HtmlTextWriterAttribute.Id, ClientID + "_ClientState");
            writer.AddAttribute(HtmlTextWriterAttribute.Name, StateField);
            writer.AddAttribute(HtmlTextWriterAttribute.Value, ClientState);
            writer.RenderBeginTag(HtmlTextWriterTag.Input);
            writer.RenderEndTag();
            base.Render(writer);
        }

        private string Url(string s)
        {
            return string.IsNullOrEmpty(s) ? null : ResolveClientUrl(s);
        }

        protected override string BuildScript()
        {
            // The panel is hidden at once with display none, whereas the toolkit animates its size
            // down to CollapsedSize; ExpandDirection, AutoCollapse, AutoExpand and the text label
            // settings have no counterpart in this stub.
            string s = "var t=document.getElementById(" + Js(ClientIdOf(TargetControlID)) + ");if(!t)return;" +
                "var c=document.getElementById(" + Js(ClientIdOf(CollapseControlID)) + ")," +
                "x=document.getElementById(" + Js(ClientIdOf(ExpandControlID)) + ")," +
                "i=document.getElementById(" + Js(ClientIdOf(ImageControlID)) + ");" +
                "var ei=" + Js(Url(ExpandedImage)) + ",ci=" + Js(Url(CollapsedImage)) + ";" +
                "var st=document.getElementById(" + Js(ClientID + "_ClientState") + ");" +
                "function set(col){t.style.display=col?'none':'';if(st)st.value=col?'true':'false';if(i){var u=col?ci:ei;if(u)i.src=u;}}" +
                "set(" + (Collapsed ? "true" : "false") + ");" +
                "function h(col){return function(e){" + (SuppressPostBack ? "if(e)e.preventDefault();" : "") +
                "set(col===null?t.style.display!=='none':col);" + (SuppressPostBack ? "return false;" : "") + "};}" +
                "if(c&&x&&c===x){c.addEventListener('click',h(null));}else{if(c)c.addEventListener('click',h(true));if(x)x.addEventListener('click',h(false));}";
            return OnLoad(s);
        }
    }
}
