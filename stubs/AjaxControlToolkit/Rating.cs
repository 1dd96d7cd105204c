// Stand-in for AjaxControlToolkit.Rating: a row of stars. Clicking a star stores its number in a
// hidden field (and posts the page back with AutoPostBack); the server then raises Changed.
using System;
using System.Collections.Specialized;
using System.Globalization;
using System.Web.UI;
using System.Web.UI.WebControls;

namespace AjaxControlToolkit
{
    public class RatingEventArgs : EventArgs
    {
        public RatingEventArgs(string value)
        {
            Value = value;
        }

        public string Value { get; private set; }

        public string Tag { get; set; }

        public string CallbackResult { get; set; }
    }

    public delegate void RatingEventHandler(object sender, RatingEventArgs e);

    public class Rating : WebControl, IPostBackDataHandler
    {
        public Rating()
            : base(HtmlTextWriterTag.Div)
        {
        }

        public int CurrentRating
        {
            get { object o = ViewState["CurrentRating"]; return o == null ? 0 : (int)o; }
            set { ViewState["CurrentRating"] = value; }
        }

        public int MaxRating
        {
            get { object o = ViewState["MaxRating"]; return o == null ? 5 : (int)o; }
            set { ViewState["MaxRating"] = value; }
        }

        public bool ReadOnly
        {
            get { object o = ViewState["ReadOnly"]; return o != null && (bool)o; }
            set { ViewState["ReadOnly"] = value; }
        }

        public bool AutoPostBack { get; set; }

        public string StarCssClass { get; set; }

        public string FilledStarCssClass { get; set; }

        public string EmptyStarCssClass { get; set; }

        /// <summary>
        /// No star in this stub ever takes this class; the toolkit applies it while a new rating is
        /// being sent.
        /// </summary>
        public string WaitingStarCssClass { get; set; }

        public event RatingEventHandler Changed;

        protected virtual void OnChanged(RatingEventArgs e)
        {
            if (Changed != null)
                Changed(this, e);
        }

        protected override void OnPreRender(EventArgs e)
        {
            base.OnPreRender(e);
            if (Page != null && !ReadOnly && Enabled)
            {
                Page.RegisterRequiresPostBack(this);
                if (AutoPostBack)
                    Page.ClientScript.GetPostBackEventReference(this, "");
            }
        }

        protected override void RenderContents(HtmlTextWriter writer)
        {
            bool editable = !ReadOnly && Enabled;
            string field = ClientID + "_value";
            if (editable)
            {
                writer.AddAttribute(HtmlTextWriterAttribute.Type, "hidden");
                writer.AddAttribute(HtmlTextWriterAttribute.Id, field);
                writer.AddAttribute(HtmlTextWriterAttribute.Name, UniqueID);
                writer.AddAttribute(HtmlTextWriterAttribute.Value, CurrentRating.ToString(CultureInfo.InvariantCulture));
                writer.RenderBeginTag(HtmlTextWriterTag.Input);
                writer.RenderEndTag();
            }
            for (int i = 1; i <= MaxRating; i++)
            {
                string css = (StarCssClass ?? "") + " " + (i <= CurrentRating ? FilledStarCssClass : EmptyStarCssClass);
                writer.AddAttribute(HtmlTextWriterAttribute.Class, css.Trim());
                writer.AddAttribute(HtmlTextWriterAttribute.Title, i.ToString(CultureInfo.InvariantCulture));
                if (editable)
                {
                    string click = "document.getElementById('" + field + "').value='" + i + "';";
                    if (AutoPostBack)
                        click += Page.ClientScript.GetPostBackEventReference(this, "") + ";";
                    click += "return false;";
                    writer.AddAttribute(HtmlTextWriterAttribute.Href, "#");
                    writer.AddAttribute(HtmlTextWriterAttribute.Onclick, click);
                    writer.RenderBeginTag(HtmlTextWriterTag.A);
                }
                else
                {
                    writer.RenderBeginTag(HtmlTextWriterTag.Span);
                }
                // Each star holds a filled or empty star character here, whereas the toolkit draws
                // its stars only through these CSS classes.
                writer.Write(i <= CurrentRating ? "&#9733;" : "&#9734;");
                writer.RenderEndTag();
            }
        }

        bool IPostBackDataHandler.LoadPostData(string postDataKey, NameValueCollection postCollection)
        {
            int value;
            string posted = postCollection[postDataKey];
            if (posted == null || !int.TryParse(posted, NumberStyles.Integer, CultureInfo.InvariantCulture, out value))
                return false;
            if (value < 0 || value > MaxRating || value == CurrentRating)
                return false;
            CurrentRating = value;
            return true;
        }

        void IPostBackDataHandler.RaisePostDataChangedEvent()
        {
            // Changed fires here only during a postback, so Tag stays unset and CallbackResult is
            // never sent anywhere; the toolkit raises Changed through a client callback and
            // returns CallbackResult to the browser.
            OnChanged(new RatingEventArgs(CurrentRating.ToString(CultureInfo.InvariantCulture)));
        }
    }
}
