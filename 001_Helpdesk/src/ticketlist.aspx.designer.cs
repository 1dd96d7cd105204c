public partial class TicketList {
    
    /// <summary>
    /// ListHeader1 control.
    /// </summary>
    protected global::ASP.listheader_ascx ListHeader1;
    
    /// <summary>
    /// ListColumns1 control.
    /// </summary>
    protected global::ASP.listcolumns_ascx ListColumns1;
    
    /// <summary>
    /// ListFilter control.
    /// </summary>
    protected global::ASP.listfilter_ascx ListFilter;
    
    /// <summary>
    /// Label1 control.
    /// </summary>
    protected global::System.Web.UI.WebControls.Label Label1;
    
    /// <summary>
    /// ObjectDataSource1 control.
    /// </summary>
    protected global::System.Web.UI.WebControls.ObjectDataSource ObjectDataSource1;
    
    /// <summary>
    /// OuterUpdatePanel control.
    /// </summary>
    protected global::System.Web.UI.UpdatePanel OuterUpdatePanel;
    
    /// <summary>
    /// GridView1 control.
    /// </summary>
    protected global::MyGridView.GridView GridView1;
    
    /// <summary>
    /// UpdateProgress1 control.
    /// </summary>
    protected global::System.Web.UI.UpdateProgress UpdateProgress1;
    
    /// <summary>
    /// Button_Insert control.
    /// </summary>
    protected global::System.Web.UI.WebControls.Button Button_Insert;
    
    /// <summary>
    /// Button_Delete control.
    /// </summary>
    protected global::System.Web.UI.WebControls.Button Button_Delete;
    
    /// <summary>
    /// Button_Export control.
    /// </summary>
    protected global::System.Web.UI.WebControls.Button Button_Export;
    
    /// <summary>
    /// Button_ShowComments control.
    /// </summary>
    protected global::System.Web.UI.WebControls.Button Button_ShowComments;
    
    /// <summary>
    /// PanelUpdate0 control.
    /// </summary>
    protected global::System.Web.UI.WebControls.Panel PanelUpdate0;
    
    /// <summary>
    /// LabelUpdate control.
    /// </summary>
    protected global::System.Web.UI.WebControls.Label LabelUpdate;
    
    /// <summary>
    /// ImageExpandCollapse control.
    /// </summary>
    protected global::System.Web.UI.WebControls.ImageButton ImageExpandCollapse;
    
    /// <summary>
    /// CheckBox_Admin control.
    /// </summary>
    protected global::System.Web.UI.WebControls.CheckBox CheckBox_Admin;
    
    /// <summary>
    /// AdminList control.
    /// </summary>
    protected global::System.Web.UI.WebControls.DropDownList AdminList;
    
    /// <summary>
    /// CheckBox_Team control.
    /// </summary>
    protected global::System.Web.UI.WebControls.CheckBox CheckBox_Team;
    
    /// <summary>
    /// TeamList control.
    /// </summary>
    protected global::System.Web.UI.WebControls.DropDownList TeamList;
    
    /// <summary>
    /// CheckBox_Status control.
    /// </summary>
    protected global::System.Web.UI.WebControls.CheckBox CheckBox_Status;
    
    /// <summary>
    /// StatusList control.
    /// </summary>
    protected global::System.Web.UI.WebControls.DropDownList StatusList;
    
    /// <summary>
    /// CheckBox_Category control.
    /// </summary>
    protected global::System.Web.UI.WebControls.CheckBox CheckBox_Category;
    
    /// <summary>
    /// CategoryList control.
    /// </summary>
    protected global::System.Web.UI.WebControls.DropDownList CategoryList;
    
    /// <summary>
    /// CheckBox_Priority control.
    /// </summary>
    protected global::System.Web.UI.WebControls.CheckBox CheckBox_Priority;
    
    /// <summary>
    /// PriorityList control.
    /// </summary>
    protected global::System.Web.UI.WebControls.DropDownList PriorityList;
    
    /// <summary>
    /// CheckBox_Channel control.
    /// </summary>
    protected global::System.Web.UI.WebControls.CheckBox CheckBox_Channel;
    
    /// <summary>
    /// ChannelList control.
    /// </summary>
    protected global::System.Web.UI.WebControls.DropDownList ChannelList;
    
    /// <summary>
    /// Button_SetAttributes control.
    /// </summary>
    protected global::System.Web.UI.WebControls.Button Button_SetAttributes;
    
    /// <summary>
    /// Button_DeleteConfirms control.
    /// </summary>
    protected global::System.Web.UI.WebControls.Button Button_DeleteConfirms;
    
    /// <summary>
    /// Button_ToArchive control.
    /// </summary>
    protected global::System.Web.UI.WebControls.Button Button_ToArchive;
    
    /// <summary>
    /// Button_FromArchive control.
    /// </summary>
    protected global::System.Web.UI.WebControls.Button Button_FromArchive;
    
    /// <summary>
    /// PanelUpdate control.
    /// </summary>
    protected global::System.Web.UI.WebControls.Panel PanelUpdate;
    
    /// <summary>
    /// CollapsiblePanelExtender1 control.
    /// </summary>
    protected global::AjaxControlToolkit.CollapsiblePanelExtender CollapsiblePanelExtender1;
}
