// Stand-in for AjaxControlToolkit.CollapsiblePanelExtender: the expand/collapse controls show and
// hide the target panel, and the image control shows the matching image.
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

        private string Url(string s)
        {
            return string.IsNullOrEmpty(s) ? null : ResolveClientUrl(s);
        }

        protected override string BuildScript()
        {
            string s = "var t=document.getElementById(" + Js(ClientIdOf(TargetControlID)) + ");if(!t)return;" +
                "var c=document.getElementById(" + Js(ClientIdOf(CollapseControlID)) + ")," +
                "x=document.getElementById(" + Js(ClientIdOf(ExpandControlID)) + ")," +
                "i=document.getElementById(" + Js(ClientIdOf(ImageControlID)) + ");" +
                "var ei=" + Js(Url(ExpandedImage)) + ",ci=" + Js(Url(CollapsedImage)) + ";" +
                "function set(col){t.style.display=col?'none':'';if(i){var u=col?ci:ei;if(u)i.src=u;}}" +
                "set(" + (Collapsed ? "true" : "false") + ");" +
                "function h(col){return function(e){" + (SuppressPostBack ? "if(e)e.preventDefault();" : "") +
                "set(col===null?t.style.display!=='none':col);" + (SuppressPostBack ? "return false;" : "") + "};}" +
                "if(c&&x&&c===x){c.addEventListener('click',h(null));}else{if(c)c.addEventListener('click',h(true));if(x)x.addEventListener('click',h(false));}";
            return OnLoad(s);
        }
    }
}
