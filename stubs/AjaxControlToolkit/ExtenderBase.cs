// Stand-in for the AjaxControlToolkit library (its extender controls). The real toolkit is not
// served by any registry; these controls render plain HTML and a few lines of script instead of
// the toolkit's client framework, and need no ScriptManager.
using System;
using System.Collections.Generic;
using System.Web.UI;

namespace AjaxControlToolkit
{
    /// <summary>Common base of the stand-in extenders: finds the controls they are tied to by ID
    /// and writes their script without the ASP.NET AJAX script machinery.</summary>
    public abstract class ExtenderControlBase : ExtenderControl
    {
        /// <summary>A disabled extender gives its target no behaviour (no script is written).</summary>
        public bool Enabled { get; set; } = true;

        protected override IEnumerable<ScriptDescriptor> GetScriptDescriptors(Control targetControl)
        {
            return new ScriptDescriptor[0];
        }

        protected override IEnumerable<ScriptReference> GetScriptReferences()
        {
            return new ScriptReference[0];
        }

        // The base class registers itself with a ScriptManager here; the stand-in does not need one.
        protected override void OnPreRender(EventArgs e)
        {
        }

        protected override void Render(HtmlTextWriter writer)
        {
            if (!Visible || !Enabled)
                return;
            string script = BuildScript();
            if (!string.IsNullOrEmpty(script))
            {
                writer.Write("<script type=\"text/javascript\">//<![CDATA[\n(function(){");
                writer.Write(script);
                writer.Write("})();\n//]]></script>");
            }
        }

        /// <summary>The script that gives the target its behaviour once the page is loaded.</summary>
        protected abstract string BuildScript();

        /// <summary>Finds a control by ID in this control's naming containers, the innermost first.</summary>
        public Control FindTarget(string id)
        {
            if (string.IsNullOrEmpty(id))
                return null;
            for (Control c = NamingContainer; c != null; c = c.NamingContainer)
            {
                Control found = c.FindControl(id);
                if (found != null)
                    return found;
                if (c == Page)
                    break;
            }
            return Page != null ? FindDeep(Page, id) : null;
        }

        private static Control FindDeep(Control root, string id)
        {
            foreach (Control c in root.Controls)
            {
                if (c.ID == id)
                    return c;
                Control found = FindDeep(c, id);
                if (found != null)
                    return found;
            }
            return null;
        }

        /// <summary>The client ID of the control with the given server ID, or the ID itself.</summary>
        protected string ClientIdOf(string id)
        {
            Control c = FindTarget(id);
            return c != null ? c.ClientID : id;
        }

        protected static string Js(string s)
        {
            if (s == null)
                return "null";
            return "'" + s.Replace("\\", "\\\\").Replace("'", "\\'").Replace("\r", "\\r").Replace("\n", "\\n").Replace("</", "<\\/") + "'";
        }

        /// <summary>Script text that runs after the page's elements exist.</summary>
        protected static string OnLoad(string body)
        {
            return "var f=function(){" + body + "};if(document.readyState==='loading'){document.addEventListener('DOMContentLoaded',f);}else{f();}";
        }
    }
}
