// Controls of EmailPage that its page (markup or compiled page class) declares and no designer file holds.
public partial class EmailPage {
    protected global::FredCK.FCKeditorV2.FCKeditor Body;
    protected global::System.Web.UI.WebControls.Button Button_Attachment_Add;
    protected global::System.Web.UI.WebControls.Button Button_CreateJob;
    protected global::System.Web.UI.WebControls.Button Button_CreateTicket;
    protected global::System.Web.UI.WebControls.Button Button_Delete;
    protected global::System.Web.UI.WebControls.Button Button_Forward;
    protected global::System.Web.UI.WebControls.Button Button_InsertFaq;
    protected global::System.Web.UI.WebControls.Button Button_Reply;
    protected global::System.Web.UI.WebControls.Button Button_Save;
    protected global::System.Web.UI.WebControls.Button Button_Send;
    protected global::System.Web.UI.WebControls.TextBox CC;
    protected global::AjaxControlToolkit.CollapsiblePanelExtender CollapsiblePanelExtender1;
    protected global::System.Web.UI.WebControls.TextBox Date;
    protected global::System.Web.UI.WebControls.FileUpload FileUpload_Attachment;
    protected global::System.Web.UI.WebControls.TextBox ForwardText;
    protected global::System.Web.UI.WebControls.TextBox From;
    protected global::System.Web.UI.WebControls.GridView GridView_Attachments;
    protected global::System.Web.UI.WebControls.ImageButton ImageExpandCollapse;
    protected global::System.Web.UI.WebControls.Label Label1;
    protected global::System.Web.UI.WebControls.Label LabelUpdate;
    protected global::System.Web.UI.WebControls.Label Label_Attachments;
    protected global::System.Web.UI.WebControls.Label Label_CC;
    protected global::System.Web.UI.WebControls.Label Label_Date;
    protected global::System.Web.UI.WebControls.Label Label_From;
    protected global::System.Web.UI.WebControls.Label Label_Subject;
    protected global::System.Web.UI.WebControls.Label Label_To;
    protected global::ASP.listheader_ascx ListHeader1;
    protected global::System.Web.UI.WebControls.ObjectDataSource ObjectDataSource1;
    protected global::System.Web.UI.WebControls.Panel Panel0;
    protected global::System.Web.UI.WebControls.Panel PanelUpdate;
    protected global::System.Web.UI.WebControls.TextBox ReplyText;
    protected global::System.Web.UI.WebControls.TextBox Subject;
    protected global::AjaxControlToolkit.TabContainer TabContainer1;
    protected global::AjaxControlToolkit.TabPanel TabPanelBody;
    protected global::System.Web.UI.WebControls.TextBox To;
}
