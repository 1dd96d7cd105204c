// Stand-in for AjaxControlToolkit.TabContainer and TabPanel: a row of tab headers over the panels;
// a click shows one panel and hides the others, and the chosen tab is posted back with the page.
using System;
using System.Collections.Generic;
using System.Collections.Specialized;
using System.ComponentModel;
using System.Globalization;
using System.Web.UI;
using System.Web.UI.WebControls;

namespace AjaxControlToolkit
{
    [ParseChildren(false)]
    [PersistChildren(true)]
    public class TabContainer : WebControl, IPostBackDataHandler
    {
        public TabContainer()
            : base(HtmlTextWriterTag.Div)
        {
        }

        public int ActiveTabIndex
        {
            get { object o = ViewState["ActiveTabIndex"]; return o == null ? 0 : (int)o; }
            set { ViewState["ActiveTabIndex"] = value; }
        }

        public IList<TabPanel> Tabs
        {
            get
            {
                List<TabPanel> tabs = new List<TabPanel>();
                foreach (Control c in Controls)
                {
                    TabPanel tab = c as TabPanel;
                    if (tab != null)
                        tabs.Add(tab);
                }
                return tabs;
            }
        }

        public TabPanel ActiveTab
        {
            get
            {
                IList<TabPanel> tabs = Tabs;
                int n = ActiveTabIndex;
                return n >= 0 && n < tabs.Count ? tabs[n] : null;
            }
            set
            {
                int n = Tabs.IndexOf(value);
                if (n >= 0)
                    ActiveTabIndex = n;
            }
        }

        protected override void AddParsedSubObject(object obj)
        {
            // Only the panels count; the white space between them is dropped.
            if (obj is TabPanel)
                Controls.Add((Control)obj);
        }

        protected override void OnPreRender(EventArgs e)
        {
            base.OnPreRender(e);
            if (Page != null)
                Page.RegisterRequiresPostBack(this);
        }

        protected override void RenderContents(HtmlTextWriter writer)
        {
            IList<TabPanel> tabs = Tabs;
            int active = ActiveTabIndex;
            if (active < 0 || active >= tabs.Count || !tabs[active].Visible)
            {
                active = -1;
                for (int i = 0; i < tabs.Count && active < 0; i++)
                    if (tabs[i].Visible)
                        active = i;
            }
            string field = ClientID + "_ActiveTabIndex";
            writer.AddAttribute(HtmlTextWriterAttribute.Type, "hidden");
            writer.AddAttribute(HtmlTextWriterAttribute.Id, field);
            writer.AddAttribute(HtmlTextWriterAttribute.Name, UniqueID);
            writer.AddAttribute(HtmlTextWriterAttribute.Value, active.ToString(CultureInfo.InvariantCulture));
            writer.RenderBeginTag(HtmlTextWriterTag.Input);
            writer.RenderEndTag();

            writer.AddAttribute(HtmlTextWriterAttribute.Class, "ajax__tab_header");
            writer.RenderBeginTag(HtmlTextWriterTag.Div);
            for (int i = 0; i < tabs.Count; i++)
            {
                if (!tabs[i].Visible)
                    continue;
                writer.AddAttribute(HtmlTextWriterAttribute.Id, tabs[i].ClientID + "_tab");
                // Each header here is one anchor with inline styles; the toolkit nests it in
                // ajax__tab_outer and ajax__tab_inner spans and puts ajax__tab_active on the outer
                // one, so CSS aimed at those spans finds nothing here.
                writer.AddAttribute(HtmlTextWriterAttribute.Class, i == active ? "ajax__tab_tab ajax__tab_active" : "ajax__tab_tab");
                writer.AddAttribute(HtmlTextWriterAttribute.Href, "#");
                writer.AddAttribute(HtmlTextWriterAttribute.Onclick, "return " + ClientID + "_show(" + i + ");");
                writer.AddStyleAttribute("margin-right", "4px");
                writer.AddStyleAttribute("padding", "2px 8px");
                writer.AddStyleAttribute("border", "1px solid #999");
                writer.AddStyleAttribute("font-weight", i == active ? "bold" : "normal");
                writer.RenderBeginTag(HtmlTextWriterTag.A);
                writer.WriteEncodedText(tabs[i].HeaderText ?? "");
                writer.RenderEndTag();
            }
            writer.RenderEndTag();

            writer.AddAttribute(HtmlTextWriterAttribute.Class, "ajax__tab_body");
            writer.RenderBeginTag(HtmlTextWriterTag.Div);
            for (int i = 0; i < tabs.Count; i++)
            {
                tabs[i].Shown = i == active;
                tabs[i].RenderControl(writer);
            }
            writer.RenderEndTag();

            writer.Write("<script type=\"text/javascript\">function " + ClientID + "_show(n){var ids=[");
            for (int i = 0; i < tabs.Count; i++)
                writer.Write((i > 0 ? "," : "") + "'" + tabs[i].ClientID + "'");
            writer.Write("];for(var i=0;i<ids.length;i++){var p=document.getElementById(ids[i]),t=document.getElementById(ids[i]+'_tab');" +
                "if(p)p.style.display=i==n?'':'none';if(t)t.style.fontWeight=i==n?'bold':'normal';}" +
                "document.getElementById('" + field + "').value=n;return false;}</script>");
        }

        bool IPostBackDataHandler.LoadPostData(string postDataKey, NameValueCollection postCollection)
        {
            int n;
            if (int.TryParse(postCollection[postDataKey], NumberStyles.Integer, CultureInfo.InvariantCulture, out n) && n >= 0 && n != ActiveTabIndex)
            {
                ActiveTabIndex = n;
                return true;
            }
            return false;
        }

        /// <summary>
        /// Nothing is raised when the posted tab differs from the stored one; the toolkit's
        /// TabContainer raises an ActiveTabChanged event instead.
        /// </summary>
        void IPostBackDataHandler.RaisePostDataChangedEvent()
        {
        }
    }

    [ParseChildren(true)]
    [PersistChildren(false)]
    public class TabPanel : WebControl
    {
        private ITemplate m_contentTemplate;
        private bool m_bInstantiated;

        public TabPanel()
            : base(HtmlTextWriterTag.Div)
        {
        }

        /// <summary>
        /// Only this plain text heads the tab here; the toolkit's TabPanel can also take a
        /// HeaderTemplate.
        /// </summary>
        public string HeaderText
        {
            get { return (string)ViewState["HeaderText"]; }
            set { ViewState["HeaderText"] = value; }
        }

        [Browsable(false)]
        [PersistenceMode(PersistenceMode.InnerProperty)]
        [TemplateInstance(TemplateInstance.Single)]
        public ITemplate ContentTemplate
        {
            get { return m_contentTemplate; }
            set { m_contentTemplate = value; }
        }

        /// <summary>Set by the container while rendering: whether this panel is the one shown.</summary>
        internal bool Shown { get; set; } = true;

        protected override void OnInit(EventArgs e)
        {
            if (m_contentTemplate != null && !m_bInstantiated)
            {
                m_bInstantiated = true;
                m_contentTemplate.InstantiateIn(this);
            }
            base.OnInit(e);
        }

        protected override void AddAttributesToRender(HtmlTextWriter writer)
        {
            if (ID == null)
                writer.AddAttribute(HtmlTextWriterAttribute.Id, ClientID);
            if (!Shown)
                writer.AddStyleAttribute(HtmlTextWriterStyle.Display, "none");
            base.AddAttributesToRender(writer);
        }
    }
}
