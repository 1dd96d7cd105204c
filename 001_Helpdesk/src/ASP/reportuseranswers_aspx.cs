/*
 * Builds the report page's controls: a header user control, a hidden command field, two
 * ObjectDataSource controls, month and user drop-down lists, and an UpdatePanel holding two paged
 * grids and two charts. ObjectDataSource1 calls GLOBAL.FillMyDataSet with the value of the hidden
 * field sCmd1. It feeds GridView1, Chart1 and Chart2, so all three show the same
 * ITEMS1/VALUES1/VALUES2 rows. ObjectDataSource2 calls GLOBAL.ReportUserAnswers2 with the selected
 * UserList value and feeds GridView2. The constructor fills shared static resource and dependency
 * data once; FrameworkInitialize then uses that data and registers a content builder, whose nested
 * methods create, configure and attach each control in turn. Changing either drop-down posts back
 * asynchronously and refreshes only the panel.
 */
using System;
using System.Web;
using System.Web.Security;
using System.Web.UI;
using System.Web.UI.HtmlControls;
using System.Web.UI.WebControls;
using System.Web.UI.WebControls.WebParts;
namespace ASP {
    using System;
    using System.Data.SqlClient;
    using System.Drawing;
    using System.Drawing.Drawing2D;
    using System.Web;
    using System.Web.SessionState;
    using System.Web.UI;
    using System.Web.UI.DataVisualization.Charting;
    using System.Web.UI.HtmlControls;
    using System.Web.UI.WebControls;
    
    
    /// <summary>
    /// Page class that inherits its page logic from ReportUserAnswers and serves requests itself as
    /// an IHttpHandler. The fields it assigns (ListHeader1, sCmd1, GridView1, Chart1, Month,
    /// UserList and the others) are not declared here, so they belong to the base class, and code
    /// there works on the same instances built here.
    /// </summary>
    [global::System.Runtime.CompilerServices.CompilerGlobalScopeAttribute()]
    public class reportuseranswers_aspx : global::ReportUserAnswers, global::System.Web.IHttpHandler {
        
        /// <summary>
        ///__initialized 标志。
        ///</summary>
        private static bool __initialized = false;
        
        /// <summary>
        /// String resource for the page. It is read by the first instance constructed and shared by
        /// every later one. FrameworkInitialize passes it to SetStringResourcePointer, so it has to
        /// be filled before any instance is initialized; the constructor does this because it
        /// always runs first.
        /// </summary>
        private static object __stringResource;

        /// <summary>
        /// Wrapped dependency list for the page, master page and ListHeader user control with their
        /// .cs files. It is built once and attached to every instance in FrameworkInitialize.
        /// </summary>
        private static object __fileDependencies;

        /// <summary>
        ///构造 reportuseranswers_aspx 实例。
        ///</summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        public reportuseranswers_aspx() {
            string[] dependencies;
            // Set on every instance, outside the one-time block, so each page object reports the
            // same app-relative path.
            this.AppRelativeVirtualPath = "~/ReportUserAnswers.aspx";
            // The one-time setup runs only while the static flag is false. The flag is set last,
            // after both static fields are filled, so later instances skip ReadStringResource and
            // the dependency array.
            if ((global::ASP.reportuseranswers_aspx.__initialized == false)) {
                global::ASP.reportuseranswers_aspx.__stringResource = this.ReadStringResource();
                // Six entries: the page markup and its .cs file, the master page and its .cs file,
                // and the ListHeader user control and its .cs file. A file the page comes to
                // depend on that is left out of this array is not tracked as a dependency.
                dependencies = new string[6];
                dependencies[0] = "~/ReportUserAnswers.aspx";
                dependencies[1] = "~/Navigation.master";
                dependencies[2] = "~/Navigation.master.cs";
                dependencies[3] = "~/ReportUserAnswers.aspx.cs";
                dependencies[4] = "~/ListHeader.ascx";
                dependencies[5] = "~/ListHeader.ascx.cs";
                global::ASP.reportuseranswers_aspx.__fileDependencies = this.GetWrappedFileDependencies(dependencies);
                global::ASP.reportuseranswers_aspx.__initialized = true;
            }
            // ScriptTimeout is measured in seconds, so this value lets a request run for an
            // extremely long time before ASP.NET stops it. Unlike the static setup above, it is
            // assigned on every construction.
            this.Server.ScriptTimeout = 30000000;
        }
        
        /// <summary>
        /// Creates the ListHeader user control and stores it in ListHeader1 before configuring it.
        /// Unlike the other builders, it calls InitializeAsUserControl with the page instead of
        /// setting TemplateControl. That call ties the user control to this page so that it runs
        /// its own initialization as part of the page.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private global::ASP.listheader_ascx __BuildControlListHeader1() {
            global::ASP.listheader_ascx @__ctrl;
            @__ctrl = new global::ASP.listheader_ascx();
            this.ListHeader1 = @__ctrl;
            @__ctrl.InitializeAsUserControl(this.Page);
            @__ctrl.ID = "ListHeader1";
            return @__ctrl;
        }
        
        /// <summary>
        /// Creates sCmd1, the hidden field whose Value ObjectDataSource1 passes as its sCmd
        /// argument. It gets no value here, so the rows returned depend on whatever is in
        /// sCmd1.Value when the data source selects. Because it is a hidden form field, that value
        /// also travels to the browser and back on each postback.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private global::System.Web.UI.WebControls.HiddenField __BuildControlsCmd1() {
            global::System.Web.UI.WebControls.HiddenField @__ctrl;
            @__ctrl = new global::System.Web.UI.WebControls.HiddenField();
            this.sCmd1 = @__ctrl;
            @__ctrl.TemplateControl = this;
            @__ctrl.ID = "sCmd1";
            return @__ctrl;
        }
        
        /// <summary>
        /// First GridView1 column: ITEMS1 under the localized "User" header, sorted by the same
        /// field name. If the resource lookup yields null, Convert.ToString turns it into an empty
        /// header instead of throwing.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private global::System.Web.UI.WebControls.DataControlField __BuildControl__control8() {
            global::System.Web.UI.WebControls.BoundField @__ctrl;
            @__ctrl = new global::System.Web.UI.WebControls.BoundField();
            @__ctrl.DataField = "ITEMS1";
            @__ctrl.SortExpression = "ITEMS1";
            @__ctrl.HeaderText = global::System.Convert.ToString(this.GetGlobalResourceObject("Resource", "User"), global::System.Globalization.CultureInfo.CurrentCulture);
            return @__ctrl;
        }
        
        /// <summary>
        /// Second GridView1 column: VALUES1 under the localized "Tickets" header. It holds the same
        /// numbers that Series1 of Chart1 draws as bars and that Chart2 splits into pie slices.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private global::System.Web.UI.WebControls.DataControlField __BuildControl__control9() {
            global::System.Web.UI.WebControls.BoundField @__ctrl;
            @__ctrl = new global::System.Web.UI.WebControls.BoundField();
            @__ctrl.DataField = "VALUES1";
            @__ctrl.SortExpression = "VALUES1";
            @__ctrl.HeaderText = global::System.Convert.ToString(this.GetGlobalResourceObject("Resource", "Tickets"), global::System.Globalization.CultureInfo.CurrentCulture);
            return @__ctrl;
        }
        
        /// <summary>
        /// Third GridView1 column: VALUES2 under the localized "Emails" header. These are the
        /// values Series2 of Chart1 draws.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private global::System.Web.UI.WebControls.DataControlField __BuildControl__control10() {
            global::System.Web.UI.WebControls.BoundField @__ctrl;
            @__ctrl = new global::System.Web.UI.WebControls.BoundField();
            @__ctrl.DataField = "VALUES2";
            @__ctrl.SortExpression = "VALUES2";
            @__ctrl.HeaderText = global::System.Convert.ToString(this.GetGlobalResourceObject("Resource", "Emails"), global::System.Globalization.CultureInfo.CurrentCulture);
            return @__ctrl;
        }
        
        /// <summary>
        /// Adds the GridView1 columns in display order: user, tickets, emails. Reordering these Add
        /// calls reorders the columns on screen.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private void __BuildControl__control7(global::System.Web.UI.WebControls.DataControlFieldCollection @__ctrl) {
            global::System.Web.UI.WebControls.DataControlField @__ctrl1;
            @__ctrl1 = this.__BuildControl__control8();
            @__ctrl.Add(@__ctrl1);
            global::System.Web.UI.WebControls.DataControlField @__ctrl2;
            @__ctrl2 = this.__BuildControl__control9();
            @__ctrl.Add(@__ctrl2);
            global::System.Web.UI.WebControls.DataControlField @__ctrl3;
            @__ctrl3 = this.__BuildControl__control10();
            @__ctrl.Add(@__ctrl3);
        }
        
        /// <summary>
        /// Grid for the rows from ObjectDataSource1. Because AutoGenerateColumns is off, only the
        /// three columns from __BuildControl__control7 appear, even if the data has more fields.
        /// DataKeyNames requires every row to carry a USER_ID field, which the grid reads as the
        /// row key while binding. With paging on and PageSize 20, 45 rows would show as pages of
        /// 20, 20 and 5.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private global::System.Web.UI.WebControls.GridView __BuildControlGridView1() {
            global::System.Web.UI.WebControls.GridView @__ctrl;
            @__ctrl = new global::System.Web.UI.WebControls.GridView();
            this.GridView1 = @__ctrl;
            @__ctrl.TemplateControl = this;
            @__ctrl.ApplyStyleSheetSkin(this.Page);
            @__ctrl.ID = "GridView1";
            @__ctrl.PageSize = 20;
            @__ctrl.AutoGenerateColumns = false;
            @__ctrl.DataKeyNames = new string[] {
                    "USER_ID"};
            @__ctrl.ShowFooter = true;
            @__ctrl.DataSourceID = "ObjectDataSource1";
            @__ctrl.AllowPaging = true;
            @__ctrl.AllowSorting = true;
            this.__BuildControl__control7(@__ctrl.Columns);
            return @__ctrl;
        }
        
        /// <summary>
        /// First GridView2 column: MONTH1 under the localized "Month" header.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private global::System.Web.UI.WebControls.DataControlField __BuildControl__control12() {
            global::System.Web.UI.WebControls.BoundField @__ctrl;
            @__ctrl = new global::System.Web.UI.WebControls.BoundField();
            @__ctrl.DataField = "MONTH1";
            @__ctrl.SortExpression = "MONTH1";
            @__ctrl.HeaderText = global::System.Convert.ToString(this.GetGlobalResourceObject("Resource", "Month"), global::System.Globalization.CultureInfo.CurrentCulture);
            return @__ctrl;
        }
        
        /// <summary>
        /// Second GridView2 column: COUNT1 under the localized "Count" header.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private global::System.Web.UI.WebControls.DataControlField __BuildControl__control13() {
            global::System.Web.UI.WebControls.BoundField @__ctrl;
            @__ctrl = new global::System.Web.UI.WebControls.BoundField();
            @__ctrl.DataField = "COUNT1";
            @__ctrl.SortExpression = "COUNT1";
            @__ctrl.HeaderText = global::System.Convert.ToString(this.GetGlobalResourceObject("Resource", "Count"), global::System.Globalization.CultureInfo.CurrentCulture);
            return @__ctrl;
        }
        
        /// <summary>
        /// Adds the two GridView2 columns, month first and count second.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private void __BuildControl__control11(global::System.Web.UI.WebControls.DataControlFieldCollection @__ctrl) {
            global::System.Web.UI.WebControls.DataControlField @__ctrl1;
            @__ctrl1 = this.__BuildControl__control12();
            @__ctrl.Add(@__ctrl1);
            global::System.Web.UI.WebControls.DataControlField @__ctrl2;
            @__ctrl2 = this.__BuildControl__control13();
            @__ctrl.Add(@__ctrl2);
        }
        
        /// <summary>
        /// Per-month grid for the user chosen in UserList, filled by ObjectDataSource2. MONTH1 is
        /// both the first column and the data key, so each row returned by ReportUserAnswers2 needs
        /// a MONTH1 field. Paging and sorting work as in GridView1, with 20 rows a page.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private global::System.Web.UI.WebControls.GridView __BuildControlGridView2() {
            global::System.Web.UI.WebControls.GridView @__ctrl;
            @__ctrl = new global::System.Web.UI.WebControls.GridView();
            this.GridView2 = @__ctrl;
            @__ctrl.TemplateControl = this;
            @__ctrl.ApplyStyleSheetSkin(this.Page);
            @__ctrl.ID = "GridView2";
            @__ctrl.PageSize = 20;
            @__ctrl.AutoGenerateColumns = false;
            @__ctrl.DataKeyNames = new string[] {
                    "MONTH1"};
            @__ctrl.ShowFooter = true;
            @__ctrl.DataSourceID = "ObjectDataSource2";
            @__ctrl.AllowPaging = true;
            @__ctrl.AllowSorting = true;
            this.__BuildControl__control11(@__ctrl.Columns);
            return @__ctrl;
        }
        
        /// <summary>
        /// Embossed frame drawn around the Chart1 image.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private global::System.Web.UI.DataVisualization.Charting.BorderSkin __BuildControl__control14() {
            global::System.Web.UI.DataVisualization.Charting.BorderSkin @__ctrl;
            @__ctrl = new global::System.Web.UI.DataVisualization.Charting.BorderSkin();
            @__ctrl.SkinStyle = global::System.Web.UI.DataVisualization.Charting.BorderSkinStyle.Emboss;
            return @__ctrl;
        }
        
        /// <summary>
        /// First Chart1 series: one horizontal bar per row, with the category taken from ITEMS1 and
        /// the bar length from VALUES1. The fill is red at alpha 180 of 255, about 70 percent
        /// opaque, and the border is black at the same alpha.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private global::System.Web.UI.DataVisualization.Charting.Series __BuildControl__control16() {
            global::System.Web.UI.DataVisualization.Charting.Series @__ctrl;
            @__ctrl = new global::System.Web.UI.DataVisualization.Charting.Series();
            @__ctrl.Name = "Series1";
            @__ctrl.ChartType = global::System.Web.UI.DataVisualization.Charting.SeriesChartType.Bar;
            @__ctrl.Legend = "Legend1";
            @__ctrl.Palette = global::System.Web.UI.DataVisualization.Charting.ChartColorPalette.Pastel;
            @__ctrl.XValueMember = "ITEMS1";
            @__ctrl.YValueMembers = "VALUES1";
            @__ctrl.BorderColor = System.Drawing.Color.FromArgb(((int)(((byte)(180)))), ((int)(((byte)(0)))), ((int)(((byte)(0)))), ((int)(((byte)(0)))));
            @__ctrl.Color = System.Drawing.Color.FromArgb(((int)(((byte)(180)))), ((int)(((byte)(180)))), ((int)(((byte)(0)))), ((int)(((byte)(0)))));
            return @__ctrl;
        }
        
        /// <summary>
        /// Second Chart1 series over the same ITEMS1 categories, with bar length from VALUES2. Each
        /// user category therefore gets one bar per series. Its colours are given the same ARGB
        /// values as Series1.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private global::System.Web.UI.DataVisualization.Charting.Series __BuildControl__control17() {
            global::System.Web.UI.DataVisualization.Charting.Series @__ctrl;
            @__ctrl = new global::System.Web.UI.DataVisualization.Charting.Series();
            @__ctrl.Name = "Series2";
            @__ctrl.ChartType = global::System.Web.UI.DataVisualization.Charting.SeriesChartType.Bar;
            @__ctrl.Legend = "Legend2";
            @__ctrl.Palette = global::System.Web.UI.DataVisualization.Charting.ChartColorPalette.Pastel;
            @__ctrl.XValueMember = "ITEMS1";
            @__ctrl.YValueMembers = "VALUES2";
            @__ctrl.BorderColor = System.Drawing.Color.FromArgb(((int)(((byte)(180)))), ((int)(((byte)(0)))), ((int)(((byte)(0)))), ((int)(((byte)(0)))));
            @__ctrl.Color = System.Drawing.Color.FromArgb(((int)(((byte)(180)))), ((int)(((byte)(180)))), ((int)(((byte)(0)))), ((int)(((byte)(0)))));
            return @__ctrl;
        }
        
        /// <summary>
        /// Adds Series1 and then Series2 to Chart1. The order sets which series is drawn first for
        /// each category.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private void __BuildControl__control15(global::System.Web.UI.DataVisualization.Charting.SeriesCollection @__ctrl) {
            global::System.Web.UI.DataVisualization.Charting.Series @__ctrl1;
            @__ctrl1 = this.__BuildControl__control16();
            @__ctrl.Add(@__ctrl1);
            global::System.Web.UI.DataVisualization.Charting.Series @__ctrl2;
            @__ctrl2 = this.__BuildControl__control17();
            @__ctrl.Add(@__ctrl2);
        }
        
        /// <summary>
        /// Y axis of Chart1's area, with an empty title so no axis caption is drawn.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private global::System.Web.UI.DataVisualization.Charting.Axis __BuildControl__control20() {
            global::System.Web.UI.DataVisualization.Charting.Axis @__ctrl;
            @__ctrl = new global::System.Web.UI.DataVisualization.Charting.Axis();
            @__ctrl.Title = "";
            return @__ctrl;
        }
        
        /// <summary>
        /// Label interval 1 on the X axis, which carries the ITEMS1 categories, so every user name
        /// gets a label. Without a fixed interval the chart may skip some labels when space is
        /// tight.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private global::System.Web.UI.DataVisualization.Charting.LabelStyle __BuildControl__control22() {
            global::System.Web.UI.DataVisualization.Charting.LabelStyle @__ctrl;
            @__ctrl = new global::System.Web.UI.DataVisualization.Charting.LabelStyle();
            @__ctrl.Interval = 1D;
            return @__ctrl;
        }
        
        /// <summary>
        /// X axis of Chart1's area: an empty title plus the interval-1 label style from
        /// __BuildControl__control22.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private global::System.Web.UI.DataVisualization.Charting.Axis __BuildControl__control21() {
            global::System.Web.UI.DataVisualization.Charting.Axis @__ctrl;
            @__ctrl = new global::System.Web.UI.DataVisualization.Charting.Axis();
            @__ctrl.Title = "";
            global::System.Web.UI.DataVisualization.Charting.LabelStyle @__ctrl1;
            @__ctrl1 = this.__BuildControl__control22();
            @__ctrl.LabelStyle = @__ctrl1;
            return @__ctrl;
        }
        
        /// <summary>
        /// Draws Chart1's area in 3D with realistic lighting.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private global::System.Web.UI.DataVisualization.Charting.ChartArea3DStyle __BuildControl__control23() {
            global::System.Web.UI.DataVisualization.Charting.ChartArea3DStyle @__ctrl;
            @__ctrl = new global::System.Web.UI.DataVisualization.Charting.ChartArea3DStyle();
            @__ctrl.Enable3D = true;
            @__ctrl.LightStyle = global::System.Web.UI.DataVisualization.Charting.LightStyle.Realistic;
            return @__ctrl;
        }
        
        /// <summary>
        /// The single area for Chart1. The background colours, secondary colour and shadow are all
        /// transparent, so the TopBottom gradient has nothing visible to blend and the chart's own
        /// gray background shows through. The two axes and the 3D style are attached after the
        /// colours are set.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private global::System.Web.UI.DataVisualization.Charting.ChartArea __BuildControl__control19() {
            global::System.Web.UI.DataVisualization.Charting.ChartArea @__ctrl;
            @__ctrl = new global::System.Web.UI.DataVisualization.Charting.ChartArea();
            @__ctrl.Name = "ChartArea1";
            @__ctrl.BackSecondaryColor = System.Drawing.Color.Transparent;
            @__ctrl.BackColor = System.Drawing.Color.Transparent;
            @__ctrl.ShadowColor = System.Drawing.Color.Transparent;
            @__ctrl.BackGradientStyle = global::System.Web.UI.DataVisualization.Charting.GradientStyle.TopBottom;
            global::System.Web.UI.DataVisualization.Charting.Axis @__ctrl1;
            @__ctrl1 = this.__BuildControl__control20();
            @__ctrl.AxisY = @__ctrl1;
            global::System.Web.UI.DataVisualization.Charting.Axis @__ctrl2;
            @__ctrl2 = this.__BuildControl__control21();
            @__ctrl.AxisX = @__ctrl2;
            global::System.Web.UI.DataVisualization.Charting.ChartArea3DStyle @__ctrl3;
            @__ctrl3 = this.__BuildControl__control23();
            @__ctrl.Area3DStyle = @__ctrl3;
            return @__ctrl;
        }
        
        /// <summary>
        /// Gives Chart1 its single area, named ChartArea1.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private void __BuildControl__control18(global::System.Web.UI.DataVisualization.Charting.ChartAreaCollection @__ctrl) {
            global::System.Web.UI.DataVisualization.Charting.ChartArea @__ctrl1;
            @__ctrl1 = this.__BuildControl__control19();
            @__ctrl.Add(@__ctrl1);
        }
        
        /// <summary>
        /// Bar chart over the same ObjectDataSource1 rows as GridView1. RenderType ImageTag emits
        /// an img tag, and UseHttpHandler serves the rendered image through the chart image
        /// handler, which has to be registered for the application. The background is light gray
        /// (221 on each RGB channel) with a 2-pixel border, and no image map is emitted. With the
        /// chart palette set to None, colours come from the series settings.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private global::System.Web.UI.DataVisualization.Charting.Chart __BuildControlChart1() {
            global::System.Web.UI.DataVisualization.Charting.Chart @__ctrl;
            @__ctrl = new global::System.Web.UI.DataVisualization.Charting.Chart();
            this.Chart1 = @__ctrl;
            @__ctrl.TemplateControl = this;
            @__ctrl.ApplyStyleSheetSkin(this.Page);
            @__ctrl.ID = "Chart1";
            @__ctrl.ImageStorageMode = global::System.Web.UI.DataVisualization.Charting.ImageStorageMode.UseHttpHandler;
            @__ctrl.DataSourceID = "ObjectDataSource1";
            @__ctrl.BackColor = System.Drawing.Color.FromArgb(((int)(((byte)(221)))), ((int)(((byte)(221)))), ((int)(((byte)(221)))));
            @__ctrl.BackGradientStyle = global::System.Web.UI.DataVisualization.Charting.GradientStyle.TopBottom;
            ((System.Web.UI.IAttributeAccessor)(@__ctrl)).SetAttribute("BorderDashStyle", "Solid");
            @__ctrl.BorderWidth = new global::System.Web.UI.WebControls.Unit(2D, global::System.Web.UI.WebControls.UnitType.Pixel);
            @__ctrl.IsSoftShadows = false;
            @__ctrl.IsMapEnabled = false;
            @__ctrl.Palette = global::System.Web.UI.DataVisualization.Charting.ChartColorPalette.None;
            @__ctrl.RenderType = global::System.Web.UI.DataVisualization.Charting.RenderType.ImageTag;
            global::System.Web.UI.DataVisualization.Charting.BorderSkin @__ctrl1;
            @__ctrl1 = this.__BuildControl__control14();
            @__ctrl.BorderSkin = @__ctrl1;
            // Series are added before the chart area; both are named collections that the chart
            // links when it renders.
            this.__BuildControl__control15(@__ctrl.Series);
            this.__BuildControl__control18(@__ctrl.ChartAreas);
            return @__ctrl;
        }
        
        /// <summary>
        /// Legend for Chart2, named Default, on a transparent background. Items are spaced equally,
        /// and text auto-fit is off, so long entries keep their font size instead of shrinking.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private global::System.Web.UI.DataVisualization.Charting.Legend __BuildControl__control25() {
            global::System.Web.UI.DataVisualization.Charting.Legend @__ctrl;
            @__ctrl = new global::System.Web.UI.DataVisualization.Charting.Legend();
            @__ctrl.Name = "Default";
            @__ctrl.BackColor = System.Drawing.Color.Transparent;
            @__ctrl.IsEquallySpacedItems = true;
            @__ctrl.IsTextAutoFit = false;
            return @__ctrl;
        }
        
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private void __BuildControl__control24(global::System.Web.UI.DataVisualization.Charting.LegendCollection @__ctrl) {
            global::System.Web.UI.DataVisualization.Charting.Legend @__ctrl1;
            @__ctrl1 = this.__BuildControl__control25();
            @__ctrl.Add(@__ctrl1);
        }
        
        /// <summary>
        /// Embossed frame drawn around the Chart2 image.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private global::System.Web.UI.DataVisualization.Charting.BorderSkin __BuildControl__control26() {
            global::System.Web.UI.DataVisualization.Charting.BorderSkin @__ctrl;
            @__ctrl = new global::System.Web.UI.DataVisualization.Charting.BorderSkin();
            @__ctrl.SkinStyle = global::System.Web.UI.DataVisualization.Charting.BorderSkinStyle.Emboss;
            return @__ctrl;
        }
        
        /// <summary>
        /// Pie series over ITEMS1/VALUES1, so each slice is one row's share of the VALUES1 total.
        /// #PERCENT{P1} formats that share as a percentage with one decimal place: for two rows
        /// with VALUES1 of 30 and 10, the slices read 75.0% and 25.0%. Each legend entry shows the
        /// category label followed by its percentage in parentheses. The Concave drawing style
        /// shades the pie.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private global::System.Web.UI.DataVisualization.Charting.Series __BuildControl__control28() {
            global::System.Web.UI.DataVisualization.Charting.Series @__ctrl;
            @__ctrl = new global::System.Web.UI.DataVisualization.Charting.Series();
            @__ctrl.Name = "Series1";
            @__ctrl.ChartType = global::System.Web.UI.DataVisualization.Charting.SeriesChartType.Pie;
            @__ctrl.CustomProperties = "PieDrawingStyle=Concave";
            @__ctrl.ToolTip = "#PERCENT{P1}";
            @__ctrl.Label = "#PERCENT{P1}";
            @__ctrl.LegendText = "#AXISLABEL (#PERCENT)";
            @__ctrl.XValueMember = "ITEMS1";
            @__ctrl.YValueMembers = "VALUES1";
            @__ctrl.BorderColor = System.Drawing.Color.FromArgb(((int)(((byte)(180)))), ((int)(((byte)(0)))), ((int)(((byte)(0)))), ((int)(((byte)(0)))));
            @__ctrl.Color = System.Drawing.Color.FromArgb(((int)(((byte)(180)))), ((int)(((byte)(180)))), ((int)(((byte)(0)))), ((int)(((byte)(0)))));
            return @__ctrl;
        }
        
        /// <summary>
        /// Adds the single pie series to Chart2.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private void __BuildControl__control27(global::System.Web.UI.DataVisualization.Charting.SeriesCollection @__ctrl) {
            global::System.Web.UI.DataVisualization.Charting.Series @__ctrl1;
            @__ctrl1 = this.__BuildControl__control28();
            @__ctrl.Add(@__ctrl1);
        }
        
        /// <summary>
        /// Area for Chart2 with the same transparent background settings as Chart1's area, but
        /// without 3D style or custom axes.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private global::System.Web.UI.DataVisualization.Charting.ChartArea __BuildControl__control30() {
            global::System.Web.UI.DataVisualization.Charting.ChartArea @__ctrl;
            @__ctrl = new global::System.Web.UI.DataVisualization.Charting.ChartArea();
            @__ctrl.Name = "ChartArea1";
            @__ctrl.BackSecondaryColor = System.Drawing.Color.Transparent;
            @__ctrl.BackColor = System.Drawing.Color.Transparent;
            @__ctrl.ShadowColor = System.Drawing.Color.Transparent;
            @__ctrl.BackGradientStyle = global::System.Web.UI.DataVisualization.Charting.GradientStyle.TopBottom;
            return @__ctrl;
        }
        
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private void __BuildControl__control29(global::System.Web.UI.DataVisualization.Charting.ChartAreaCollection @__ctrl) {
            global::System.Web.UI.DataVisualization.Charting.ChartArea @__ctrl1;
            @__ctrl1 = this.__BuildControl__control30();
            @__ctrl.Add(@__ctrl1);
        }
        
        /// <summary>
        /// Pie chart bound to ObjectDataSource1, the same source as GridView1 and Chart1, not to
        /// ObjectDataSource2. Changing UserList changes ObjectDataSource2's parameter but not the
        /// sCmd value ObjectDataSource1 passes. Rendering, border and background settings match
        /// Chart1. Unlike Chart1, it also gets a legend collection, added before the border skin
        /// and the series.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private global::System.Web.UI.DataVisualization.Charting.Chart __BuildControlChart2() {
            global::System.Web.UI.DataVisualization.Charting.Chart @__ctrl;
            @__ctrl = new global::System.Web.UI.DataVisualization.Charting.Chart();
            this.Chart2 = @__ctrl;
            @__ctrl.TemplateControl = this;
            @__ctrl.ApplyStyleSheetSkin(this.Page);
            @__ctrl.ID = "Chart2";
            @__ctrl.ImageStorageMode = global::System.Web.UI.DataVisualization.Charting.ImageStorageMode.UseHttpHandler;
            @__ctrl.DataSourceID = "ObjectDataSource1";
            @__ctrl.BackColor = System.Drawing.Color.FromArgb(((int)(((byte)(221)))), ((int)(((byte)(221)))), ((int)(((byte)(221)))));
            @__ctrl.BackGradientStyle = global::System.Web.UI.DataVisualization.Charting.GradientStyle.TopBottom;
            ((System.Web.UI.IAttributeAccessor)(@__ctrl)).SetAttribute("BorderDashStyle", "Solid");
            @__ctrl.BorderWidth = new global::System.Web.UI.WebControls.Unit(2D, global::System.Web.UI.WebControls.UnitType.Pixel);
            @__ctrl.IsSoftShadows = false;
            @__ctrl.IsMapEnabled = false;
            @__ctrl.Palette = global::System.Web.UI.DataVisualization.Charting.ChartColorPalette.None;
            @__ctrl.RenderType = global::System.Web.UI.DataVisualization.Charting.RenderType.ImageTag;
            this.__BuildControl__control24(@__ctrl.Legends);
            global::System.Web.UI.DataVisualization.Charting.BorderSkin @__ctrl1;
            @__ctrl1 = this.__BuildControl__control26();
            @__ctrl.BorderSkin = @__ctrl1;
            this.__BuildControl__control27(@__ctrl.Series);
            this.__BuildControl__control29(@__ctrl.ChartAreas);
            return @__ctrl;
        }
        
        /// <summary>
        /// Fills the UpdatePanel's content template as a 2x2 HTML table: GridView1 and GridView2 in
        /// the first row, Chart1 and Chart2 in the second. The literal strings carry the table
        /// markup between controls, so their tags must stay balanced around the controls they wrap.
        /// These four controls are the ones re-rendered when the panel updates asynchronously.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private void __BuildControl__control6(global::System.Web.UI.Control @__ctrl) {
            System.Web.UI.IParserAccessor @__parser = ((System.Web.UI.IParserAccessor)(@__ctrl));
            @__parser.AddParsedSubObject(new global::System.Web.UI.LiteralControl("\r\n  <table>\r\n    <tr>\r\n      <td>\r\n        "));
            global::System.Web.UI.WebControls.GridView @__ctrl1;
            @__ctrl1 = this.__BuildControlGridView1();
            @__parser.AddParsedSubObject(@__ctrl1);
            @__parser.AddParsedSubObject(new global::System.Web.UI.LiteralControl("\r\n      </td>\r\n      <td>\r\n        "));
            global::System.Web.UI.WebControls.GridView @__ctrl2;
            @__ctrl2 = this.__BuildControlGridView2();
            @__parser.AddParsedSubObject(@__ctrl2);
            @__parser.AddParsedSubObject(new global::System.Web.UI.LiteralControl("\r\n      </td>\r\n    </tr>\r\n    <tr>\r\n      <td>\r\n        "));
            global::System.Web.UI.DataVisualization.Charting.Chart @__ctrl3;
            @__ctrl3 = this.__BuildControlChart1();
            @__parser.AddParsedSubObject(@__ctrl3);
            @__parser.AddParsedSubObject(new global::System.Web.UI.LiteralControl("\r\n      </td>\r\n      <td>\r\n        "));
            global::System.Web.UI.DataVisualization.Charting.Chart @__ctrl4;
            @__ctrl4 = this.__BuildControlChart2();
            @__parser.AddParsedSubObject(@__ctrl4);
            @__parser.AddParsedSubObject(new global::System.Web.UI.LiteralControl("\r\n      </td>\r\n    </tr>\r\n  </table>\r\n    "));
        }
        
        /// <summary>
        /// Async trigger on Month's SelectedIndexChanged event.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private global::System.Web.UI.UpdatePanelTrigger __BuildControl__control32() {
            global::System.Web.UI.AsyncPostBackTrigger @__ctrl;
            @__ctrl = new global::System.Web.UI.AsyncPostBackTrigger();
            @__ctrl.ControlID = "Month";
            @__ctrl.EventName = "SelectedIndexChanged";
            return @__ctrl;
        }
        
        /// <summary>
        /// Async trigger on UserList's SelectedIndexChanged event.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private global::System.Web.UI.UpdatePanelTrigger __BuildControl__control33() {
            global::System.Web.UI.AsyncPostBackTrigger @__ctrl;
            @__ctrl = new global::System.Web.UI.AsyncPostBackTrigger();
            @__ctrl.ControlID = "UserList";
            @__ctrl.EventName = "SelectedIndexChanged";
            return @__ctrl;
        }
        
        /// <summary>
        /// Month and UserList sit outside the panel. Without these triggers, their AutoPostBack
        /// would post back the whole page instead of updating only the panel.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private void __BuildControl__control31(global::System.Web.UI.UpdatePanelTriggerCollection @__ctrl) {
            global::System.Web.UI.UpdatePanelTrigger @__ctrl1;
            @__ctrl1 = this.__BuildControl__control32();
            @__ctrl.Add(@__ctrl1);
            global::System.Web.UI.UpdatePanelTrigger @__ctrl2;
            @__ctrl2 = this.__BuildControl__control33();
            @__ctrl.Add(@__ctrl2);
        }
        
        /// <summary>
        /// Creates UpdatePanel1. Its ContentTemplate holds a delegate to __BuildControl__control6,
        /// so the grids and charts are created when the panel instantiates its template, not during
        /// this call. The two async triggers are added after the template is set.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private global::System.Web.UI.UpdatePanel __BuildControlUpdatePanel1() {
            global::System.Web.UI.UpdatePanel @__ctrl;
            @__ctrl = new global::System.Web.UI.UpdatePanel();
            this.UpdatePanel1 = @__ctrl;
            @__ctrl.TemplateControl = this;
            @__ctrl.ContentTemplate = new global::System.Web.UI.CompiledTemplateBuilder(new global::System.Web.UI.BuildTemplateMethod(this.__BuildControl__control6));
            @__ctrl.ID = "UpdatePanel1";
            this.__BuildControl__control31(@__ctrl.Triggers);
            return @__ctrl;
        }
        
        /// <summary>
        /// Creates the animated progress image, resolved from the application root by the leading
        /// tilde.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private global::System.Web.UI.WebControls.Image __BuildControl__control35() {
            global::System.Web.UI.WebControls.Image @__ctrl;
            @__ctrl = new global::System.Web.UI.WebControls.Image();
            @__ctrl.TemplateControl = this;
            @__ctrl.ApplyStyleSheetSkin(this.Page);
            @__ctrl.ID = "ProgressImage";
            @__ctrl.ImageUrl = "~/images/ProgressIndicator.gif";
            return @__ctrl;
        }
        
        /// <summary>
        /// Content of the progress template: only the progress image.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private void __BuildControl__control34(global::System.Web.UI.Control @__ctrl) {
            global::System.Web.UI.WebControls.Image @__ctrl1;
            @__ctrl1 = this.__BuildControl__control35();
            System.Web.UI.IParserAccessor @__parser = ((System.Web.UI.IParserAccessor)(@__ctrl));
            @__parser.AddParsedSubObject(@__ctrl1);
        }
        
        /// <summary>
        /// Shows the progress image 1 millisecond after an async postback starts, in practice at
        /// once. No AssociatedUpdatePanelID is set, so it appears for any async postback on the
        /// page, not only UpdatePanel1's.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private global::System.Web.UI.UpdateProgress __BuildControlUpdateProgress1() {
            global::System.Web.UI.UpdateProgress @__ctrl;
            @__ctrl = new global::System.Web.UI.UpdateProgress();
            this.UpdateProgress1 = @__ctrl;
            @__ctrl.TemplateControl = this;
            @__ctrl.ProgressTemplate = new global::System.Web.UI.CompiledTemplateBuilder(new global::System.Web.UI.BuildTemplateMethod(this.__BuildControl__control34));
            @__ctrl.ID = "UpdateProgress1";
            @__ctrl.DisplayAfter = 1;
            return @__ctrl;
        }
        
        /// <summary>
        /// Red message label that starts hidden and appears only if something sets Visible to true.
        /// EnableTheming is false, so Basic theme skins are not applied to it and its red colour
        /// stands.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private global::System.Web.UI.WebControls.Label __BuildControlLabel1() {
            global::System.Web.UI.WebControls.Label @__ctrl;
            @__ctrl = new global::System.Web.UI.WebControls.Label();
            this.Label1 = @__ctrl;
            @__ctrl.TemplateControl = this;
            @__ctrl.ApplyStyleSheetSkin(this.Page);
            @__ctrl.EnableTheming = false;
            @__ctrl.ID = "Label1";
            @__ctrl.ForeColor = System.Drawing.Color.Red;
            @__ctrl.Visible = false;
            return @__ctrl;
        }
        
        /// <summary>
        /// Builds the content placed in the master page's ContentPlaceHolder1. Controls and literal
        /// markup are added in render order: header, hidden field, the two data sources, the month
        /// and user pickers in a table, the update panel, the progress indicator, then the hidden
        /// error label. Reordering these calls moves the elements on the page.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private void __BuildControlContent1(global::System.Web.UI.Control @__ctrl) {
            System.Web.UI.IParserAccessor @__parser = ((System.Web.UI.IParserAccessor)(@__ctrl));
            @__parser.AddParsedSubObject(new global::System.Web.UI.LiteralControl("\r\n  "));
            global::System.Web.UI.UserControl @__ctrl1;
            @__ctrl1 = this.__BuildControlListHeader1();
            @__parser.AddParsedSubObject(@__ctrl1);
            @__parser.AddParsedSubObject(new global::System.Web.UI.LiteralControl("\r\n  <br />\r\n\r\n  "));
            global::System.Web.UI.WebControls.HiddenField @__ctrl2;
            @__ctrl2 = this.__BuildControlsCmd1();
            @__parser.AddParsedSubObject(@__ctrl2);
            @__parser.AddParsedSubObject(new global::System.Web.UI.LiteralControl("\r\n\r\n  "));
            global::System.Web.UI.WebControls.ObjectDataSource @__ctrl3;
            @__ctrl3 = this.__BuildControlObjectDataSource1();
            @__parser.AddParsedSubObject(@__ctrl3);
            @__parser.AddParsedSubObject(new global::System.Web.UI.LiteralControl("\r\n  "));
            global::System.Web.UI.WebControls.ObjectDataSource @__ctrl4;
            @__ctrl4 = this.__BuildControlObjectDataSource2();
            @__parser.AddParsedSubObject(@__ctrl4);
            @__parser.AddParsedSubObject(new global::System.Web.UI.LiteralControl("\r\n  <table>\r\n    <tr>\r\n      <td>\r\n        "));
            global::System.Web.UI.WebControls.Label @__ctrl5;
            @__ctrl5 = this.__BuildControlLabelMonth();
            @__parser.AddParsedSubObject(@__ctrl5);
            @__parser.AddParsedSubObject(new global::System.Web.UI.LiteralControl("\r\n        "));
            global::System.Web.UI.WebControls.DropDownList @__ctrl6;
            @__ctrl6 = this.__BuildControlMonth();
            @__parser.AddParsedSubObject(@__ctrl6);
            @__parser.AddParsedSubObject(new global::System.Web.UI.LiteralControl("\r\n      </td>\r\n      <td>\r\n        "));
            global::System.Web.UI.WebControls.Label @__ctrl7;
            @__ctrl7 = this.__BuildControlLabelUser();
            @__parser.AddParsedSubObject(@__ctrl7);
            @__parser.AddParsedSubObject(new global::System.Web.UI.LiteralControl("\r\n        "));
            global::System.Web.UI.WebControls.DropDownList @__ctrl8;
            @__ctrl8 = this.__BuildControlUserList();
            @__parser.AddParsedSubObject(@__ctrl8);
            @__parser.AddParsedSubObject(new global::System.Web.UI.LiteralControl("\r\n      </td>\r\n    </tr>\r\n  </table>\r\n  <br />\r\n  <br />\r\n\r\n  "));
            global::System.Web.UI.UpdatePanel @__ctrl9;
            @__ctrl9 = this.__BuildControlUpdatePanel1();
            @__parser.AddParsedSubObject(@__ctrl9);
            @__parser.AddParsedSubObject(new global::System.Web.UI.LiteralControl("\r\n  "));
            global::System.Web.UI.UpdateProgress @__ctrl10;
            @__ctrl10 = this.__BuildControlUpdateProgress1();
            @__parser.AddParsedSubObject(@__ctrl10);
            @__parser.AddParsedSubObject(new global::System.Web.UI.LiteralControl(" \r\n  <br />\r\n  "));
            global::System.Web.UI.WebControls.Label @__ctrl11;
            @__ctrl11 = this.__BuildControlLabel1();
            @__parser.AddParsedSubObject(@__ctrl11);
            @__parser.AddParsedSubObject(new global::System.Web.UI.LiteralControl("\r\n"));
        }
        
        /// <summary>
        /// Fills ObjectDataSource1's select parameters with its single sCmd parameter.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private void __BuildControl__control2(global::System.Web.UI.WebControls.ParameterCollection @__ctrl) {
            global::System.Web.UI.WebControls.Parameter @__ctrl1;
            @__ctrl1 = this.__BuildControl__control3();
            @__ctrl.Add(@__ctrl1);
        }
        
        /// <summary>
        /// Binds the sCmd argument to the string in sCmd1.Value. ObjectDataSource matches the
        /// select method by parameter names, so Name has to stay equal to FillMyDataSet's parameter
        /// name for the call to resolve.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private global::System.Web.UI.WebControls.Parameter __BuildControl__control3() {
            global::System.Web.UI.WebControls.ControlParameter @__ctrl;
            @__ctrl = new global::System.Web.UI.WebControls.ControlParameter();
            @__ctrl.Name = "sCmd";
            @__ctrl.ControlID = "sCmd1";
            @__ctrl.PropertyName = "Value";
            @__ctrl.Type = global::System.TypeCode.String;
            return @__ctrl;
        }
        
        /// <summary>
        /// Calls FillMyDataSet on type GLOBAL with sCmd. Every control bound to it (GridView1,
        /// Chart1, Chart2) asks it to select when it binds, and caching is not enabled here, so one
        /// render can run the method several times. Paging is not turned on for this source, so
        /// GridView1 receives all rows and pages them itself.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private global::System.Web.UI.WebControls.ObjectDataSource __BuildControlObjectDataSource1() {
            global::System.Web.UI.WebControls.ObjectDataSource @__ctrl;
            @__ctrl = new global::System.Web.UI.WebControls.ObjectDataSource();
            this.ObjectDataSource1 = @__ctrl;
            @__ctrl.TemplateControl = this;
            @__ctrl.ID = "ObjectDataSource1";
            @__ctrl.SelectMethod = "FillMyDataSet";
            @__ctrl.TypeName = "GLOBAL";
            this.__BuildControl__control2(@__ctrl.SelectParameters);
            return @__ctrl;
        }
        
        /// <summary>
        /// Binds nUserID to UserList.SelectedValue, converted to Int32 before the call. An item
        /// value of "12" reaches ReportUserAnswers2 as nUserID = 12, while a non-numeric value
        /// fails the conversion.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private global::System.Web.UI.WebControls.Parameter __BuildControl__control5() {
            global::System.Web.UI.WebControls.ControlParameter @__ctrl;
            @__ctrl = new global::System.Web.UI.WebControls.ControlParameter();
            @__ctrl.Name = "nUserID";
            @__ctrl.ControlID = "UserList";
            @__ctrl.PropertyName = "SelectedValue";
            @__ctrl.Type = global::System.TypeCode.Int32;
            return @__ctrl;
        }
        
        /// <summary>
        /// Fills ObjectDataSource2's select parameters with its single nUserID parameter.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private void __BuildControl__control4(global::System.Web.UI.WebControls.ParameterCollection @__ctrl) {
            global::System.Web.UI.WebControls.Parameter @__ctrl1;
            @__ctrl1 = this.__BuildControl__control5();
            @__ctrl.Add(@__ctrl1);
        }
        
        /// <summary>
        /// Calls ReportUserAnswers2 on type GLOBAL with the selected user ID. Only GridView2 is
        /// bound to it.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private global::System.Web.UI.WebControls.ObjectDataSource __BuildControlObjectDataSource2() {
            global::System.Web.UI.WebControls.ObjectDataSource @__ctrl;
            @__ctrl = new global::System.Web.UI.WebControls.ObjectDataSource();
            this.ObjectDataSource2 = @__ctrl;
            @__ctrl.TemplateControl = this;
            @__ctrl.ID = "ObjectDataSource2";
            @__ctrl.SelectMethod = "ReportUserAnswers2";
            @__ctrl.TypeName = "GLOBAL";
            this.__BuildControl__control4(@__ctrl.SelectParameters);
            return @__ctrl;
        }
        
        /// <summary>
        /// Caption for the month picker, from the same "Month" resource key as GridView2's first
        /// column header.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private global::System.Web.UI.WebControls.Label __BuildControlLabelMonth() {
            global::System.Web.UI.WebControls.Label @__ctrl;
            @__ctrl = new global::System.Web.UI.WebControls.Label();
            this.LabelMonth = @__ctrl;
            @__ctrl.TemplateControl = this;
            @__ctrl.ApplyStyleSheetSkin(this.Page);
            @__ctrl.ID = "LabelMonth";
            @__ctrl.Text = global::System.Convert.ToString(this.GetGlobalResourceObject("Resource", "Month"), global::System.Globalization.CultureInfo.CurrentCulture);
            return @__ctrl;
        }
        
        /// <summary>
        /// Month picker. AutoPostBack submits the form as soon as the selection changes, and the
        /// Month trigger makes that an async postback of the panel. No items are added here, and
        /// neither data source reads Month's value directly.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private global::System.Web.UI.WebControls.DropDownList __BuildControlMonth() {
            global::System.Web.UI.WebControls.DropDownList @__ctrl;
            @__ctrl = new global::System.Web.UI.WebControls.DropDownList();
            this.Month = @__ctrl;
            @__ctrl.TemplateControl = this;
            @__ctrl.ApplyStyleSheetSkin(this.Page);
            @__ctrl.ID = "Month";
            @__ctrl.AutoPostBack = true;
            return @__ctrl;
        }
        
        /// <summary>
        /// Caption for the user picker, from the same "User" resource key as GridView1's first
        /// column header.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private global::System.Web.UI.WebControls.Label __BuildControlLabelUser() {
            global::System.Web.UI.WebControls.Label @__ctrl;
            @__ctrl = new global::System.Web.UI.WebControls.Label();
            this.LabelUser = @__ctrl;
            @__ctrl.TemplateControl = this;
            @__ctrl.ApplyStyleSheetSkin(this.Page);
            @__ctrl.ID = "LabelUser";
            @__ctrl.Text = global::System.Convert.ToString(this.GetGlobalResourceObject("Resource", "User"), global::System.Globalization.CultureInfo.CurrentCulture);
            return @__ctrl;
        }
        
        /// <summary>
        /// User picker whose SelectedValue feeds ObjectDataSource2's nUserID. AutoPostBack together
        /// with the UserList trigger refreshes the panel whenever the selection changes.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private global::System.Web.UI.WebControls.DropDownList __BuildControlUserList() {
            global::System.Web.UI.WebControls.DropDownList @__ctrl;
            @__ctrl = new global::System.Web.UI.WebControls.DropDownList();
            this.UserList = @__ctrl;
            @__ctrl.TemplateControl = this;
            @__ctrl.ApplyStyleSheetSkin(this.Page);
            @__ctrl.ID = "UserList";
            @__ctrl.AutoPostBack = true;
            return @__ctrl;
        }
        
        /// <summary>
        /// Applies page-level settings, then registers the content. The page uses Navigation.master
        /// and the Basic theme; view state is never encrypted and event validation is off.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private void __BuildControlTree(global::ASP.reportuseranswers_aspx @__ctrl) {
            @__ctrl.MasterPageFile = "~/Navigation.master";
            @__ctrl.EnableEventValidation = false;
            @__ctrl.Theme = "Basic";
            @__ctrl.ViewStateEncryptionMode = global::System.Web.UI.ViewStateEncryptionMode.Never;
            // Called before the content template is registered. Any culture it sets is therefore
            // in place when the resource-based headers and captions are later read with
            // CurrentCulture.
            this.InitializeCulture();
            // The name has to match a ContentPlaceHolder ID in Navigation.master. The builder
            // delegate runs later, when the master page instantiates that placeholder.
            @__ctrl.AddContentTemplate(@"ContentPlaceHolder1", new global::System.Web.UI.CompiledTemplateBuilder(new global::System.Web.UI.BuildTemplateMethod(this.__BuildControlContent1)));
        }
        
        /// <summary>
        /// Runs after the constructor has filled the static fields. It first hands the page its
        /// string resource, then builds the control tree, and finally attaches the shared file
        /// dependencies.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        protected override void FrameworkInitialize() {
            base.FrameworkInitialize();
            this.SetStringResourcePointer(global::ASP.reportuseranswers_aspx.__stringResource, 0);
            this.__BuildControlTree(this);
            this.AddWrappedFileDependencies(global::ASP.reportuseranswers_aspx.__fileDependencies);
        }
        
        /// <summary>
        /// Returns a fixed value that the framework uses to identify this page type. It stays the
        /// same for every instance and request.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        public override int GetTypeHashCode() {
            return 358948366;
        }
        
        /// <summary>
        /// Satisfies IHttpHandler on this class by handing the request to the base page, which runs
        /// the full page lifecycle.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        public override void ProcessRequest(global::System.Web.HttpContext context) {
            base.ProcessRequest(context);
        }
    }
}
