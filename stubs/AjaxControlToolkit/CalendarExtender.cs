// Stand-in for AjaxControlToolkit.CalendarExtender: a date picker for a text box. It adds a hidden
// browser date input; the popup button opens it and the picked date is written into the text box
// in the extender's Format.
using System.Web.UI;

namespace AjaxControlToolkit
{
    [TargetControlType(typeof(Control))]
    public class CalendarExtender : ExtenderControlBase
    {
        public string Format { get; set; } = "d";

        public string PopupButtonID { get; set; }

        protected override string BuildScript()
        {
            string target = ClientIdOf(TargetControlID);
            string button = string.IsNullOrEmpty(PopupButtonID) ? null : ClientIdOf(PopupButtonID);
            // This stub resolves "d" with the server culture and fills in only the yyyy, yy, MM,
            // M, dd and d parts of the format, while the toolkit's client script applies the whole
            // format pattern.
            string format = Format == "d" || string.IsNullOrEmpty(Format)
                ? System.Globalization.CultureInfo.CurrentCulture.DateTimeFormat.ShortDatePattern
                : Format;
            return OnLoad(
                "var t=document.getElementById(" + Js(target) + ");if(!t)return;" +
                "var p=document.createElement('input');p.type='date';p.style.cssText='position:absolute;opacity:0;width:1px;height:1px;border:0;padding:0';" +
                "t.parentNode.insertBefore(p,t.nextSibling);" +
                "var fmt=" + Js(format) + ";" +
                "function pad(n,l){n=String(n);while(n.length<l)n='0'+n;return n;}" +
                "p.addEventListener('change',function(){if(!p.value)return;var a=p.value.split('-');" +
                "var y=a[0],m=a[1],d=a[2];" +
                "t.value=fmt.replace(/yyyy|yy|MM|M|dd|d/g,function(k){switch(k){case 'yyyy':return y;case 'yy':return y.substr(2);" +
                "case 'MM':return pad(+m,2);case 'M':return String(+m);case 'dd':return pad(+d,2);default:return String(+d);}});" +
                "if(t.onchange)t.onchange();});" +
                "function open(e){if(e)e.preventDefault();try{if(p.showPicker){p.showPicker();return false;}}catch(x){}p.focus();p.click();return false;}" +
                (button != null
                    ? "var b=document.getElementById(" + Js(button) + ");if(b){b.onclick=open;}"
                    : "t.addEventListener('focus',function(){open();});"));
        }
    }
}
