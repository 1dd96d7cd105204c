namespace helpdesk.helpdesk
{
    public partial class Asset_Scan_Detail
    {
        protected global::System.Web.UI.WebControls.TextBox pcname;

        protected global::System.Web.UI.WebControls.TextBox loginname;

        protected global::System.Web.UI.WebControls.TextBox bios_serialnumber;

        protected global::System.Web.UI.WebControls.TextBox bios_manufacturer;

        protected global::System.Web.UI.WebControls.TextBox os_caption;

        protected global::System.Web.UI.WebControls.TextBox os_installdate;

        protected global::System.Web.UI.WebControls.TextBox os_totalvirtualmemorysize;

        protected global::System.Web.UI.WebControls.TextBox disks;

        protected global::System.Web.UI.WebControls.TextBox bios_caption;

        protected global::System.Web.UI.WebControls.TextBox bios_version;

        protected global::System.Web.UI.WebControls.TextBox ip;

        protected global::System.Web.UI.WebControls.TextBox mac;

        protected global::System.Web.UI.WebControls.TextBox os_windowsdirectory;

        protected global::System.Web.UI.WebControls.TextBox processor;

        protected global::System.Web.UI.WebControls.TextBox processorcount;

        protected global::System.Web.UI.WebControls.TextBox os_serialnumber;

        protected global::System.Web.UI.WebControls.TextBox board_caption;

        protected global::System.Web.UI.WebControls.TextBox board_serialnumber;

        protected global::System.Web.UI.WebControls.TextBox bios_smbiosbiosversion;

        protected global::System.Web.UI.WebControls.TextBox is64;
    }
}
