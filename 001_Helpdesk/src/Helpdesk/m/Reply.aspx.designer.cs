namespace helpdesk.m {
    public partial class Reply {
        
        /// <summary>
        /// rpt_reply control.
        /// </summary>
        /// <remarks>
        /// Auto-generated field.
        /// To modify move field declaration from designer file to code-behind file.
        /// </remarks>
        protected global::System.Web.UI.WebControls.Repeater rpt_reply;
    }
}
