/*
 * Builds the child controls of the ListColumns user control: a bold caption label, an image
 * button, a hidden popup panel holding an OK button and an empty PanelControls container, and a
 * PopupControlExtender that opens that panel from the image. FrameworkInitialize first runs the
 * base setup, then points string resources at the shared resource read in the constructor, then
 * calls __BuildControlTree. That method calls one builder per control and adds the results in
 * render order, with whitespace literals between them. Each builder also stores its control in the
 * matching inherited field, so the ListColumns base class, including Button_OK_Click, can use it.
 * The extender finds the image and the panel only by their ID strings, so those IDs must stay in
 * step.
 */
namespace ASP
{
    using AjaxControlToolkit;
    using System;
    using System.CodeDom.Compiler;
    using System.Diagnostics;
    using System.Drawing;
    using System.Globalization;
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
    public class listcolumns_ascx : ListColumns
    {
        /// <summary>
        /// These statics are shared by every instance: the first instance built reads the string
        /// resource, and later instances reuse it.
        /// </summary>
        private static bool __initialized;
        private static object __stringResource;

        [DebuggerNonUserCode]
        public listcolumns_ascx()
        {
            // Tells the framework which markup file this control stands for, so relative paths
            // resolve against it.
            base.AppRelativeVirtualPath = "~/ListColumns.ascx";
            if (!__initialized)
            {
                // Read once per application domain rather than on every construction;
                // FrameworkInitialize later hands this object to SetStringResourcePointer.
                __stringResource = base.ReadStringResource();
                __initialized = true;
            }
        }

        [DebuggerNonUserCode]
        private Label __BuildControlLabelColumns()
        {
            Label target = new Label();
            this.LabelColumns = target;
            target.ApplyStyleSheetSkin(this.Page);
            // Page theme skins are not applied to this label, so the bold font and fixed colour
            // set below stay as written.
            target.EnableTheming = false;
            target.Font.Bold = true;
            target.ForeColor = Color.FromArgb(0x81, 0, 0);
            target.ID = "LabelColumns";
            // The caption comes from the global "Resource" file under key "Columns", using the
            // current UI culture; the tooltip uses the same key as the image button's tooltip.
            target.Text = Convert.ToString(base.GetGlobalResourceObject("Resource", "Columns"), CultureInfo.CurrentCulture);
            target.ToolTip = Convert.ToString(base.GetGlobalResourceObject("Resource", "ToolTip_ListColumns"), CultureInfo.CurrentCulture);
            return target;
        }

        [DebuggerNonUserCode]
        private ImageButton __BuildControlImageColumns()
        {
            ImageButton target = new ImageButton();
            this.ImageColumns = target;
            target.ApplyStyleSheetSkin(this.Page);
            target.ID = "ImageColumns";
            target.ImageUrl = "~/images/Columns.gif";
            // Cancels the browser postback, so a click on the image only opens the popup through
            // the extender.
            target.OnClientClick = "return false;";
            target.ToolTip = Convert.ToString(base.GetGlobalResourceObject("Resource", "ToolTip_ListColumns"), CultureInfo.CurrentCulture);
            return target;
        }

        [DebuggerNonUserCode]
        private Button __BuildControlButton_OK()
        {
            Button target = new Button();
            this.Button_OK = target;
            target.ApplyStyleSheetSkin(this.Page);
            // Renders as a plain button that posts back through script, so pressing Enter in the
            // form does not fire it, while its server Click event still runs.
            target.UseSubmitBehavior = false;
            target.ID = "Button_OK";
            target.Text = Convert.ToString(base.GetGlobalResourceObject("Resource", "OK"), CultureInfo.CurrentCulture);
            // Wires the click to the handler in the ListColumns base class.
            target.Click += new EventHandler(this.Button_OK_Click);
            return target;
        }

        [DebuggerNonUserCode]
        private Panel __BuildControlPanelControls()
        {
            Panel target = new Panel();
            this.PanelControls = target;
            target.ApplyStyleSheetSkin(this.Page);
            target.ID = "PanelControls";
            IParserAccessor accessor = target;
            // Holds only whitespace here, so anything it shows is added to it after this tree is
            // built.
            accessor.AddParsedSubObject(new LiteralControl("\r\n      "));
            return target;
        }

        [DebuggerNonUserCode]
        private Panel __BuildControlpnlColumns()
        {
            Panel target = new Panel();
            this.pnlColumns = target;
            target.ApplyStyleSheetSkin(this.Page);
            target.BorderWidth = new Unit(1.0, UnitType.Pixel);
            target.ID = "pnlColumns";
            // Written as a raw style attribute so the panel starts hidden until the extender shows
            // it; the high z-index keeps the popup above neighbouring content.
            target.Attributes["style"] = "display:none;z-index:999";
            IParserAccessor accessor = target;
            // This literal opens a table and cell, the OK button and PanelControls are placed
            // inside it, and the literal added after them closes it, so the order of these adds
            // must be kept.
            accessor.AddParsedSubObject(new LiteralControl("\r\n<table bgcolor=\"gainsboro\">\r\n  <tr>\r\n    <td align=left background=\"Images/tree_back.gif\" bordercolor=\"#AAAAAA\" bordercolorlight=\"#AAAAAA\" bordercolordark=\"#AAAAAA\" style=\"vertical-align: top;border: 1px solid #808080;\">\r\n      <div align=right>"));
            Button target2 = this.__BuildControlButton_OK();
            accessor.AddParsedSubObject(target2);
            accessor.AddParsedSubObject(new LiteralControl("<br /></div>\r\n      "));
            Panel panel2 = this.__BuildControlPanelControls();
            accessor.AddParsedSubObject(panel2);
            accessor.AddParsedSubObject(new LiteralControl("\r\n    </td>\r\n  </tr>\r\n</table>\r\n"));
            return target;
        }

        [DebuggerNonUserCode]
        private PopupControlExtender __BuildControlpopupextColumns()
        {
            PopupControlExtender target = new PopupControlExtender();
            this.popupextColumns = target;
            target.ApplyStyleSheetSkin(this.Page);
            target.ID = "popupextColumns";
            // These two IDs must equal the IDs given to the image button and pnlColumns, or the
            // extender cannot find its target and popup.
            target.TargetControlID = "ImageColumns";
            target.PopupControlID = "pnlColumns";
            target.Position = PopupControlPopupPosition.Right;
            // When Commit is called on the extender, the committed value is written to this
            // property of the target control.
            target.CommitProperty = "value";
            return target;
        }

        [DebuggerNonUserCode]
        private void __BuildControlTree(listcolumns_ascx __ctrl)
        {
            // The order of these adds is the order in which the children render.
            Label item = this.__BuildControlLabelColumns();
            IParserAccessor accessor = __ctrl;
            accessor.AddParsedSubObject(item);
            accessor.AddParsedSubObject(new LiteralControl("\r\n"));
            ImageButton button2 = this.__BuildControlImageColumns();
            accessor.AddParsedSubObject(button2);
            accessor.AddParsedSubObject(new LiteralControl("\r\n\r\n"));
            Panel panel = this.__BuildControlpnlColumns();
            accessor.AddParsedSubObject(panel);
            accessor.AddParsedSubObject(new LiteralControl("\r\n"));
            PopupControlExtender extender = this.__BuildControlpopupextColumns();
            accessor.AddParsedSubObject(extender);
            accessor.AddParsedSubObject(new LiteralControl("\r\n"));
        }

        [DebuggerNonUserCode]
        protected override void FrameworkInitialize()
        {
            // Base setup runs first, then the string resource is attached, then the children are
            // built; the literal content depends on the resource being attached first.
            base.FrameworkInitialize();
            base.SetStringResourcePointer(__stringResource, 0);
            this.__BuildControlTree(this);
        }
    }
}
