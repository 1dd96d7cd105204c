namespace Book.Admin {

    public partial class AdConfig {

        protected global::System.Web.UI.WebControls.CheckBox usead;

        protected global::System.Web.UI.WebControls.Panel pnl;

        protected global::System.Web.UI.WebControls.TextBox txt_ad;
    }
}
