namespace ASP
{
    using System.CodeDom.Compiler;
    using System.Diagnostics;
    using System.Resources;
    using System.Runtime.CompilerServices;
    using System.Web;
    using System.Web.Caching;
    using System.Web.Profile;
    using System.Web.Security;
    using System.Web.SessionState;
    using System.Web.UI;
    using System.Web.UI.HtmlControls;
    using System.Web.UI.WebControls;
    using System.Web.UI.WebControls.WebParts;

    [CompilerGlobalScope]
    public class myfileupload_ascx : MyFileUpload
    {
        private static bool __initialized;
        private static object __stringResource;

        [DebuggerNonUserCode]
        public myfileupload_ascx()
        {
            base.AppRelativeVirtualPath = "~/MyFileUpload.ascx";
            if (!__initialized)
            {
                __stringResource = base.ReadStringResource();
                __initialized = true;
            }
        }

        [DebuggerNonUserCode]
        private FileUpload __BuildControlFileUpload_Attachment()
        {
            FileUpload target = new FileUpload();
            this.FileUpload_Attachment = target;
            target.ApplyStyleSheetSkin(this.Page);
            target.ID = "FileUpload_Attachment";
            return target;
        }

        [DebuggerNonUserCode]
        private void __BuildControlTree(myfileupload_ascx __ctrl)
        {
            FileUpload item = this.__BuildControlFileUpload_Attachment();
            IParserAccessor accessor = __ctrl;
            accessor.AddParsedSubObject(item);
            accessor.AddParsedSubObject(new LiteralControl("\r\n"));
        }

        [DebuggerNonUserCode]
        protected override void FrameworkInitialize()
        {
            base.FrameworkInitialize();
            base.SetStringResourcePointer(__stringResource, 0);
            this.__BuildControlTree(this);
        }
    }
}
