public partial class CalteVo {
    
    /// <summary>
    /// Label1 control.
    /// </summary>
    /// <remarks>
    /// Auto-generated field.
    /// To modify move field declaration from designer file to code-behind file.
    /// </remarks>
    protected global::System.Web.UI.WebControls.Label Label1;

    protected override void FrameworkInitialize()
    {
        base.FrameworkInitialize();
        BuildLayout();
    }

    /// <summary>
    /// Builds the hidden red message label shown above the rights table.
    /// </summary>
    private void BuildLayout()
    {
        Label1 = new global::System.Web.UI.WebControls.Label();
        Label1.EnableTheming = false;
        Label1.ID = "Label1";
        Label1.ForeColor = global::System.Drawing.Color.Red;
        Label1.Visible = false;
        Controls.Add(Label1);
    }
}
