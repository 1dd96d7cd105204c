using System;
using System.Drawing;
using System.Web.UI;
using System.Web.UI.WebControls;

// Code-behind of the jobs tab of the ticket page (ASP.jobs_ascx, ASP/jobs.ascx.designer.cs): the jobs
// linked to the ticket of ?ID= through TEntityLink.
public partial class Jobs : System.Web.UI.UserControl
{
    protected ObjectDataSource ObjectDataSource1;
    protected GridView GridView1;

    protected void Page_Load(object sender, EventArgs e)
    {
        if (!IsPostBack)
        {
            GLOBAL.MakeColumnsUpper(GridView1);
            ObjectDataSource1.SelectParameters.Add(new Parameter("nEntityTypeID", TypeCode.Int32, GLOBAL.ENTITY_TYPE.ENT_TICKET.ToString()));
            ObjectDataSource1.SelectParameters.Add(new Parameter("nArchive", TypeCode.Int32, "0"));
        }
    }

    protected void GridView1_RowCreated(object sender, GridViewRowEventArgs e)
    {
        // the last two columns carry the status id and the overdue hours for the row colours
        if (e.Row.Cells.Count > 16)
        {
            e.Row.Cells[15].Visible = false;
            e.Row.Cells[16].Visible = false;
        }
        GLOBAL.AddMouseOnRow(e);
    }

    protected void GridView1_RowDataBound(object sender, GridViewRowEventArgs e)
    {
        if (e.Row.RowType == DataControlRowType.DataRow)
        {
            Label OverdueX = (Label)e.Row.FindControl("OVERDUE");
            if (OverdueX != null && OverdueX.Text.Length > 0 && GLOBAL.GetTextInt(OverdueX.Text) > 0)
            {
                e.Row.Cells[11].BackColor = Color.FromArgb(255, 0, 0);
            }
        }
    }
}
