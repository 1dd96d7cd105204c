using System;
using System.Configuration;
using System.Data;
using System.Data.OleDb;
using System.Web.UI.WebControls;

// The job page of a customer: JobPage sends a customer who may not open a job there to ?id=; the job
// is shown, read only, when it is one of the customer's jobs.
public class CustomJobPage : PageBase
{
    protected Label Label1;
    protected DetailsView DetailsView1;

    protected void Page_Load(object sender, EventArgs e)
    {
        if (!User.Identity.IsAuthenticated || CurrentUser == null)
        {
            Response.Redirect("LoginPage.aspx");
            return;
        }
        DataTable table = new DataTable();
        if (CurrentUser.CustomerID > 0)
        {
            OleDbDataAdapter adapter = new OleDbDataAdapter("select JOB_NUMBER, JOB_NAME, JOB_SUBJECT, ITEMSTATUS_NAME, JOB_DATE, JOB_DATEDUE, JOB_DATEFINISHED from TJob left join TItemStatus on ITEMSTATUS_ID = JOB_STATUS_ID where JOB_ID = ? and JOB_CUSTOMER_ID = ?",
                new OleDbConnection(ConfigurationManager.ConnectionStrings["Helpdesk"].ConnectionString));
            adapter.SelectCommand.Parameters.Add("JOB_ID", OleDbType.Integer).Value = GLOBAL.GetTextInt(Convert.ToString(Request.QueryString["id"]));
            adapter.SelectCommand.Parameters.Add("JOB_CUSTOMER_ID", OleDbType.Integer).Value = CurrentUser.CustomerID;
            adapter.Fill(table);
        }
        if (table.Rows.Count == 0)
        {
            Label1.Visible = true;
            Label1.Text = Resources.Resource.NotAuthorized;
        }
        DetailsView1.DataSource = table;
        DetailsView1.DataBind();
    }
}
