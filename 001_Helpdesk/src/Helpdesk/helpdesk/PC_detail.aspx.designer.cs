namespace Helpdesk.Helpdesk {

    public partial class PC_detail {

        protected global::System.Web.UI.WebControls.TextBox txt_pcname;

        protected global::System.Web.UI.WebControls.TextBox txt_assettag;

        protected global::System.Web.UI.WebControls.DropDownList ddl_spec;

        protected global::System.Web.UI.WebControls.TextBox txt_serial;

        protected global::System.Web.UI.WebControls.DropDownList ddl_dept;

        protected global::System.Web.UI.WebControls.TextBox txt_enduser;

        protected global::System.Web.UI.WebControls.DropDownList ddl_usetype;

        protected global::System.Web.UI.WebControls.DropDownList ddl_usestatus;

        protected global::System.Web.UI.WebControls.DropDownList ddl_os;

        protected global::System.Web.UI.WebControls.DropDownList ddl_office;

        protected global::System.Web.UI.WebControls.TextBox txt_buydate;

        protected global::System.Web.UI.WebControls.TextBox txt_expiredate;

        protected global::System.Web.UI.WebControls.TextBox txt_display;

        protected global::System.Web.UI.WebControls.TextBox txt_mainboardserialno;

        protected global::System.Web.UI.WebControls.TextBox txt_mainboardmanufacture;

        protected global::System.Web.UI.WebControls.TextBox txt_storeplace;

        protected global::System.Web.UI.WebControls.TextBox txt_ip;

        protected global::System.Web.UI.WebControls.TextBox txt_prezver1;

        protected global::System.Web.UI.WebControls.TextBox txt_prezver2;

        protected global::System.Web.UI.WebControls.TextBox txt_note;

        protected global::System.Web.UI.WebControls.Table tb_hardware;

        protected global::System.Web.UI.WebControls.Table tb_software;

        protected global::System.Web.UI.WebControls.GridView GridView1;
    }
}
