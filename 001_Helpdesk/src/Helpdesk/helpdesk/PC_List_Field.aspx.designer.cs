namespace helpdesk.helpdesk
{
    public partial class PC_List_Field
    {
        protected global::System.Web.UI.WebControls.CheckBoxList cbl_fileds;

        protected global::System.Web.UI.WebControls.Button btn_update;
    }
}
