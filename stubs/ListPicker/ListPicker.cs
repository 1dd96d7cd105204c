// Stand-in for the third-party web control Dotnetcms.Controls.ListPicker (pick several
// values out of a bound list). Only the members the site calls: DataSource, DataField,
// SelectedItems, DataBind. Renders one plain check box per value; the values and the
// choice are kept across postbacks.
using System;
using System.Collections;
using System.Collections.Generic;
using System.Collections.Specialized;
using System.ComponentModel;
using System.Web.UI;
using System.Web.UI.WebControls;

namespace Dotnetcms.Controls
{
    public class ListPicker : WebControl, IPostBackDataHandler
    {
        private object dataSource;

        public ListPicker() : base(HtmlTextWriterTag.Div) { }

        public object DataSource
        {
            get { return dataSource; }
            set { dataSource = value; }
        }

        public string DataField
        {
            get { return (string)ViewState["DataField"] ?? ""; }
            set { ViewState["DataField"] = value; }
        }

        private string[] Items
        {
            get { return (string[])ViewState["Items"] ?? new string[0]; }
            set { ViewState["Items"] = value; }
        }

        public string[] SelectedItems
        {
            get { return (string[])ViewState["SelectedItems"] ?? new string[0]; }
            set { ViewState["SelectedItems"] = value ?? new string[0]; }
        }

        public override void DataBind()
        {
            base.OnDataBinding(EventArgs.Empty);
            List<string> values = new List<string>();
            IEnumerable rows = dataSource as IEnumerable;
            if (dataSource is IListSource) rows = ((IListSource)dataSource).GetList();
            if (rows != null)
            {
                foreach (object row in rows)
                {
                    object v = string.IsNullOrEmpty(DataField) ? row : DataBinder.Eval(row, DataField);
                    if (v != null && v != DBNull.Value) values.Add(v.ToString());
                }
            }
            Items = values.ToArray();
        }

        protected override void OnInit(EventArgs e)
        {
            base.OnInit(e);
            if (Page != null) Page.RegisterRequiresPostBack(this);
        }

        public bool LoadPostData(string postDataKey, NameValueCollection postCollection)
        {
            string[] posted = postCollection.GetValues(UniqueID) ?? new string[0];
            List<string> chosen = new List<string>();
            foreach (string item in Items)
                if (Array.IndexOf(posted, item) >= 0) chosen.Add(item);
            SelectedItems = chosen.ToArray();
            return false;
        }

        public void RaisePostDataChangedEvent() { }

        protected override void RenderContents(HtmlTextWriter writer)
        {
            string[] selected = SelectedItems;
            string[] items = Items;
            for (int i = 0; i < items.Length; i++)
            {
                string id = ClientID + "_" + i;
                writer.AddAttribute(HtmlTextWriterAttribute.Type, "checkbox");
                writer.AddAttribute(HtmlTextWriterAttribute.Name, UniqueID);
                writer.AddAttribute(HtmlTextWriterAttribute.Id, id);
                writer.AddAttribute(HtmlTextWriterAttribute.Value, items[i]);
                if (Array.IndexOf(selected, items[i]) >= 0)
                    writer.AddAttribute(HtmlTextWriterAttribute.Checked, "checked");
                writer.RenderBeginTag(HtmlTextWriterTag.Input);
                writer.RenderEndTag();
                writer.AddAttribute(HtmlTextWriterAttribute.For, id);
                writer.RenderBeginTag(HtmlTextWriterTag.Label);
                writer.WriteEncodedText(items[i]);
                writer.RenderEndTag();
                writer.Write("<br />");
            }
        }
    }
}
