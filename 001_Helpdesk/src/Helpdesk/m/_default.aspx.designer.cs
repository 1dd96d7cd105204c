namespace helpdesk.m {
    public partial class _default {
        
        /// <summary>
        /// ph_dashboard control.
        /// </summary>
        /// <remarks>
        /// Auto-generated field.
        /// To modify move field declaration from designer file to code-behind file.
        /// </remarks>
        protected global::System.Web.UI.WebControls.PlaceHolder ph_dashboard;
    }
}
