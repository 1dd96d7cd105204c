/*
 * Lists departments for users in the Leaders role and deletes the rows they check through
 * ObjectDataSource1. Page_Load sends other users away on the first request. RowDataBound hides
 * controls on rows whose ISVIRTUAL value is true and sets the edit button's CommandArgument. The
 * delete handler reloads each checked department by its data key and skips virtual ones and ones
 * the user may not remove. It reports failures in Label1, then rebinds the grid.
 */
using System;
using Microsoft.VisualBasic.CompilerServices;

public partial class DepartmentList : System.Web.UI.Page
{
    private void Page_Load(object sender, EventArgs e)
    {
        // Label1 is hidden on every request, so an error shown by the delete handler lasts only
        // until the next postback.
        Label1.Visible = false;

        // The role check runs only on the first request; postbacks are not checked again here.
        if (!this.IsPostBack)
        {
            if (!this.User.IsInRole("Leaders"))
            {
                Response.Redirect("AccessDenied.aspx");
            }
        }
    }

    protected void GridView1_RowDataBound(object sender, System.Web.UI.WebControls.GridViewRowEventArgs e)
    {
        if (e.Row.RowType == System.Web.UI.WebControls.DataControlRowType.DataRow)
        {
            System.Data.DataRowView view = (System.Data.DataRowView)e.Row.DataItem;

            // A null ISVIRTUAL counts as a real department for deletion, so the delete button
            // shows for null or false and is hidden for true.
            if ((view["ISVIRTUAL"] is DBNull) || ((view["ISVIRTUAL"] is bool) && !((bool)view["ISVIRTUAL"])))
            {
                if (e.Row.FindControl("ID_DELETE") != null)
                    e.Row.FindControl("ID_DELETE").Visible = true;
                else
                    ((System.Web.UI.WebControls.ImageButton)e.Row.FindControl("ID_DELETE")).Visible = false;
            }
            else
                ((System.Web.UI.WebControls.ImageButton)e.Row.FindControl("ID_DELETE")).Visible = false;

            // Unlike the delete check above, a null ISVIRTUAL hides the edit button here, as does
            // true.
            if (view["ISVIRTUAL"] is DBNull || Convert.ToBoolean(view["ISVIRTUAL"]))
            {
                ((System.Web.UI.WebControls.ImageButton)e.Row.FindControl("Button_Edit")).Visible = false;
            }

            System.Web.UI.WebControls.CheckBox chk = default(System.Web.UI.WebControls.CheckBox);
            chk = (System.Web.UI.WebControls.CheckBox)e.Row.FindControl("chkSelect");

            if (view["ISVIRTUAL"] is DBNull || Convert.ToBoolean(view["ISVIRTUAL"]))
            {
                if ((chk != null))
                    chk.Visible = false;
            }

            System.Web.UI.WebControls.ImageButton btnname1 = default(System.Web.UI.WebControls.ImageButton);
            btnname1 = (System.Web.UI.WebControls.ImageButton)e.Row.FindControl("Button_Edit");
            // The edit button carries the row's DEPARTMENT_ID as its command argument, e.g. "17"
            // for department 17.
            btnname1.CommandArgument = Convert.ToString(view["DEPARTMENT_ID"]);
        }
    }

    /// <summary>
    /// With nothing stored in session under LoadDepartment every department counts as active;
    /// otherwise the string forms are compared, so a stored "5" matches DepartmentID 5.
    /// </summary>
    public bool CheckIfThisIsAnActiveDepartment(int DepartmentID)
    {
        if (Session["LoadDepartment"] == null)
        {
            return true;
        }
        else
        {
            return (Convert.ToString(Session["LoadDepartment"]) == Convert.ToString(DepartmentID));
        }
    }
    /// <summary>
    /// Обработчик события click для кнопки Insert (Добавить)
    /// </summary>
    protected void Button_Insert_Click(object sender, EventArgs e)
    {
        Response.Redirect("DepartmentPage.aspx");
    }

    /// <summary>
    /// Обработчик события click для кнопки Delete (Удалить)
    /// </summary>
    protected void Button_Delete_Click(object sender, EventArgs e)
    {
        // Each deletable row later sets this parameter to its own key just before calling Delete.
        ObjectDataSource1.DeleteParameters[0].DefaultValue = null;
        System.Web.UI.Control ctrl = default(System.Web.UI.Control);
        // Rows are handled one at a time. A failure on one row is caught and the loop goes on, so
        // Label1 shows the message from the last row that failed.
        foreach (System.Web.UI.WebControls.GridViewRow gvw in GridView1.Rows)
        {
            ctrl = (System.Web.UI.Control)gvw.FindControl("chkSelect");

            if ((ctrl != null) && (((System.Web.UI.WebControls.CheckBox)ctrl).Checked))
            {
                try
                {
                    using (Report1TableAdapters.vDEPARTMENTSTableAdapter vDEPARTMENTSTableAdapter1 = new Report1TableAdapters.vDEPARTMENTSTableAdapter())
                    {
                        System.Data.SqlClient.SqlConnection con = new System.Data.SqlClient.SqlConnection();
                        string connectionString = Resources.Resource.DBConnectionString;
                        vDEPARTMENTSTableAdapter1.Connection = ASUTPClass.BP.MakeConnection(ref con, ref connectionString);
                        Report1.vDEPARTMENTSDataTable vDEPARTMENTSDataTable1 = new Report1.vDEPARTMENTSDataTable();
                        // The department is reloaded by the row's data key, so the ISVIRTUAL and
                        // CREATEDBY checks use stored values rather than what the grid rendered.
                        vDEPARTMENTSTableAdapter1.FillById(vDEPARTMENTSDataTable1, Convert.ToInt32(GridView1.DataKeys[gvw.RowIndex].Value));
                        if (vDEPARTMENTSDataTable1[0].ISVIRTUAL)
                            continue;

                        // A row is deleted only if the current user created it or is in
                        // GlobalAdmins or Leaders; otherwise it is skipped without a message.
                        if (!(vDEPARTMENTSDataTable1[0].CREATEDBY == User.Identity.Name || User.IsInRole("GlobalAdmins") || User.IsInRole("Leaders")))
                            continue;
                    }

                    ObjectDataSource1.DeleteParameters[0].DefaultValue = Convert.ToString((object)Convert.ToInt32(GridView1.DataKeys[gvw.RowIndex].Value), System.Globalization.CultureInfo.CurrentCulture);
                    ObjectDataSource1.Delete();
                }
                catch (Exception exc)
                {
                    System.Web.UI.WebControls.Label label2 = gvw.FindControl("Label2") as System.Web.UI.WebControls.Label;
                    string rowName = (label2 != null) ? label2.Text.Trim() : "";
                    // An exact, case-sensitive match with the reference-constraint message gets
                    // that fixed text; any other exception message is shown as it is. Both are
                    // prefixed with the row's Label2 text.
                    switch (Operators.CompareString(exc.Message, ASUTPClass.PM.ERR_REFERENCE_CONSTRAINT, false))
                    {
                        case 0:
                            {
                                Label1.Text = rowName + ". " + ASUTPClass.PM.ERR_REFERENCE_CONSTRAINT + ".";
                                Label1.Visible = true;
                                break;
                            }

                        default:
                            {
                                Label1.Text = rowName + ". " + exc.Message + ".";
                                Label1.Visible = true;
                                break;
                            }
                    }
                }
            }
        }

        // Rebinding refreshes the grid so deleted rows disappear.
        GridView1.DataBind();
    }
}
