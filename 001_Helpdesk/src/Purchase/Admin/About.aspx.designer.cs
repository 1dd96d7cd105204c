namespace Purchase.Admin {

    public partial class about {

        protected global::System.Web.UI.WebControls.Literal copyright;
    }
}
