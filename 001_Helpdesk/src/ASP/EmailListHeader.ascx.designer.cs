namespace ASP
{
    
    
    [System.Runtime.CompilerServices.CompilerGlobalScopeAttribute()]
    public class emaillistheader_ascx : EmailListHeader
    {
        
        private static bool __initialized;
        
        private static object __stringResource;
        
        [System.Diagnostics.DebuggerNonUserCodeAttribute()]
        public emaillistheader_ascx()
        {
            this.AppRelativeVirtualPath = "~/EmailListHeader.ascx";
            if ((global::ASP.emaillistheader_ascx.__initialized == false))
            {
                global::ASP.emaillistheader_ascx.__stringResource = this.ReadStringResource();
                global::ASP.emaillistheader_ascx.__initialized = true;
            }
        }
        
        [System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.HtmlControls.HtmlAnchor __BuildControlNewLink()
        {
            System.Web.UI.HtmlControls.HtmlAnchor @__ctrl;
            @__ctrl = new System.Web.UI.HtmlControls.HtmlAnchor();
            this.NewLink = @__ctrl;
            @__ctrl.ID = "NewLink";
            @__ctrl.HRef = "EmailList.aspx?Type=New";
            System.Web.UI.IParserAccessor @__parser = ((System.Web.UI.IParserAccessor)(@__ctrl));

            @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl("New"));
            return @__ctrl;
        }
        
        [System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.HtmlControls.HtmlAnchor __BuildControlReceivedLink()
        {
            System.Web.UI.HtmlControls.HtmlAnchor @__ctrl;
            @__ctrl = new System.Web.UI.HtmlControls.HtmlAnchor();
            this.ReceivedLink = @__ctrl;
            @__ctrl.ID = "ReceivedLink";
            @__ctrl.HRef = "EmailList.aspx?Type=Received";
            System.Web.UI.IParserAccessor @__parser = ((System.Web.UI.IParserAccessor)(@__ctrl));

            @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl("Received"));
            return @__ctrl;
        }
        
        [System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.HtmlControls.HtmlAnchor __BuildControlSentLink()
        {
            System.Web.UI.HtmlControls.HtmlAnchor @__ctrl;
            @__ctrl = new System.Web.UI.HtmlControls.HtmlAnchor();
            this.SentLink = @__ctrl;
            @__ctrl.ID = "SentLink";
            @__ctrl.HRef = "EmailList.aspx?Type=Sent";
            System.Web.UI.IParserAccessor @__parser = ((System.Web.UI.IParserAccessor)(@__ctrl));

            @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl("Sent"));
            return @__ctrl;
        }
        
        [System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.HtmlControls.HtmlAnchor __BuildControlAllLink()
        {
            System.Web.UI.HtmlControls.HtmlAnchor @__ctrl;
            @__ctrl = new System.Web.UI.HtmlControls.HtmlAnchor();
            this.AllLink = @__ctrl;
            @__ctrl.ID = "AllLink";
            @__ctrl.HRef = "EmailList.aspx";
            System.Web.UI.IParserAccessor @__parser = ((System.Web.UI.IParserAccessor)(@__ctrl));

            @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl("All"));
            return @__ctrl;
        }
        
        [System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.HtmlControls.HtmlAnchor __BuildControlDraftsLink()
        {
            System.Web.UI.HtmlControls.HtmlAnchor @__ctrl;
            @__ctrl = new System.Web.UI.HtmlControls.HtmlAnchor();
            this.DraftsLink = @__ctrl;
            @__ctrl.ID = "DraftsLink";
            @__ctrl.HRef = "EmailList.aspx?Type=Drafts";
            System.Web.UI.IParserAccessor @__parser = ((System.Web.UI.IParserAccessor)(@__ctrl));

            @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl("Drafts"));
            return @__ctrl;
        }
        
        [System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private void __BuildControlTree(global::ASP.emaillistheader_ascx @__ctrl)
        {
            System.Web.UI.IParserAccessor @__parser = ((System.Web.UI.IParserAccessor)(@__ctrl));

            @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n<table width=\"100%\" border=\"0\" cellspacing=\"0\" cellpadding=\"0\"> \r\n\t<" +
                        "tr>\r\n\t\t<td>\r\n      <img src=\"Images/Link.gif\"/>"));

            @__parser.AddParsedSubObject(__BuildControlNewLink());

            @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n\t\t\t<img src=\"Images/Link.gif\"/>"));

            @__parser.AddParsedSubObject(__BuildControlReceivedLink());

            @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl(" \r\n\t\t\t<img src=\"Images/Link.gif\"/>"));

            @__parser.AddParsedSubObject(__BuildControlSentLink());

            @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n\t\t\t<img src=\"Images/Link.gif\"/>"));

            @__parser.AddParsedSubObject(__BuildControlAllLink());

            @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n\t\t\t<img src=\"Images/Link.gif\"/>"));

            @__parser.AddParsedSubObject(__BuildControlDraftsLink());

            @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n\t\t</td> \r\n\t</tr>\r\n</table>"));
        }
        
        [System.Diagnostics.DebuggerNonUserCodeAttribute()]
        protected override void FrameworkInitialize()
        {
            base.FrameworkInitialize();
            this.SetStringResourcePointer(global::ASP.emaillistheader_ascx.__stringResource, 0);
            __BuildControlTree(this);
        }
    }
}
