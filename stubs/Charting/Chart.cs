// Stand-in for the ASP.NET chart control (System.Web.UI.DataVisualization.Charting), which has
// no run-time under Mono. It keeps the chart's settings as the pages set them, binds its series to
// data like the original (XValueMember / YValueMembers, or points added in code) and renders the
// data as a plain HTML table: one row per point with its value and a bar of matching length.
using System;
using System.Collections;
using System.Collections.ObjectModel;
using System.ComponentModel;
using System.Drawing;
using System.Globalization;
using System.Web.UI;
using System.Web.UI.WebControls;

namespace System.Web.UI.DataVisualization.Charting
{
    public enum SeriesChartType { Point, FastPoint, Bubble, Line, Spline, StepLine, FastLine, Bar, StackedBar, StackedBar100, Column, StackedColumn, StackedColumn100, Area, SplineArea, StackedArea, StackedArea100, Pie, Doughnut }

    public enum ChartColorPalette { None, Bright, Grayscale, Excel, Light, Pastel, EarthTones, SemiTransparent, Berry, Chocolate, Fire, SeaGreen, BrightPastel }

    public enum ImageStorageMode { UseHttpHandler, UseImageLocation }

    public enum RenderType { ImageTag, ImageMap, BinaryStreaming }

    public enum GradientStyle { None, LeftRight, TopBottom, Center, DiagonalLeft, DiagonalRight, HorizontalCenter, VerticalCenter }

    public enum LightStyle { None, Simplistic, Realistic }

    public enum BorderSkinStyle { None, Emboss, Raised, Sunken, FrameThin1, FrameThin2, FrameThin3, FrameThin4, FrameThin5, FrameThin6, FrameTitle1, FrameTitle2, FrameTitle3, FrameTitle4, FrameTitle5, FrameTitle6, FrameTitle7, FrameTitle8 }

    public enum ChartDashStyle { NotSet, Dash, DashDot, DashDotDot, Dot, Solid }

    /// <summary>A collection whose items can also be found by their Name.</summary>
    public class NamedCollection<T> : Collection<T> where T : class, INamed
    {
        public T this[string name]
        {
            get
            {
                foreach (T item in this)
                    if (string.Equals(item.Name, name, StringComparison.Ordinal))
                        return item;
                throw new ArgumentException("No element named '" + name + "' in the collection.");
            }
        }

        public T FindByName(string name)
        {
            foreach (T item in this)
                if (string.Equals(item.Name, name, StringComparison.Ordinal))
                    return item;
            return null;
        }
    }

    public interface INamed
    {
        string Name { get; }
    }

    public class DataPoint
    {
        public DataPoint()
        {
        }

        public DataPoint(object x, object y)
        {
            XValue = x;
            YValue = y;
        }

        public object XValue { get; set; }

        public object YValue { get; set; }

        /// <summary>
        /// In the library AxisLabel is a settable string that stays empty until set; here it is
        /// read-only and built from XValue, so the point (5, 10) is labelled "5".
        /// </summary>
        public string AxisLabel
        {
            get { return XValue == null ? "" : Convert.ToString(XValue, CultureInfo.CurrentCulture); }
        }

        /// <summary>The Y value as a number, 0 where it is none.</summary>
        public double Number
        {
            get
            {
                if (YValue == null || YValue is DBNull)
                    return 0;
                double d;
                if (YValue is string)
                    return double.TryParse((string)YValue, NumberStyles.Any, CultureInfo.CurrentCulture, out d)
                        || double.TryParse((string)YValue, NumberStyles.Any, CultureInfo.InvariantCulture, out d) ? d : 0;
                try
                {
                    return Convert.ToDouble(YValue, CultureInfo.InvariantCulture);
                }
                catch (Exception)
                {
                    return 0;
                }
            }
        }
    }

    public class DataPointCollection : Collection<DataPoint>
    {
        public int AddXY(object xValue, params object[] yValue)
        {
            // Only the first Y value is stored, while the library's AddXY keeps every Y value
            // given in the point's YValues.
            Add(new DataPoint(xValue, yValue != null && yValue.Length > 0 ? yValue[0] : null));
            return Count - 1;
        }
    }

    public class Series : INamed
    {
        private readonly DataPointCollection m_points = new DataPointCollection();

        public Series()
        {
        }

        public Series(string name)
        {
            Name = name;
        }

        public string Name { get; set; }

        public SeriesChartType ChartType { get; set; } = SeriesChartType.Column;

        public string ChartArea { get; set; }

        public string Legend { get; set; }

        public string LegendText { get; set; }

        public ChartColorPalette Palette { get; set; }

        public string XValueMember { get; set; }

        public string YValueMembers { get; set; }

        public Color Color { get; set; }

        public Color BorderColor { get; set; }

        public string CustomProperties { get; set; }

        public string ToolTip { get; set; }

        public string Label { get; set; }

        [PersistenceMode(PersistenceMode.InnerProperty)]
        public DataPointCollection Points
        {
            get { return m_points; }
        }
    }

    public class SeriesCollection : NamedCollection<Series>
    {
    }

    public class LabelStyle
    {
        public double Interval { get; set; }
    }

    public class Axis
    {
        private LabelStyle m_labelStyle = new LabelStyle();

        public string Title { get; set; }

        [PersistenceMode(PersistenceMode.InnerProperty)]
        public LabelStyle LabelStyle
        {
            get { return m_labelStyle; }
            set { m_labelStyle = value ?? new LabelStyle(); }
        }
    }

    public class ChartArea3DStyle
    {
        public bool Enable3D { get; set; }

        public LightStyle LightStyle { get; set; }
    }

    public class ChartArea : INamed
    {
        private Axis m_axisX = new Axis();
        private Axis m_axisY = new Axis();
        private ChartArea3DStyle m_area3DStyle = new ChartArea3DStyle();

        public string Name { get; set; }

        public Color BackColor { get; set; }

        public Color BackSecondaryColor { get; set; }

        public Color ShadowColor { get; set; }

        public GradientStyle BackGradientStyle { get; set; }

        [PersistenceMode(PersistenceMode.InnerProperty)]
        public Axis AxisX
        {
            get { return m_axisX; }
            set { m_axisX = value ?? new Axis(); }
        }

        [PersistenceMode(PersistenceMode.InnerProperty)]
        public Axis AxisY
        {
            get { return m_axisY; }
            set { m_axisY = value ?? new Axis(); }
        }

        [PersistenceMode(PersistenceMode.InnerProperty)]
        public ChartArea3DStyle Area3DStyle
        {
            get { return m_area3DStyle; }
            set { m_area3DStyle = value ?? new ChartArea3DStyle(); }
        }
    }

    public class ChartAreaCollection : NamedCollection<ChartArea>
    {
    }

    public class Legend : INamed
    {
        public string Name { get; set; }

        public Color BackColor { get; set; }

        public bool IsEquallySpacedItems { get; set; }

        public bool IsTextAutoFit { get; set; } = true;
    }

    public class LegendCollection : NamedCollection<Legend>
    {
    }

    public class Title : INamed
    {
        public Title()
        {
        }

        public Title(string text)
        {
            Text = text;
        }

        public string Name { get; set; }

        public string Text { get; set; }
    }

    public class TitleCollection : NamedCollection<Title>
    {
    }

    public class BorderSkin
    {
        public BorderSkinStyle SkinStyle { get; set; }
    }

    [ParseChildren(true)]
    [PersistChildren(false)]
    public class Chart : DataBoundControl
    {
        private readonly SeriesCollection m_series = new SeriesCollection();
        private readonly ChartAreaCollection m_chartAreas = new ChartAreaCollection();
        private readonly LegendCollection m_legends = new LegendCollection();
        private readonly TitleCollection m_titles = new TitleCollection();
        private BorderSkin m_borderSkin = new BorderSkin();

        [PersistenceMode(PersistenceMode.InnerProperty)]
        public SeriesCollection Series
        {
            get { return m_series; }
        }

        [PersistenceMode(PersistenceMode.InnerProperty)]
        public ChartAreaCollection ChartAreas
        {
            get { return m_chartAreas; }
        }

        [PersistenceMode(PersistenceMode.InnerProperty)]
        public LegendCollection Legends
        {
            get { return m_legends; }
        }

        [PersistenceMode(PersistenceMode.InnerProperty)]
        public TitleCollection Titles
        {
            get { return m_titles; }
        }

        [PersistenceMode(PersistenceMode.InnerProperty)]
        public BorderSkin BorderSkin
        {
            get { return m_borderSkin; }
            set { m_borderSkin = value ?? new BorderSkin(); }
        }

        public ImageStorageMode ImageStorageMode { get; set; }

        public RenderType RenderType { get; set; }

        public GradientStyle BackGradientStyle { get; set; }

        public ChartDashStyle BorderDashStyle { get; set; }

        public ChartColorPalette Palette { get; set; }

        public bool IsSoftShadows { get; set; } = true;

        public bool IsMapEnabled { get; set; } = true;

        protected override void OnLoad(EventArgs e)
        {
            base.OnLoad(e);
            // The points are not kept in view state: bind to the data source on every request.
            if (IsBoundUsingDataSourceID)
                RequiresDataBinding = true;
        }

        protected override void PerformDataBinding(IEnumerable data)
        {
            base.PerformDataBinding(data);
            if (data == null)
                return;
            foreach (Series series in m_series)
            {
                if (string.IsNullOrEmpty(series.XValueMember) && string.IsNullOrEmpty(series.YValueMembers))
                    continue;
                series.Points.Clear();
                // Only the first comma-separated name in YValueMembers is bound; the library binds
                // one Y value per listed member.
                string y = (series.YValueMembers ?? "").Split(',')[0].Trim();
                foreach (object item in data)
                {
                    object xValue = string.IsNullOrEmpty(series.XValueMember) ? (object)(series.Points.Count + 1) : DataBinder.GetPropertyValue(item, series.XValueMember);
                    object yValue = string.IsNullOrEmpty(y) ? null : DataBinder.GetPropertyValue(item, y);
                    series.Points.Add(new DataPoint(xValue, yValue));
                }
            }
        }

        /// <summary>
        /// The library renders the chart as an image, by default an img tag chosen through
        /// RenderType and ImageStorageMode; this stub writes a div with one HTML table per series
        /// and ignores chart areas, legends, palette, border skin and 3D settings.
        /// </summary>
        protected override HtmlTextWriterTag TagKey
        {
            get { return HtmlTextWriterTag.Div; }
        }

        protected override void RenderContents(HtmlTextWriter writer)
        {
            foreach (Title title in m_titles)
            {
                if (string.IsNullOrEmpty(title.Text))
                    continue;
                writer.AddAttribute(HtmlTextWriterAttribute.Class, "chartTitle");
                writer.RenderBeginTag(HtmlTextWriterTag.Div);
                writer.WriteEncodedText(title.Text);
                writer.RenderEndTag();
            }
            foreach (Series series in m_series)
            {
                if (series.Points.Count == 0)
                    continue;
                double max = 0, sum = 0;
                foreach (DataPoint p in series.Points)
                {
                    max = Math.Max(max, Math.Abs(p.Number));
                    sum += p.Number;
                }
                bool pie = series.ChartType == SeriesChartType.Pie || series.ChartType == SeriesChartType.Doughnut;
                // Unlike the library, a series without a Color takes no colour from Palette but is
                // drawn SteelBlue, and any alpha in its colour is dropped, so the bar is always
                // opaque.
                Color color = series.Color.IsEmpty ? Color.SteelBlue : Color.FromArgb(255, series.Color);

                writer.AddAttribute(HtmlTextWriterAttribute.Class, "chartSeries");
                writer.AddAttribute("data-series", series.Name ?? "");
                writer.RenderBeginTag(HtmlTextWriterTag.Table);
                writer.RenderBeginTag(HtmlTextWriterTag.Caption);
                writer.WriteEncodedText(series.Name ?? "");
                writer.RenderEndTag();
                foreach (DataPoint p in series.Points)
                {
                    double value = p.Number;
                    writer.RenderBeginTag(HtmlTextWriterTag.Tr);
                    writer.RenderBeginTag(HtmlTextWriterTag.Td);
                    writer.WriteEncodedText(p.AxisLabel);
                    writer.RenderEndTag();
                    writer.AddStyleAttribute(HtmlTextWriterStyle.TextAlign, "right");
                    writer.RenderBeginTag(HtmlTextWriterTag.Td);
                    writer.WriteEncodedText(value.ToString("0.##", CultureInfo.CurrentCulture));
                    // Pie and doughnut series are not drawn as slices; each value instead shows
                    // its share of the series sum, so 25 of a sum of 100 reads 25.0% under en-US.
                    if (pie && sum != 0)
                        writer.WriteEncodedText(" (" + (value / sum).ToString("P1", CultureInfo.CurrentCulture) + ")");
                    writer.RenderEndTag();
                    writer.RenderBeginTag(HtmlTextWriterTag.Td);
                    // Bars are scaled so the largest absolute value is 200 px wide: with a maximum
                    // of 40, a value of -10 gets a 50 px bar.
                    int width = max > 0 ? (int)Math.Round(200 * Math.Abs(value) / max) : 0;
                    writer.AddStyleAttribute(HtmlTextWriterStyle.Display, "inline-block");
                    writer.AddStyleAttribute(HtmlTextWriterStyle.Width, width.ToString(CultureInfo.InvariantCulture) + "px");
                    writer.AddStyleAttribute(HtmlTextWriterStyle.Height, "10px");
                    writer.AddStyleAttribute(HtmlTextWriterStyle.BackgroundColor, ColorTranslator.ToHtml(color));
                    writer.RenderBeginTag(HtmlTextWriterTag.Span);
                    writer.RenderEndTag();
                    writer.RenderEndTag();
                    writer.RenderEndTag();
                }
                writer.RenderEndTag();
            }
        }
    }
}
