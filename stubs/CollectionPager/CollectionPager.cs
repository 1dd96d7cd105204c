// Stand-in for the third-party paging web control SiteUtils.CollectionPager. It pages a
// data source for a list control (Repeater, DataList, GridView...) and renders page links.
// Members: DataSource (a DataSet, DataTable, DataView or any collection), BindToControl
// (the list control it pages), PageSize, QueryStringKey (the page number travels in the
// query string, so the links are plain GET links), CurrentPage, DataSourcePaged (the
// current page, to bind to the list control) and DataBind (binds the list control).
using System;
using System.Collections;
using System.ComponentModel;
using System.Data;
using System.Text;
using System.Web;
using System.Web.UI;
using System.Web.UI.WebControls;

namespace SiteUtils
{
    public class CollectionPager : WebControl
    {
        private object dataSource;
        private Control bindToControl;

        public CollectionPager() : base(HtmlTextWriterTag.Div) { }

        public object DataSource
        {
            get { return dataSource; }
            set { dataSource = value; }
        }

        public Control BindToControl
        {
            get { return bindToControl; }
            set { bindToControl = value; }
        }

        public int PageSize
        {
            get { object o = ViewState["PageSize"]; return o == null ? 10 : (int)o; }
            set { ViewState["PageSize"] = value; }
        }

        public string QueryStringKey
        {
            get { return (string)ViewState["QueryStringKey"] ?? "page"; }
            set { ViewState["QueryStringKey"] = value; }
        }

        /// <summary>1-based page number, read from the query string.</summary>
        public int CurrentPage
        {
            get
            {
                int page = 1;
                if (HttpContext.Current != null)
                    int.TryParse(HttpContext.Current.Request.QueryString[QueryStringKey], out page);
                if (page < 1) page = 1;
                int count = PageCount;
                if (count > 0 && page > count) page = count;
                return page;
            }
        }

        public int PageCount
        {
            get
            {
                int n = ItemCount;
                return n == 0 ? 0 : (n + PageSize - 1) / PageSize;
            }
        }

        public int ItemCount
        {
            get { ICollection c = AsCollection(); return c == null ? 0 : c.Count; }
        }

        public PagedDataSource DataSourcePaged
        {
            get
            {
                PagedDataSource paged = new PagedDataSource();
                paged.DataSource = AsEnumerable();
                paged.AllowPaging = true;
                paged.PageSize = PageSize;
                paged.CurrentPageIndex = Math.Max(CurrentPage - 1, 0);
                return paged;
            }
        }

        private IEnumerable AsEnumerable()
        {
            ICollection c = AsCollection();
            return c ?? new object[0];
        }

        private ICollection AsCollection()
        {
            object ds = dataSource;
            if (ds is DataSet) ds = ((DataSet)ds).Tables.Count > 0 ? ((DataSet)ds).Tables[0].DefaultView : null;
            if (ds is DataTable) ds = ((DataTable)ds).DefaultView;
            if (ds is IListSource) ds = ((IListSource)ds).GetList();
            if (ds is ICollection) return (ICollection)ds;
            if (ds is IEnumerable)
            {
                ArrayList list = new ArrayList();
                foreach (object o in (IEnumerable)ds) list.Add(o);
                return list;
            }
            return null;
        }

        public override void DataBind()
        {
            base.DataBind();
            if (bindToControl == null) return;
            PagedDataSource paged = DataSourcePaged;
            if (bindToControl is BaseDataList) ((BaseDataList)bindToControl).DataSource = paged;
            else if (bindToControl is Repeater) ((Repeater)bindToControl).DataSource = paged;
            else if (bindToControl is BaseDataBoundControl) ((BaseDataBoundControl)bindToControl).DataSource = paged;
            bindToControl.DataBind();
        }

        protected override void RenderContents(HtmlTextWriter writer)
        {
            int count = PageCount;
            if (count <= 1) return;
            int current = CurrentPage;
            writer.Write(string.Format("<span class=\"pager-info\">{0}/{1}</span> ", current, count));
            if (current > 1) RenderLink(writer, current - 1, "&lt;");
            for (int p = 1; p <= count; p++)
            {
                if (p == current) writer.Write("<b>" + p + "</b> ");
                else RenderLink(writer, p, p.ToString());
            }
            if (current < count) RenderLink(writer, current + 1, "&gt;");
        }

        private void RenderLink(HtmlTextWriter writer, int page, string text)
        {
            writer.Write("<a href=\"");
            writer.WriteEncodedText(PageUrl(page));
            writer.Write("\">" + text + "</a> ");
        }

        private string PageUrl(int page)
        {
            HttpRequest request = HttpContext.Current.Request;
            StringBuilder sb = new StringBuilder(request.Path);
            char sep = '?';
            foreach (string key in request.QueryString.AllKeys)
            {
                if (key == null || key == QueryStringKey) continue;
                sb.Append(sep).Append(HttpUtility.UrlEncode(key)).Append('=').Append(HttpUtility.UrlEncode(request.QueryString[key]));
                sep = '&';
            }
            sb.Append(sep).Append(HttpUtility.UrlEncode(QueryStringKey)).Append('=').Append(page);
            return sb.ToString();
        }
    }
}
