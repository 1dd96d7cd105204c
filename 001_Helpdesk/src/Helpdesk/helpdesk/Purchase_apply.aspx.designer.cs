namespace Helpdesk.Helpdesk {

    public partial class Purchase_apply {

        protected global::System.Web.UI.WebControls.TextBox txt_appusername;

        protected global::System.Web.UI.WebControls.TextBox txt_appdept;

        protected global::System.Web.UI.WebControls.TextBox txt_apptel;

        protected global::System.Web.UI.WebControls.TextBox txt_appemail;

        protected global::System.Web.UI.WebControls.TextBox txt_reason;

        protected global::System.Web.UI.WebControls.RequiredFieldValidator rf_reason;

        protected global::System.Web.UI.WebControls.DropDownList ddl_catname;

        protected global::System.Web.UI.WebControls.TextBox txt_productname;

        protected global::System.Web.UI.WebControls.RequiredFieldValidator rf_productname;

        protected global::System.Web.UI.WebControls.TextBox txt_number;

        protected global::System.Web.UI.WebControls.TextBox txt_intro;

        protected global::System.Web.UI.WebControls.Button btn_submit;
    }
}
