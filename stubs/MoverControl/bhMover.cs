// Stand-in for the third-party web control MoverControl.bhMover (a two-list "mover":
// items move from the left list to the right list). Only the members the site calls:
// LeftItems, RightItems, DataBind. Renders two plain <select> lists with submit buttons,
// so it works without script; both lists are kept in view state.
using System;
using System.Collections.Specialized;
using System.Web.UI;
using System.Web.UI.WebControls;

namespace MoverControl
{
    public class bhMover : WebControl, IPostBackDataHandler
    {
        private readonly ListItemCollection leftItems = new ListItemCollection();
        private readonly ListItemCollection rightItems = new ListItemCollection();

        public bhMover() : base(HtmlTextWriterTag.Div) { }

        public ListItemCollection LeftItems { get { return leftItems; } }

        public ListItemCollection RightItems { get { return rightItems; } }

        public int Rows
        {
            get { object o = ViewState["Rows"]; return o == null ? 12 : (int)o; }
            set { ViewState["Rows"] = value; }
        }

        protected override void OnInit(EventArgs e)
        {
            base.OnInit(e);
            if (Page != null) Page.RegisterRequiresPostBack(this);
        }

        protected override object SaveViewState()
        {
            return new object[] { base.SaveViewState(), Pack(leftItems), Pack(rightItems) };
        }

        protected override void LoadViewState(object savedState)
        {
            object[] state = savedState as object[];
            if (state == null) { base.LoadViewState(savedState); return; }
            base.LoadViewState(state[0]);
            Unpack((string[])state[1], leftItems);
            Unpack((string[])state[2], rightItems);
        }

        private static string[] Pack(ListItemCollection items)
        {
            string[] packed = new string[items.Count * 2];
            for (int i = 0; i < items.Count; i++)
            {
                packed[i * 2] = items[i].Text;
                packed[i * 2 + 1] = items[i].Value;
            }
            return packed;
        }

        private static void Unpack(string[] packed, ListItemCollection items)
        {
            items.Clear();
            if (packed == null) return;
            for (int i = 0; i + 1 < packed.Length; i += 2)
                items.Add(new ListItem(packed[i], packed[i + 1]));
        }

        public bool LoadPostData(string postDataKey, NameValueCollection postCollection)
        {
            string key = UniqueID;
            if (postCollection[key + "$add"] != null)
                Move(postCollection.GetValues(key + "$left"), leftItems, rightItems);
            else if (postCollection[key + "$addall"] != null)
                MoveAll(leftItems, rightItems);
            else if (postCollection[key + "$remove"] != null)
                Move(postCollection.GetValues(key + "$right"), rightItems, leftItems);
            else if (postCollection[key + "$removeall"] != null)
                MoveAll(rightItems, leftItems);
            return false;
        }

        public void RaisePostDataChangedEvent() { }

        private static void Move(string[] indexes, ListItemCollection from, ListItemCollection to)
        {
            if (indexes == null) return;
            ListItemCollection moving = new ListItemCollection();
            foreach (string s in indexes)
            {
                int i;
                if (int.TryParse(s, out i) && i >= 0 && i < from.Count) moving.Add(from[i]);
            }
            foreach (ListItem item in moving)
            {
                from.Remove(item);
                if (to.FindByValue(item.Value) == null) to.Add(item);
            }
        }

        private static void MoveAll(ListItemCollection from, ListItemCollection to)
        {
            foreach (ListItem item in from)
                if (to.FindByValue(item.Value) == null) to.Add(item);
            from.Clear();
        }

        protected override void RenderContents(HtmlTextWriter writer)
        {
            writer.Write("<table class=\"mover\"><tr><td>");
            RenderList(writer, "$left", leftItems);
            writer.Write("</td><td style=\"vertical-align:middle;text-align:center\">");
            RenderButton(writer, "$add", ">");
            RenderButton(writer, "$addall", ">>");
            RenderButton(writer, "$remove", "<");
            RenderButton(writer, "$removeall", "<<");
            writer.Write("</td><td>");
            RenderList(writer, "$right", rightItems);
            writer.Write("</td></tr></table>");
        }

        private void RenderList(HtmlTextWriter writer, string suffix, ListItemCollection items)
        {
            writer.AddAttribute(HtmlTextWriterAttribute.Name, UniqueID + suffix);
            writer.AddAttribute(HtmlTextWriterAttribute.Id, ClientID + suffix.Replace("$", "_"));
            writer.AddAttribute(HtmlTextWriterAttribute.Multiple, "multiple");
            writer.AddAttribute(HtmlTextWriterAttribute.Size, Rows.ToString());
            writer.AddStyleAttribute(HtmlTextWriterStyle.Width, "220px");
            writer.RenderBeginTag(HtmlTextWriterTag.Select);
            for (int i = 0; i < items.Count; i++)
            {
                writer.AddAttribute(HtmlTextWriterAttribute.Value, i.ToString());
                writer.AddAttribute(HtmlTextWriterAttribute.Title, items[i].Value);
                writer.RenderBeginTag(HtmlTextWriterTag.Option);
                writer.WriteEncodedText(items[i].Text);
                writer.RenderEndTag();
            }
            writer.RenderEndTag();
        }

        private void RenderButton(HtmlTextWriter writer, string suffix, string text)
        {
            writer.AddAttribute(HtmlTextWriterAttribute.Type, "submit");
            writer.AddAttribute(HtmlTextWriterAttribute.Name, UniqueID + suffix);
            writer.AddAttribute(HtmlTextWriterAttribute.Value, text);
            writer.RenderBeginTag(HtmlTextWriterTag.Input);
            writer.RenderEndTag();
            writer.Write("<br />");
        }
    }
}
