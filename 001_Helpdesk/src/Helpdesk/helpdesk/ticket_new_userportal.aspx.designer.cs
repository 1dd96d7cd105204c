namespace Helpdesk.Helpdesk
{
    public partial class Ticket_new
    {
        protected global::System.Web.UI.ScriptManager ScriptManager1;
        protected global::System.Web.UI.UpdatePanel UpdatePanel1;
        protected global::System.Web.UI.WebControls.DropDownList ddl_category1;
        protected global::System.Web.UI.WebControls.DropDownList ddl_category2;
        protected global::System.Web.UI.WebControls.DropDownList ddl_category3;
        protected global::System.Web.UI.WebControls.TextBox txt_title;
        protected global::System.Web.UI.WebControls.RequiredFieldValidator RequiredFieldValidator1;
        protected global::System.Web.UI.WebControls.DropDownList ddl_priority;
        protected global::System.Web.UI.WebControls.DropDownList ddl_status;
        protected global::System.Web.UI.WebControls.TextBox txt_contactname;
        protected global::System.Web.UI.WebControls.RequiredFieldValidator RequiredFieldValidator4;
        protected global::System.Web.UI.WebControls.TextBox txt_contactdept;
        protected global::System.Web.UI.WebControls.RequiredFieldValidator RequiredFieldValidator6;
        protected global::System.Web.UI.WebControls.TextBox txt_contacttel;
        protected global::System.Web.UI.WebControls.RequiredFieldValidator RequiredFieldValidator7;
        protected global::System.Web.UI.WebControls.TextBox txt_contactemail;
        protected global::System.Web.UI.WebControls.RequiredFieldValidator RequiredFieldValidator8;
        protected global::Dotnet.Controls.HtmlEdit txt_contents;
        protected global::System.Web.UI.WebControls.TextBox assettag;
        protected global::System.Web.UI.WebControls.TextBox serial;
        protected global::System.Web.UI.WebControls.TextBox os;
        protected global::System.Web.UI.WebControls.TextBox pcname;
        protected global::System.Web.UI.WebControls.TextBox txt_mainboardserialno;
        protected global::System.Web.UI.WebControls.TextBox txt_mainboardmanufacturer;
        protected global::System.Web.UI.WebControls.TextBox ip;
        protected global::System.Web.UI.WebControls.TextBox bit32;
        protected global::System.Web.UI.WebControls.TextBox usercheck;
        protected global::System.Web.UI.WebControls.TextBox ie;
        protected global::System.Web.UI.WebControls.Button Button1;
        protected global::System.Web.UI.WebControls.Literal lb_dept;
    }
}
