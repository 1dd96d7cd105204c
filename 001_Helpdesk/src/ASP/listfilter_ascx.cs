/*
 * Builds the filter control's own layout in code instead of from markup. A clickable header panel
 * holds the bold localized "Filter" label, a non-breaking space and an empty value label, and is
 * followed by an empty controls panel. An AjaxControlToolkit CollapsiblePanelExtender lets clicks
 * on the header open and close the controls panel. Each new control is also stored in an inherited
 * field, so the base ListFilter code can reach it directly.
 */
namespace ASP {
    using System.Web.UI;
    using System.Web.UI.WebControls;

    /// <summary>
    /// Control class for ~/ListFilter.ascx: a header line (the word "Filter" and the active filter)
    /// that opens and closes the panel into which ListFilter.CreateControls puts the filter fields.
    /// </summary>
    public class listfilter_ascx : global::ListFilter {

        public listfilter_ascx() {
            this.AppRelativeVirtualPath = "~/ListFilter.ascx";
        }

        private void @__BuildControlTree(listfilter_ascx @__ctrl) {
            IParserAccessor @__parser = ((IParserAccessor)(@__ctrl));

            Panel header = new Panel();
            // Storing the panel in the inherited field is what lets base-class code use it later
            // without a FindControl lookup; the same holds for each control below.
            this.PanelHeader = header;
            header.TemplateControl = this;
            header.ID = "PanelHeader";
            header.Style["cursor"] = "pointer";
            Label filter = new Label();
            this.LabelFilter = filter;
            filter.TemplateControl = this;
            filter.ID = "LabelFilter";
            filter.Font.Bold = true;
            // Reads key "Filter" from the global "Resource" file using the current UI culture; a
            // missing entry turns into an empty string through Convert.ToString.
            filter.Text = System.Convert.ToString(this.GetGlobalResourceObject("Resource", "Filter"), System.Globalization.CultureInfo.CurrentCulture);
            ((IParserAccessor)header).AddParsedSubObject(filter);
            ((IParserAccessor)header).AddParsedSubObject(new LiteralControl("&nbsp;"));
            Label value = new Label();
            this.LabelValue = value;
            value.TemplateControl = this;
            value.ID = "LabelValue";
            ((IParserAccessor)header).AddParsedSubObject(value);
            // The header is added to this control only after its three children are in place, so
            // they render in order: label, space, value.
            @__parser.AddParsedSubObject(header);

            Panel controls = new Panel();
            this.PanelControls = controls;
            controls.TemplateControl = this;
            controls.ID = "PanelControls";
            @__parser.AddParsedSubObject(controls);

            global::AjaxControlToolkit.CollapsiblePanelExtender cpe = new global::AjaxControlToolkit.CollapsiblePanelExtender();
            this.CollapsiblePanelExtender1 = cpe;
            cpe.ID = "CollapsiblePanelExtender1";
            // These are the ID strings set above, not references, so renaming PanelControls or
            // PanelHeader means changing these three properties as well.
            cpe.TargetControlID = "PanelControls";
            cpe.ExpandControlID = "PanelHeader";
            cpe.CollapseControlID = "PanelHeader";
            // The filter fields start open; the same header both expands and collapses them.
            cpe.Collapsed = false;
            @__parser.AddParsedSubObject(cpe);
        }

        protected override void FrameworkInitialize() {
            // Base initialization runs first, then the tree is built, so the fields are set before
            // Page_Load code such as ListFilter.CreateControls runs.
            base.FrameworkInitialize();
            this.@__BuildControlTree(this);
        }
    }
}
