// Stand-in for the third-party month calendar web control of the DayPilot library
// (namespaces DayPilot.Web.Ui, .Enums, .Events, .Events.Month), used by
// helpdesk/AnswerCalendar. Only what that page calls: DataSource, DataBind, the event
// BeforeEventRender with its event args and TagCollection, plus the field-name properties
// its markup sets. Renders the month of StartDate as a plain table, one cell a day, the
// events of the day inside (kept in view state).
using System;
using System.Collections;
using System.Collections.Generic;
using System.ComponentModel;
using System.Data;
using System.Globalization;
using System.Web;
using System.Web.UI;
using System.Web.UI.WebControls;
using DayPilot.Web.Ui.Enums;

namespace DayPilot.Web.Ui.Enums
{
    public enum WeekStarts
    {
        Sunday,
        Monday
    }
}

namespace DayPilot.Web.Ui
{
    /// <summary>The values of the tag fields (DataTagFields) of one event.</summary>
    public class TagCollection
    {
        private readonly List<string> values = new List<string>();

        public TagCollection(IEnumerable<string> values)
        {
            if (values != null) this.values.AddRange(values);
        }

        public int Count { get { return values.Count; } }

        public string this[int index] { get { return values[index]; } }
    }

    [Serializable]
    internal class MonthEvent
    {
        public string Text;
        public string Value;
        public DateTime Start;
        public DateTime End;
        public string[] Tags;
    }

    public class DayPilotMonth : WebControl
    {
        private object dataSource;
        private List<MonthEvent> events = new List<MonthEvent>();

        public DayPilotMonth() : base(HtmlTextWriterTag.Div) { }

        public event Events.Month.BeforeEventRenderEventHandler BeforeEventRender;

        public object DataSource
        {
            get { return dataSource; }
            set { dataSource = value; }
        }

        public string DataStartField
        {
            get { return (string)ViewState["DataStartField"] ?? "start"; }
            set { ViewState["DataStartField"] = value; }
        }

        public string DataEndField
        {
            get { return (string)ViewState["DataEndField"] ?? "end"; }
            set { ViewState["DataEndField"] = value; }
        }

        public string DataTextField
        {
            get { return (string)ViewState["DataTextField"] ?? "name"; }
            set { ViewState["DataTextField"] = value; }
        }

        public string DataValueField
        {
            get { return (string)ViewState["DataValueField"] ?? "id"; }
            set { ViewState["DataValueField"] = value; }
        }

        /// <summary>Comma-separated field names whose values become each event's Tag.</summary>
        public string DataTagFields
        {
            get { return (string)ViewState["DataTagFields"] ?? ""; }
            set { ViewState["DataTagFields"] = value; }
        }

        /// <summary>A day of the month shown; defaults to today.</summary>
        public DateTime StartDate
        {
            get { object o = ViewState["StartDate"]; return o == null ? DateTime.Today : (DateTime)o; }
            set { ViewState["StartDate"] = value; }
        }

        public WeekStarts WeekStarts
        {
            get { object o = ViewState["WeekStarts"]; return o == null ? WeekStarts.Monday : (WeekStarts)o; }
            set { ViewState["WeekStarts"] = value; }
        }

        /// <summary>A link for each event; {0} is replaced by the event's value.</summary>
        public string EventUrlFormat
        {
            get { return (string)ViewState["EventUrlFormat"] ?? ""; }
            set { ViewState["EventUrlFormat"] = value; }
        }

        public override void DataBind()
        {
            base.DataBind();
            events = new List<MonthEvent>();
            IEnumerable rows = null;
            object ds = dataSource;
            if (ds is DataSet) ds = ((DataSet)ds).Tables.Count > 0 ? ((DataSet)ds).Tables[0].DefaultView : null;
            if (ds is IListSource) rows = ((IListSource)ds).GetList();
            else rows = ds as IEnumerable;
            if (rows == null) return;
            string[] tagFields = DataTagFields.Split(new[] { ',' }, StringSplitOptions.RemoveEmptyEntries);
            foreach (object row in rows)
            {
                object start = DataBinder.Eval(row, DataStartField);
                if (start == null || start == DBNull.Value) continue;
                MonthEvent ev = new MonthEvent();
                ev.Start = Convert.ToDateTime(start);
                object end = DataBinder.Eval(row, DataEndField);
                ev.End = (end == null || end == DBNull.Value) ? ev.Start : Convert.ToDateTime(end);
                ev.Text = Convert.ToString(DataBinder.Eval(row, DataTextField));
                ev.Value = Convert.ToString(DataBinder.Eval(row, DataValueField));
                ev.Tags = new string[tagFields.Length];
                for (int i = 0; i < tagFields.Length; i++)
                    ev.Tags[i] = Convert.ToString(DataBinder.Eval(row, tagFields[i].Trim()));
                events.Add(ev);
            }
        }

        protected override object SaveViewState()
        {
            return new object[] { base.SaveViewState(), events.ToArray() };
        }

        protected override void LoadViewState(object savedState)
        {
            object[] state = savedState as object[];
            if (state == null) { base.LoadViewState(savedState); return; }
            base.LoadViewState(state[0]);
            events = new List<MonthEvent>((MonthEvent[])state[1]);
        }

        /// <summary>
        /// This stub writes static HTML with no script, unlike the real DayPilot control, which
        /// draws the calendar in the browser with JavaScript and handles event clicks and moves
        /// there. Here the only way to act on an event is the optional EventUrlFormat link.
        /// </summary>
        protected override void RenderContents(HtmlTextWriter writer)
        {
            DateTime first = new DateTime(StartDate.Year, StartDate.Month, 1);
            DateTime last = first.AddMonths(1);
            int firstDow = WeekStarts == WeekStarts.Monday ? 1 : 0;
            DateTime day = first.AddDays(-(((int)first.DayOfWeek - firstDow + 7) % 7));
            DateTimeFormatInfo fmt = CultureInfo.CurrentCulture.DateTimeFormat;

            writer.Write("<table class=\"month\" style=\"width:100%;border-collapse:collapse\" border=\"1\">");
            writer.Write("<caption>" + first.ToString("yyyy-MM") + "</caption><tr>");
            for (int i = 0; i < 7; i++)
                writer.Write("<th>" + HttpUtility.HtmlEncode(fmt.GetAbbreviatedDayName((DayOfWeek)((i + firstDow) % 7))) + "</th>");
            writer.Write("</tr>");
            while (day < last)
            {
                writer.Write("<tr>");
                for (int i = 0; i < 7; i++, day = day.AddDays(1))
                {
                    writer.Write(day.Month == first.Month ? "<td style=\"vertical-align:top;height:80px\">" : "<td style=\"vertical-align:top;height:80px;color:#aaa\">");
                    writer.Write("<div class=\"day\">" + day.Day + "</div>");
                    foreach (MonthEvent ev in events)
                    {
                        DateTime end = ev.End > ev.Start ? ev.End : ev.Start.AddTicks(1);
                        if (ev.Start < day.AddDays(1) && end > day) RenderEvent(writer, ev);
                    }
                    writer.Write("</td>");
                }
                writer.Write("</tr>");
            }
            writer.Write("</table>");
        }

        private void RenderEvent(HtmlTextWriter writer, MonthEvent ev)
        {
            Events.Month.BeforeEventRenderEventArgs e = new Events.Month.BeforeEventRenderEventArgs(ev.Value, ev.Text, ev.Start, ev.End, new TagCollection(ev.Tags));
            if (BeforeEventRender != null) BeforeEventRender(this, e);
            // Only Text and BackgroundColor, as the handler left them, affect the output in this
            // stub; the real month event args carry more settings, which have no counterpart here.
            writer.Write("<div class=\"event\" style=\"margin:1px;padding:1px 3px;background-color:" + HttpUtility.HtmlAttributeEncode(e.BackgroundColor) + "\">");
            if (EventUrlFormat != "")
                writer.Write("<a href=\"" + HttpUtility.HtmlAttributeEncode(string.Format(EventUrlFormat, HttpUtility.UrlEncode(ev.Value))) + "\">" + HttpUtility.HtmlEncode(e.Text) + "</a>");
            else
                writer.Write(HttpUtility.HtmlEncode(e.Text));
            writer.Write("</div>");
        }
    }
}

namespace DayPilot.Web.Ui.Events
{
    /// <summary>Event args of the day/week calendar's BeforeEventRender.</summary>
    public class BeforeEventRenderEventArgs : EventArgs
    {
        public BeforeEventRenderEventArgs(string value, string text, DateTime start, DateTime end, TagCollection tag)
        {
            Value = value; Text = text; Start = start; End = end; Tag = tag;
            BackgroundColor = "#ffffff"; BorderColor = "#000000"; DurationBarColor = "blue";
        }

        public string Value { get; private set; }
        public string Text { get; set; }
        public DateTime Start { get; private set; }
        public DateTime End { get; private set; }
        public TagCollection Tag { get; private set; }
        public string BackgroundColor { get; set; }
        public string BorderColor { get; set; }
        public string DurationBarColor { get; set; }
    }
}

namespace DayPilot.Web.Ui.Events.Month
{
    public delegate void BeforeEventRenderEventHandler(object sender, BeforeEventRenderEventArgs e);

    /// <summary>Event args of the month calendar's BeforeEventRender.</summary>
    public class BeforeEventRenderEventArgs : EventArgs
    {
        public BeforeEventRenderEventArgs(string value, string text, DateTime start, DateTime end, TagCollection tag)
        {
            Value = value; Text = text; Start = start; End = end; Tag = tag;
            BackgroundColor = "#ffffff";
        }

        public string Value { get; private set; }
        public string Text { get; set; }
        public DateTime Start { get; private set; }
        public DateTime End { get; private set; }
        public TagCollection Tag { get; private set; }
        public string BackgroundColor { get; set; }
    }
}
