/// <summary>
/// User control base class that declares the FileUpload_Attachment field, which the
/// myfileupload_ascx subclass fills. Profile and ApplicationInstance cast the context's objects to
/// their types, and Page_Load does nothing.
/// </summary>
public class MyFileUpload : System.Web.UI.UserControl {

	protected System.Web.UI.WebControls.FileUpload FileUpload_Attachment;
	
	protected System.Web.Profile.DefaultProfile Profile {
		get {
			return ((System.Web.Profile.DefaultProfile)(this.Context.Profile));
		}
	}
	
	protected ASP.global_asax ApplicationInstance {
		get {
			return ((ASP.global_asax)(this.Context.ApplicationInstance));
		}
	}
	
	protected void Page_Load(object sender, System.EventArgs e) {
	}
}
