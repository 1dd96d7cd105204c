/*
 * Shows full-text search results for the text held in the session and runs the search on every
 * request, postbacks included. Paging rebinds the same result list. Sorting copies the list into a
 * DataTable by reflecting over CSearchResult's properties, so that a DataView can order it. Sort
 * column and direction are kept in view state. Each sort toggles the stored direction, so the
 * first sort is descending because the default is ASC.
 */
using System;
using System.Data;
using System.Web;
using System.Web.Security;
using System.Web.UI;
using System.Web.UI.WebControls;
using System.Web.UI.WebControls.WebParts;
using System.Web.UI.HtmlControls;
using System.Collections.Generic;
using System.ComponentModel;
using System.Data.OleDb;

public partial class SearchResults : BasePage
{
	/// <summary>
	/// Page_Load fills this again on each request, and the paging and sorting handlers read it
	/// after Page_Load has run.
	/// </summary>
	private List<CSearchResult> results = new List<CSearchResult>();

	protected void Page_Load(object sender, EventArgs e)
	{
		if (!IsPostBack)
		{
			if (!User.Identity.IsAuthenticated)
			{
				Response.Redirect("LoginPage.aspx");
			}
			GridView1.PageSize = CSettings.GetNumber("PageSize");
			((Label)ListHeader1.FindControl("Title")).Text = Resources.Resource.SearchResults;
			GLOBAL.MakeColumnsUpper(GridView1);
		}
		string s = Convert.ToString(Session["SearchText"]);
		// With no search text, the grid gets no data source and nothing is bound.
		if (s.Length == 0)
		{
			return;
		}
		FulltextSearch fs = new FulltextSearch();
		fs.Search(s, results);
		GridView1.DataSource = results;
		// Zero results skip binding, so the footer total is written only when there is something
		// to count; with 3 results it reads the upper-cased Total text, a space, then 3.
		if (results.Count > 0)
		{
			GridView1.DataBind();
			Object obj = GridView1.FooterRow.FindControl("LabelTotal");
			if (obj != null)
			{
				Label lbl = (Label)obj;
				lbl.Text = "" + Resources.Resource.Total.ToUpper() + " " + results.Count;
			}
		}
	}

	private string GridViewSortDirection
	{
		get
		{
			return ViewState["SortDirection"] as string ?? "ASC";
		}
		set
		{
			ViewState["SortDirection"] = value;
		}
	}

	private string GridViewSortExpression
	{
		get
		{
			return ViewState["SortExpression"] as string ?? string.Empty;
		}
		set
		{
			ViewState["SortExpression"] = value;
		}

	}

	private string GetSortDirection()
	{

		// Flips the stored direction and returns the new value; any other stored value is returned
		// unchanged.
		switch (GridViewSortDirection)
		{
			case "ASC":
				GridViewSortDirection = "DESC";
				break;

			case "DESC":
				GridViewSortDirection = "ASC";
				break;
		}
		return GridViewSortDirection;
	}

	protected DataView SortDataTable(DataTable dataTable, bool isPageIndexChanging)
	{
		if (dataTable != null)
		{
			DataView dataView = new DataView(dataTable);
			if (GridViewSortExpression != string.Empty)
			{
				// Paging reuses the current direction so the order holds across pages, while a
				// header sort toggles it.
				if (isPageIndexChanging)
				{
					dataView.Sort = string.Format("{0} {1}", GridViewSortExpression, GridViewSortDirection);
				}
				else
				{
					dataView.Sort = string.Format("{0} {1}", GridViewSortExpression, GetSortDirection());
				}
			}
			return dataView;
		}
		else
		{
			return new DataView();
		}
	}

	protected void GridView1_PageIndexChanging(object sender, GridViewPageEventArgs e)
	{
		GridView1.PageIndex = e.NewPageIndex;
		GridView1.DataBind();
	}

	protected void GridView1_Sorting(object sender, GridViewSortEventArgs e)
	{
		GridViewSortExpression = e.SortExpression;
		// The page index is saved before the bind and put back after it, so sorting keeps the user
		// on the same page.
		int pageIndex = GridView1.PageIndex;
		GridView1.DataSource = SortDataTable(ToDataTable(results), false);
		GridView1.DataBind();
		GridView1.PageIndex = pageIndex;
	}

	private static DataTable ToDataTable(List<CSearchResult> list)
	{
		DataTable table = new DataTable();
		PropertyDescriptorCollection props = TypeDescriptor.GetProperties(typeof(CSearchResult));
		foreach (PropertyDescriptor p in props)
		{
			// Nullable property types are unwrapped because DataTable columns need the underlying
			// type, and null values go in as DBNull.
			table.Columns.Add(p.Name, Nullable.GetUnderlyingType(p.PropertyType) ?? p.PropertyType);
		}
		foreach (CSearchResult item in list)
		{
			DataRow row = table.NewRow();
			foreach (PropertyDescriptor p in props)
			{
				row[p.Name] = p.GetValue(item) ?? DBNull.Value;
			}
			table.Rows.Add(row);
		}
		return table;
	}
}
