// Stand-in for AjaxControlToolkit.TextBoxWatermarkExtender: shows the watermark text as the text
// box's placeholder.
using System.Web.UI;

namespace AjaxControlToolkit
{
    [TargetControlType(typeof(Control))]
    public class TextBoxWatermarkExtender : ExtenderControlBase
    {
        public string WatermarkText { get; set; }

        public string WatermarkCssClass { get; set; }

        protected override string BuildScript()
        {
            if (string.IsNullOrEmpty(WatermarkText))
                return null;
            // WatermarkCssClass is ignored here; the toolkit writes the watermark text into the
            // empty box and styles it with that class, where this stub only sets the placeholder.
            return OnLoad("var t=document.getElementById(" + Js(ClientIdOf(TargetControlID)) + ");if(t){t.placeholder=" + Js(WatermarkText) + ";}");
        }
    }
}
