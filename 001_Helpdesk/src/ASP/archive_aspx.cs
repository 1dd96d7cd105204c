/*
 * Builds the archive page, whose content inside the master page's ContentPlaceHolder1 is just the
 * list header user control followed by a line break. The first constructor call fills a static
 * list of the markup, master and user control files and their code files, and every later instance
 * reuses it. FrameworkInitialize sets the page options, registers the content template and
 * attaches that list. ProcessRequest hands each request to the base page.
 */
namespace ASP {
    using System.Web;
    using System.Web.Security;
    using System.Web.UI;
    using System.Web.UI.WebControls;
    using System.Web.UI.WebControls.WebParts;
    using System.Web.UI.HtmlControls;
    
    
    [global::System.Runtime.CompilerServices.CompilerGlobalScopeAttribute()]
    public class archive_aspx : global::Archive, System.Web.IHttpHandler {
        
        #pragma warning disable 1591
        
        /// <summary>
        /// Static, so the dependency list below is built only by the first instance and then shared
        /// by all instances in the application domain.
        /// </summary>
        private static bool @__initialized;
        
        private static object @__fileDependencies;
        
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        public archive_aspx() {
            string[] dependencies;
            this.AppRelativeVirtualPath = "~/Archive.aspx";
            if ((global::ASP.archive_aspx.@__initialized == false)) {
                dependencies = new string[6];
                dependencies[0] = "~/Archive.aspx";
                dependencies[1] = "~/Navigation.master";
                dependencies[2] = "~/Navigation.master.cs";
                dependencies[3] = "~/Archive.aspx.cs";
                dependencies[4] = "~/ListHeader.ascx";
                dependencies[5] = "~/ListHeader.ascx.cs";
                global::ASP.archive_aspx.@__fileDependencies = this.GetWrappedFileDependencies(dependencies);
                global::ASP.archive_aspx.@__initialized = true;
            }
            // ScriptTimeout is in seconds, so this allows about 347 days per request. It is set
            // for every request, not just the first.
            this.Server.ScriptTimeout = 30000000;
        }
        
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private global::ASP.listheader_ascx @__BuildControlListHeader1() {
            global::ASP.listheader_ascx @__ctrl;
            @__ctrl = new global::ASP.listheader_ascx();
            this.ListHeader1 = @__ctrl;
            // InitializeAsUserControl ties the header to this page before it joins the tree, so it
            // builds its own child controls.
            @__ctrl.InitializeAsUserControl(this.Page);
            @__ctrl.ID = "ListHeader1";
            return @__ctrl;
        }
        
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private void @__BuildControlContent1(System.Web.UI.Control __ctrl) {
            global::System.Web.UI.IParserAccessor __parser = ((global::System.Web.UI.IParserAccessor)(__ctrl));
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n  "));
            global::ASP.listheader_ascx @__ctrl1;
            @__ctrl1 = this.@__BuildControlListHeader1();
            __parser.AddParsedSubObject(@__ctrl1);
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("<br />\r\n"));
        }
        
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private void @__BuildControlTree(global::ASP.archive_aspx @__ctrl) {
            // The page title starts as an empty string.
            @__ctrl.Title = "";
            @__ctrl.MasterPageFile = "~/Navigation.master";
            @__ctrl.EnableEventValidation = false;
            @__ctrl.Theme = "Basic";
            @__ctrl.ViewStateEncryptionMode = System.Web.UI.ViewStateEncryptionMode.Never;
            this.InitializeCulture();
            // The master page builds this content later, so ListHeader1 stays null until then.
            this.AddContentTemplate("ContentPlaceHolder1", new System.Web.UI.CompiledTemplateBuilder(@__BuildControlContent1));
            System.Web.UI.IParserAccessor __parser = ((global::System.Web.UI.IParserAccessor)(@__ctrl));
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n\r\n"));
        }
        
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        protected override void FrameworkInitialize() {
            base.FrameworkInitialize();
            this.@__BuildControlTree(this);
            this.AddWrappedFileDependencies(global::ASP.archive_aspx.@__fileDependencies);
        }
        
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        public override int GetTypeHashCode() {
            // A fixed constant, the same for every instance of this page type. ASP.NET uses it
            // when building and checking view state.
            return 1148721894;
        }
        
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        public override void ProcessRequest(System.Web.HttpContext context) {
            base.ProcessRequest(context);
        }
        
        #pragma warning restore 1591
    }
}
