/*
 * Builds and renders the helpdesk settings page on top of the Settings base class. When the page
 * framework initializes an instance, it places 55 server controls for e-mail, layout,
 * organisational-unit and system-information settings into the master page's ContentPlaceHolder1
 * region. Each control comes from its own builder method, which stores it in an inherited field,
 * applies the stylesheet skin, and sets its ID, text and list items. The content builder then adds
 * the controls in a fixed order, and the render method writes literal HTML and an inline script
 * around them, picking each control by its position in that order. The add order and the render
 * indices must therefore change together. Static fields hold the string resource and the file
 * dependency list; they are filled on the first construction and shared by every later instance.
 */
namespace ASP {
    using System;
    using System.Web;
    using System.Web.Security;
    using System.Web.UI;
    using System.Web.UI.WebControls;
    using System.Web.UI.WebControls.WebParts;
    using System.Web.UI.HtmlControls;
    using System.Web.Profile;
    using System.Web.Mail;
    using System.Diagnostics;
    using System.DirectoryServices;
    using AjaxControlToolkit;
    
    
    /// <summary>
    /// Request handler for ~/Settings.aspx. The control fields and the event handlers wired below
    /// (Button_Save_Click, Button_CreateSearchIndex_Click, Button_Upgrade_Click,
    /// OrgUnitList_SelectedIndexChanged) are not declared here, so they come from Settings. This
    /// class adds the control tree, the markup and the request entry point. Implementing
    /// IHttpHandler lets the runtime pass a request straight to ProcessRequest.
    /// </summary>
    [System.Runtime.CompilerServices.CompilerGlobalScopeAttribute()]
    public class settings_aspx : global::Settings, System.Web.IHttpHandler {
        
        /// <summary>
        /// Becomes true once the constructor has loaded the two shared objects below. While it is
        /// false, every new instance loads them again.
        /// </summary>
        private static bool @__initialized;
        
        /// <summary>
        /// String resource shared by all instances. FrameworkInitialize points each instance at it
        /// with offset 0, and the render method copies blocks out of it by offset and length. It
        /// must be loaded before any page renders.
        /// </summary>
        private static object @__stringResource;
        
        /// <summary>
        /// Wrapped form of the six dependency paths. The constructor builds it once, and
        /// FrameworkInitialize registers it on every request.
        /// </summary>
        private static object @__fileDependencies;
        
        /// <summary>
        /// Sets the page's application-relative path, loads the shared resources on first use, and
        /// raises the request time limit. The shared statics are filled before FrameworkInitialize
        /// runs, which is where they are read.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCodeAttribute()]
        public settings_aspx() {
            // Application-relative path this page answers for. The page framework uses it when
            // resolving relative paths such as the "~/Navigation.master" master page file and
            // "~/Images/insert.gif".
            this.AppRelativeVirtualPath = "~/Settings.aspx";
            // Only the first construction reads the resource and builds the dependency list. Later
            // instances reuse the static values, because the flag is set at the end of this block.
            if ((ASP.settings_aspx.@__initialized == false)) {
                // Reads the page's embedded string resource. The render method later copies one
                // block of it through WriteUTF8ResourceString.
                ASP.settings_aspx.@__stringResource = this.ReadStringResource();
                // Six paths: the page markup, its master page, the page's code file, the master
                // page's code file, and the ListHeader user control with its code file. Adding a
                // file the page depends on means growing this array and adding an entry.
                string[] dependencies = new string[6];
                dependencies[0] = "~/Settings.aspx";
                dependencies[1] = "~/Navigation.master";
                dependencies[2] = "~/Navigation.master.cs";
                dependencies[3] = "~/Settings.aspx.cs";
                dependencies[4] = "~/ListHeader.ascx";
                dependencies[5] = "~/ListHeader.ascx.cs";
                // Wraps the six paths once into the form AddWrappedFileDependencies expects, so
                // requests do not rebuild the list.
                ASP.settings_aspx.@__fileDependencies = this.GetWrappedFileDependencies(dependencies);
                ASP.settings_aspx.@__initialized = true;
            }
            // ScriptTimeout is in seconds: 30,000,000 / 86,400 ≈ 347 days. The runtime applies
            // this limit only when debug compilation is off. This lets long requests on this page,
            // such as those from the search index and upgrade buttons, run without being cut off.
            this.Server.ScriptTimeout = 30000000;
        }

      
      #region Control Rendering
      
      /// <summary>
      /// Creates the ListHeader user control and stores it in ListHeader1. InitializeAsUserControl
      /// gives it this page and builds its own child tree, so it runs before the ID is set and
      /// before the control is added to the content. The control is added first, so it sits at
      /// index 0 of the content container.
      /// </summary>
      [System.Diagnostics.DebuggerNonUserCodeAttribute()]
private ASP.listheader_ascx @__BuildControlListHeader1() {
            ASP.listheader_ascx @__ctrl;
            @__ctrl = new ASP.listheader_ascx();
            this.ListHeader1 = @__ctrl;
            @__ctrl.InitializeAsUserControl(this.Page);
            @__ctrl.ID = "ListHeader1";
            return @__ctrl;
        }

        /// <summary>
        /// Creates Label1, a red label that starts hidden. Because Visible is false it renders
        /// nothing until code sets Visible to true, but it still fills index 1 of the content
        /// container.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.Label @__BuildControlLabel1() {
            System.Web.UI.WebControls.Label @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.Label();
            this.Label1 = @__ctrl;
            // TemplateControl ties the control to this page, so resource and path look-ups made
            // for it resolve against the settings page rather than the master page.
            @__ctrl.TemplateControl = this;
            // Applies the stylesheet-theme skin for a Label with no SkinID. Properties set after
            // this call, such as ForeColor, override what the skin set.
            @__ctrl.ApplyStyleSheetSkin(this.Page);
            // Turning theming off keeps the page theme "Basic" from re-skinning this label after
            // its properties are set. Without it, a Label skin in that theme could replace the red
            // foreground.
            @__ctrl.EnableTheming = false;
            @__ctrl.ID = "Label1";
            // Red text marks this label as the page's message line. The hidden start state on the
            // next line means it only shows when code makes it visible.
            @__ctrl.ForeColor = System.Drawing.Color.Red;
            @__ctrl.Visible = false;
            return @__ctrl;
        }
        
        /// <summary>
        /// Creates the "Email Settings" heading label, using the TitleLabel skin like the other
        /// section headings (Layout Settings, OrgUnits).
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.Label @__BuildControlLabelEmailSettings() {
            System.Web.UI.WebControls.Label @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.Label();
            this.LabelEmailSettings = @__ctrl;
            @__ctrl.TemplateControl = this;
            // SkinID has to be set before ApplyStyleSheetSkin, because the skin is chosen by
            // control type plus SkinID. Setting it afterwards would leave the default Label skin
            // applied.
            @__ctrl.SkinID = "TitleLabel";
            @__ctrl.ApplyStyleSheetSkin(this.Page);
            @__ctrl.ID = "LabelEmailSettings";
            // Looks up "Email Settings" in the global resource file named "Resource" for the
            // current UI culture. If the key is missing, the lookup returns null and
            // Convert.ToString turns that into an empty string, so the label renders blank rather
            // than throwing.
            @__ctrl.Text = System.Convert.ToString(this.GetGlobalResourceObject("Resource", "Email Settings"), System.Globalization.CultureInfo.CurrentCulture);
            return @__ctrl;
        }
        
        /// <summary>
        /// Caption for the sender-name box below it; the two sit on one line of the left column of
        /// the e-mail table.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.Label @__BuildControlLabelFromName() {
            System.Web.UI.WebControls.Label @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.Label();
            this.LabelFromName = @__ctrl;
            @__ctrl.TemplateControl = this;
            @__ctrl.ApplyStyleSheetSkin(this.Page);
            @__ctrl.ID = "LabelFromName";
            @__ctrl.Text = System.Convert.ToString(this.GetGlobalResourceObject("Resource", "FromName"), System.Globalization.CultureInfo.CurrentCulture);
            return @__ctrl;
        }
        
        /// <summary>
        /// Text box for the sender name, skinned as MiddleTextBox like the other e-mail fields. No
        /// initial text is set here, so any stored value must be put into FromName by other code
        /// before rendering.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.TextBox @__BuildControlFromName() {
            System.Web.UI.WebControls.TextBox @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.TextBox();
            this.FromName = @__ctrl;
            @__ctrl.TemplateControl = this;
            @__ctrl.SkinID = "MiddleTextBox";
            @__ctrl.ApplyStyleSheetSkin(this.Page);
            @__ctrl.ID = "FromName";
            return @__ctrl;
        }
        
        /// <summary>
        /// Caption for the sender e-mail address box; it uses the "FromEmail" resource key.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.Label @__BuildControlLabelFromAddress() {
            System.Web.UI.WebControls.Label @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.Label();
            this.LabelFromAddress = @__ctrl;
            @__ctrl.TemplateControl = this;
            @__ctrl.ApplyStyleSheetSkin(this.Page);
            @__ctrl.ID = "LabelFromAddress";
            @__ctrl.Text = System.Convert.ToString(this.GetGlobalResourceObject("Resource", "FromEmail"), System.Globalization.CultureInfo.CurrentCulture);
            return @__ctrl;
        }
        
        /// <summary>
        /// Text box for the sender address, stored in FromAddress. Nothing here checks that it
        /// holds a well-formed address.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.TextBox @__BuildControlFromAddress() {
            System.Web.UI.WebControls.TextBox @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.TextBox();
            this.FromAddress = @__ctrl;
            @__ctrl.TemplateControl = this;
            @__ctrl.SkinID = "MiddleTextBox";
            @__ctrl.ApplyStyleSheetSkin(this.Page);
            @__ctrl.ID = "FromAddress";
            return @__ctrl;
        }
        
        /// <summary>
        /// Caption for the SMTP server box, from the "Smtp Server" resource key.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.Label @__BuildControlLabelSmtpServer() {
            System.Web.UI.WebControls.Label @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.Label();
            this.LabelSmtpServer = @__ctrl;
            @__ctrl.TemplateControl = this;
            @__ctrl.ApplyStyleSheetSkin(this.Page);
            @__ctrl.ID = "LabelSmtpServer";
            @__ctrl.Text = System.Convert.ToString(this.GetGlobalResourceObject("Resource", "Smtp Server"), System.Globalization.CultureInfo.CurrentCulture);
            return @__ctrl;
        }
        
        /// <summary>
        /// Text box for the outgoing SMTP server name, skinned like the other e-mail fields.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.TextBox @__BuildControlSmtpServer() {
            System.Web.UI.WebControls.TextBox @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.TextBox();
            this.SmtpServer = @__ctrl;
            @__ctrl.TemplateControl = this;
            @__ctrl.SkinID = "MiddleTextBox";
            @__ctrl.ApplyStyleSheetSkin(this.Page);
            @__ctrl.ID = "SmtpServer";
            return @__ctrl;
        }
        
        /// <summary>
        /// Caption for the SMTP port box, from the "Smtp Port" resource key.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.Label @__BuildControlLabelSmtpPort() {
            System.Web.UI.WebControls.Label @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.Label();
            this.LabelSmtpPort = @__ctrl;
            @__ctrl.TemplateControl = this;
            @__ctrl.ApplyStyleSheetSkin(this.Page);
            @__ctrl.ID = "LabelSmtpPort";
            @__ctrl.Text = System.Convert.ToString(this.GetGlobalResourceObject("Resource", "Smtp Port"), System.Globalization.CultureInfo.CurrentCulture);
            return @__ctrl;
        }
        
        /// <summary>
        /// Text box for the SMTP port. It is a plain TextBox with no numeric restriction, so its
        /// Text can hold any string, including an empty one.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.TextBox @__BuildControlSmtpPort() {
            System.Web.UI.WebControls.TextBox @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.TextBox();
            this.SmtpPort = @__ctrl;
            @__ctrl.TemplateControl = this;
            @__ctrl.SkinID = "MiddleTextBox";
            @__ctrl.ApplyStyleSheetSkin(this.Page);
            @__ctrl.ID = "SmtpPort";
            return @__ctrl;
        }
        
        /// <summary>
        /// Check box at the top of the right column of the e-mail table. Its caption comes from the
        /// "DownloadEmails" resource key; checked state is read from DownloadEmails.Checked.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.CheckBox @__BuildControlDownloadEmails() {
            System.Web.UI.WebControls.CheckBox @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.CheckBox();
            this.DownloadEmails = @__ctrl;
            @__ctrl.TemplateControl = this;
            @__ctrl.ApplyStyleSheetSkin(this.Page);
            @__ctrl.ID = "DownloadEmails";
            @__ctrl.Text = System.Convert.ToString(this.GetGlobalResourceObject("Resource", "DownloadEmails"), System.Globalization.CultureInfo.CurrentCulture);
            return @__ctrl;
        }
        
        /// <summary>
        /// Caption for the mail server type list, from the "Type" resource key; it is written
        /// directly before the list with an &amp;nbsp; between them.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.Label @__BuildControlLabelEmailServerType() {
            System.Web.UI.WebControls.Label @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.Label();
            this.LabelEmailServerType = @__ctrl;
            @__ctrl.TemplateControl = this;
            @__ctrl.ApplyStyleSheetSkin(this.Page);
            @__ctrl.ID = "LabelEmailServerType";
            @__ctrl.Text = System.Convert.ToString(this.GetGlobalResourceObject("Resource", "Type"), System.Globalization.CultureInfo.CurrentCulture);
            return @__ctrl;
        }
        
        /// <summary>
        /// First server type entry, shown as POP3 with the stored value "1". Values here are fixed
        /// strings independent of culture, so a saved value means the same thing in every language.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.ListItem @__BuildControl__control3() {
            System.Web.UI.WebControls.ListItem @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.ListItem();
            @__ctrl.Value = "1";
            @__ctrl.Text = "POP3";
            return @__ctrl;
        }
        
        /// <summary>
        /// Second server type entry, IMAP, with value "2".
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.ListItem @__BuildControl__control4() {
            System.Web.UI.WebControls.ListItem @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.ListItem();
            @__ctrl.Value = "2";
            @__ctrl.Text = "IMAP";
            return @__ctrl;
        }
        
        /// <summary>
        /// Third server type entry, MAPI, with value "3".
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.ListItem @__BuildControl__control5() {
            System.Web.UI.WebControls.ListItem @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.ListItem();
            @__ctrl.Value = "3";
            @__ctrl.Text = "MAPI";
            return @__ctrl;
        }
        
        /// <summary>
        /// Fills the server type list in the order POP3, IMAP, MAPI, so positions 0, 1 and 2 carry
        /// the values "1", "2" and "3". For example, SelectedIndex 1 gives SelectedValue "2", which
        /// is IMAP. Reordering the Add calls changes which index maps to which value but not the
        /// values themselves.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private void @__BuildControl__control2(System.Web.UI.WebControls.ListItemCollection @__ctrl) {
            System.Web.UI.WebControls.ListItem @__ctrl1;
            @__ctrl1 = this.@__BuildControl__control3();
            @__ctrl.Add(@__ctrl1);
            System.Web.UI.WebControls.ListItem @__ctrl2;
            @__ctrl2 = this.@__BuildControl__control4();
            @__ctrl.Add(@__ctrl2);
            System.Web.UI.WebControls.ListItem @__ctrl3;
            @__ctrl3 = this.@__BuildControl__control5();
            @__ctrl.Add(@__ctrl3);
        }
        
        /// <summary>
        /// Creates the mail server type drop-down and fills it from the builder above. The inline
        /// script written by the render method tests this list through its client ID.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.DropDownList @__BuildControlEmailServerType() {
            System.Web.UI.WebControls.DropDownList @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.DropDownList();
            this.EmailServerType = @__ctrl;
            @__ctrl.TemplateControl = this;
            @__ctrl.ApplyStyleSheetSkin(this.Page);
            @__ctrl.ID = "EmailServerType";
            this.@__BuildControl__control2(@__ctrl.Items);
            // A change of selection raises OrgUnitList_SelectedIndexChanged from the base class.
            // AutoPostBack is not set here, so the event fires during the next postback caused by
            // another control, not at the moment the user picks an entry.
            @__ctrl.SelectedIndexChanged += new System.EventHandler(this.OrgUnitList_SelectedIndexChanged);
            return @__ctrl;
        }
        
        /// <summary>
        /// Caption for the incoming mail server name. Its client ID is written into the inline
        /// script as the variable label.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.Label @__BuildControlLabelEmailServerName() {
            System.Web.UI.WebControls.Label @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.Label();
            this.LabelEmailServerName = @__ctrl;
            @__ctrl.TemplateControl = this;
            @__ctrl.ApplyStyleSheetSkin(this.Page);
            @__ctrl.ID = "LabelEmailServerName";
            @__ctrl.Text = System.Convert.ToString(this.GetGlobalResourceObject("Resource", "Server"), System.Globalization.CultureInfo.CurrentCulture);
            return @__ctrl;
        }
        
        /// <summary>
        /// Text box for the incoming mail server name, skinned as MiddleTextBox.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.TextBox @__BuildControlEmailServerName() {
            System.Web.UI.WebControls.TextBox @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.TextBox();
            this.EmailServerName = @__ctrl;
            @__ctrl.TemplateControl = this;
            @__ctrl.SkinID = "MiddleTextBox";
            @__ctrl.ApplyStyleSheetSkin(this.Page);
            @__ctrl.ID = "EmailServerName";
            return @__ctrl;
        }
        
        /// <summary>
        /// Caption for the mail account user name; the inline script reaches it as lusername.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.Label @__BuildControlLabelEmailUsername() {
            System.Web.UI.WebControls.Label @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.Label();
            this.LabelEmailUsername = @__ctrl;
            @__ctrl.TemplateControl = this;
            @__ctrl.ApplyStyleSheetSkin(this.Page);
            @__ctrl.ID = "LabelEmailUsername";
            @__ctrl.Text = System.Convert.ToString(this.GetGlobalResourceObject("Resource", "Username"), System.Globalization.CultureInfo.CurrentCulture);
            return @__ctrl;
        }
        
        /// <summary>
        /// Text box for the mail account user name; the inline script reaches it as username.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.TextBox @__BuildControlEmailUsername() {
            System.Web.UI.WebControls.TextBox @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.TextBox();
            this.EmailUsername = @__ctrl;
            @__ctrl.TemplateControl = this;
            @__ctrl.SkinID = "MiddleTextBox";
            @__ctrl.ApplyStyleSheetSkin(this.Page);
            @__ctrl.ID = "EmailUsername";
            return @__ctrl;
        }
        
        /// <summary>
        /// Caption for the mail password box; the inline script reaches it as lpassword.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.Label @__BuildControlLabelEmailPassword() {
            System.Web.UI.WebControls.Label @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.Label();
            this.LabelEmailPassword = @__ctrl;
            @__ctrl.TemplateControl = this;
            @__ctrl.ApplyStyleSheetSkin(this.Page);
            @__ctrl.ID = "LabelEmailPassword";
            @__ctrl.Text = System.Convert.ToString(this.GetGlobalResourceObject("Resource", "Password"), System.Globalization.CultureInfo.CurrentCulture);
            return @__ctrl;
        }
        
        /// <summary>
        /// Password box for the mail account; the inline script reaches it as password.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.TextBox @__BuildControlEmailPassword() {
            System.Web.UI.WebControls.TextBox @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.TextBox();
            this.EmailPassword = @__ctrl;
            @__ctrl.TemplateControl = this;
            @__ctrl.SkinID = "MiddleTextBox";
            @__ctrl.ApplyStyleSheetSkin(this.Page);
            @__ctrl.ID = "EmailPassword";
            // In Password mode the browser masks the input, and the TextBox does not write its
            // value back into the rendered HTML. The box therefore comes back empty on every
            // render, even after a postback that carried a value.
            @__ctrl.TextMode = System.Web.UI.WebControls.TextBoxMode.Password;
            return @__ctrl;
        }
        
        /// <summary>
        /// Caption for the confirmation password box, from the "Confirm password" resource key; the
        /// inline script reaches it as lpassword2.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.Label @__BuildControlLabelEmailPassword2() {
            System.Web.UI.WebControls.Label @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.Label();
            this.LabelEmailPassword2 = @__ctrl;
            @__ctrl.TemplateControl = this;
            @__ctrl.ApplyStyleSheetSkin(this.Page);
            @__ctrl.ID = "LabelEmailPassword2";
            @__ctrl.Text = System.Convert.ToString(this.GetGlobalResourceObject("Resource", "Confirm password"), System.Globalization.CultureInfo.CurrentCulture);
            return @__ctrl;
        }
        
        /// <summary>
        /// Confirmation password box, also in Password mode, so it too renders empty every time.
        /// Any comparison with EmailPassword has to happen on the postback that carries both
        /// values.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.TextBox @__BuildControlEmailPassword2() {
            System.Web.UI.WebControls.TextBox @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.TextBox();
            this.EmailPassword2 = @__ctrl;
            @__ctrl.TemplateControl = this;
            @__ctrl.SkinID = "MiddleTextBox";
            @__ctrl.ApplyStyleSheetSkin(this.Page);
            @__ctrl.ID = "EmailPassword2";
            @__ctrl.TextMode = System.Web.UI.WebControls.TextBoxMode.Password;
            return @__ctrl;
        }
        
        /// <summary>
        /// SSL check box for the incoming mail connection; the inline script reaches it as ssl.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.CheckBox @__BuildControlEmailSSL() {
            System.Web.UI.WebControls.CheckBox @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.CheckBox();
            this.EmailSSL = @__ctrl;
            @__ctrl.TemplateControl = this;
            @__ctrl.ApplyStyleSheetSkin(this.Page);
            @__ctrl.ID = "EmailSSL";
            // The fixed 64 px width together with the row of &nbsp; written before it keeps the
            // SSL box lined up under the password fields.
            @__ctrl.Width = new System.Web.UI.WebControls.Unit(64, System.Web.UI.WebControls.UnitType.Pixel);
            @__ctrl.Text = System.Convert.ToString(this.GetGlobalResourceObject("Resource", "SSL"), System.Globalization.CultureInfo.CurrentCulture);
            return @__ctrl;
        }
        
        /// <summary>
        /// Check box stored in EmailLeaveOnServer, with its caption from the "EmailLeaveOnServer"
        /// resource key. It is the last control in the right column of the e-mail table, at index
        /// 23.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.CheckBox @__BuildControlEmailLeaveOnServer() {
            System.Web.UI.WebControls.CheckBox @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.CheckBox();
            this.EmailLeaveOnServer = @__ctrl;
            @__ctrl.TemplateControl = this;
            @__ctrl.ApplyStyleSheetSkin(this.Page);
            @__ctrl.ID = "EmailLeaveOnServer";
            @__ctrl.Text = System.Convert.ToString(this.GetGlobalResourceObject("Resource", "EmailLeaveOnServer"), System.Globalization.CultureInfo.CurrentCulture);
            return @__ctrl;
        }
        
        /// <summary>
        /// Heading for the layout section, using the TitleLabel skin; it is index 24 and follows
        /// the e-mail table.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.Label @__BuildControlLabelLayoutSettings() {
            System.Web.UI.WebControls.Label @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.Label();
            this.LabelLayoutSettings = @__ctrl;
            @__ctrl.TemplateControl = this;
            @__ctrl.SkinID = "TitleLabel";
            @__ctrl.ApplyStyleSheetSkin(this.Page);
            @__ctrl.ID = "LabelLayoutSettings";
            @__ctrl.Text = System.Convert.ToString(this.GetGlobalResourceObject("Resource", "Layout Settings"), System.Globalization.CultureInfo.CurrentCulture);
            return @__ctrl;
        }
        
        /// <summary>
        /// Caption for the page size box, using the LongLabel skin shared by the layout and org
        /// unit captions so those rows line up.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.Label @__BuildControlLabelPageSize() {
            System.Web.UI.WebControls.Label @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.Label();
            this.LabelPageSize = @__ctrl;
            @__ctrl.TemplateControl = this;
            @__ctrl.SkinID = "LongLabel";
            @__ctrl.ApplyStyleSheetSkin(this.Page);
            @__ctrl.ID = "LabelPageSize";
            @__ctrl.Text = System.Convert.ToString(this.GetGlobalResourceObject("Resource", "Page Size"), System.Globalization.CultureInfo.CurrentCulture);
            return @__ctrl;
        }
        
        /// <summary>
        /// Text box for the page size, using the narrower SmallTextBox skin. Nothing here limits it
        /// to digits, so reading it as a number depends on the handling code.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.TextBox @__BuildControlPageSize() {
            System.Web.UI.WebControls.TextBox @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.TextBox();
            this.PageSize = @__ctrl;
            @__ctrl.TemplateControl = this;
            @__ctrl.SkinID = "SmallTextBox";
            @__ctrl.ApplyStyleSheetSkin(this.Page);
            @__ctrl.ID = "PageSize";
            return @__ctrl;
        }
        
        /// <summary>
        /// Caption for the undefined-lists choice, from the "UndefinedLists" resource key.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.Label @__BuildControlLabelUndefinedLists() {
            System.Web.UI.WebControls.Label @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.Label();
            this.LabelUndefinedLists = @__ctrl;
            @__ctrl.TemplateControl = this;
            @__ctrl.SkinID = "LongLabel";
            @__ctrl.ApplyStyleSheetSkin(this.Page);
            @__ctrl.ID = "LabelUndefinedLists";
            @__ctrl.Text = System.Convert.ToString(this.GetGlobalResourceObject("Resource", "UndefinedLists"), System.Globalization.CultureInfo.CurrentCulture);
            return @__ctrl;
        }
        
        /// <summary>
        /// First undefined-lists option, value "0", with text from "UndefinedListsDisable".
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.ListItem @__BuildControl__control7() {
            System.Web.UI.WebControls.ListItem @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.ListItem();
            @__ctrl.Value = "0";
            @__ctrl.Text = System.Convert.ToString(this.GetGlobalResourceObject("Resource", "UndefinedListsDisable"), System.Globalization.CultureInfo.CurrentCulture);
            return @__ctrl;
        }
        
        /// <summary>
        /// Second undefined-lists option, value "1", with text from "UndefinedListsHide".
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.ListItem @__BuildControl__control8() {
            System.Web.UI.WebControls.ListItem @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.ListItem();
            @__ctrl.Value = "1";
            @__ctrl.Text = System.Convert.ToString(this.GetGlobalResourceObject("Resource", "UndefinedListsHide"), System.Globalization.CultureInfo.CurrentCulture);
            return @__ctrl;
        }
        
        /// <summary>
        /// Adds the two undefined-lists options in value order, so each item's index equals its
        /// numeric value: index 0 is "0", index 1 is "1".
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private void @__BuildControl__control6(System.Web.UI.WebControls.ListItemCollection @__ctrl) {
            System.Web.UI.WebControls.ListItem @__ctrl1;
            @__ctrl1 = this.@__BuildControl__control7();
            @__ctrl.Add(@__ctrl1);
            System.Web.UI.WebControls.ListItem @__ctrl2;
            @__ctrl2 = this.@__BuildControl__control8();
            @__ctrl.Add(@__ctrl2);
        }
        
        /// <summary>
        /// Drop-down for the undefined-lists setting. No event handler is attached, so a change is
        /// only seen when the handling code reads SelectedValue.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.DropDownList @__BuildControlListUndefinedLists() {
            System.Web.UI.WebControls.DropDownList @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.DropDownList();
            this.ListUndefinedLists = @__ctrl;
            @__ctrl.TemplateControl = this;
            @__ctrl.ApplyStyleSheetSkin(this.Page);
            @__ctrl.ID = "ListUndefinedLists";
            this.@__BuildControl__control6(@__ctrl.Items);
            return @__ctrl;
        }
        
        /// <summary>
        /// Caption for the show-inactive-users check box; the caption is a separate label because
        /// the check box itself has no Text.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.Label @__BuildControlLabelShowInactiveUsers() {
            System.Web.UI.WebControls.Label @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.Label();
            this.LabelShowInactiveUsers = @__ctrl;
            @__ctrl.TemplateControl = this;
            @__ctrl.SkinID = "LongLabel";
            @__ctrl.ApplyStyleSheetSkin(this.Page);
            @__ctrl.ID = "LabelShowInactiveUsers";
            @__ctrl.Text = System.Convert.ToString(this.GetGlobalResourceObject("Resource", "ShowInactiveUsers"), System.Globalization.CultureInfo.CurrentCulture);
            return @__ctrl;
        }
        
        /// <summary>
        /// Check box for showing inactive users. No Text is set, so only the box renders and
        /// LabelShowInactiveUsers beside it carries the caption.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.CheckBox @__BuildControlShowInactiveUsers() {
            System.Web.UI.WebControls.CheckBox @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.CheckBox();
            this.ShowInactiveUsers = @__ctrl;
            @__ctrl.TemplateControl = this;
            @__ctrl.ApplyStyleSheetSkin(this.Page);
            @__ctrl.ID = "ShowInactiveUsers";
            return @__ctrl;
        }
        
        /// <summary>
        /// Heading for the organisational units section, using the TitleLabel skin (index 31).
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.Label @__BuildControlLabelOrgUnits() {
            System.Web.UI.WebControls.Label @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.Label();
            this.LabelOrgUnits = @__ctrl;
            @__ctrl.TemplateControl = this;
            @__ctrl.SkinID = "TitleLabel";
            @__ctrl.ApplyStyleSheetSkin(this.Page);
            @__ctrl.ID = "LabelOrgUnits";
            @__ctrl.Text = System.Convert.ToString(this.GetGlobalResourceObject("Resource", "OrgUnits"), System.Globalization.CultureInfo.CurrentCulture);
            return @__ctrl;
        }
        
        /// <summary>
        /// Caption for the org unit visibility choice, from the "Visibility" resource key.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.Label @__BuildControlLabelOrgUnitsVisibility() {
            System.Web.UI.WebControls.Label @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.Label();
            this.LabelOrgUnitsVisibility = @__ctrl;
            @__ctrl.TemplateControl = this;
            @__ctrl.SkinID = "LongLabel";
            @__ctrl.ApplyStyleSheetSkin(this.Page);
            @__ctrl.ID = "LabelOrgUnitsVisibility";
            @__ctrl.Text = System.Convert.ToString(this.GetGlobalResourceObject("Resource", "Visibility"), System.Globalization.CultureInfo.CurrentCulture);
            return @__ctrl;
        }
        
        /// <summary>
        /// Visibility option with value "0", text from "OrgUnits_WithChildren".
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.ListItem @__BuildControl__control10() {
            System.Web.UI.WebControls.ListItem @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.ListItem();
            @__ctrl.Value = "0";
            @__ctrl.Text = System.Convert.ToString(this.GetGlobalResourceObject("Resource", "OrgUnits_WithChildren"), System.Globalization.CultureInfo.CurrentCulture);
            return @__ctrl;
        }
        
        /// <summary>
        /// Visibility option with value "1", text from "OrgUnits_Separately".
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.ListItem @__BuildControl__control11() {
            System.Web.UI.WebControls.ListItem @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.ListItem();
            @__ctrl.Value = "1";
            @__ctrl.Text = System.Convert.ToString(this.GetGlobalResourceObject("Resource", "OrgUnits_Separately"), System.Globalization.CultureInfo.CurrentCulture);
            return @__ctrl;
        }
        
        /// <summary>
        /// Adds the visibility options so index and value agree: index 0 is "0", index 1 is "1".
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private void @__BuildControl__control9(System.Web.UI.WebControls.ListItemCollection @__ctrl) {
            System.Web.UI.WebControls.ListItem @__ctrl1;
            @__ctrl1 = this.@__BuildControl__control10();
            @__ctrl.Add(@__ctrl1);
            System.Web.UI.WebControls.ListItem @__ctrl2;
            @__ctrl2 = this.@__BuildControl__control11();
            @__ctrl.Add(@__ctrl2);
        }
        
        /// <summary>
        /// Drop-down for the org unit visibility setting, with no change handler attached.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.DropDownList @__BuildControlListOrgUnitsVisibility() {
            System.Web.UI.WebControls.DropDownList @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.DropDownList();
            this.ListOrgUnitsVisibility = @__ctrl;
            @__ctrl.TemplateControl = this;
            @__ctrl.ApplyStyleSheetSkin(this.Page);
            @__ctrl.ID = "ListOrgUnitsVisibility";
            this.@__BuildControl__control9(@__ctrl.Items);
            return @__ctrl;
        }
        
        /// <summary>
        /// Caption for the org unit users choice, from the "Users" resource key.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.Label @__BuildControlLabelOrgUnitsUsers() {
            System.Web.UI.WebControls.Label @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.Label();
            this.LabelOrgUnitsUsers = @__ctrl;
            @__ctrl.TemplateControl = this;
            @__ctrl.SkinID = "LongLabel";
            @__ctrl.ApplyStyleSheetSkin(this.Page);
            @__ctrl.ID = "LabelOrgUnitsUsers";
            @__ctrl.Text = System.Convert.ToString(this.GetGlobalResourceObject("Resource", "Users"), System.Globalization.CultureInfo.CurrentCulture);
            return @__ctrl;
        }
        
        /// <summary>
        /// Users option with value "0", text from "Common". The same resource key labels value "0"
        /// in the auto-numbering list.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.ListItem @__BuildControl__control13() {
            System.Web.UI.WebControls.ListItem @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.ListItem();
            @__ctrl.Value = "0";
            @__ctrl.Text = System.Convert.ToString(this.GetGlobalResourceObject("Resource", "Common"), System.Globalization.CultureInfo.CurrentCulture);
            return @__ctrl;
        }
        
        /// <summary>
        /// Users option with value "1", text from "Separate".
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.ListItem @__BuildControl__control14() {
            System.Web.UI.WebControls.ListItem @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.ListItem();
            @__ctrl.Value = "1";
            @__ctrl.Text = System.Convert.ToString(this.GetGlobalResourceObject("Resource", "Separate"), System.Globalization.CultureInfo.CurrentCulture);
            return @__ctrl;
        }
        
        /// <summary>
        /// Adds the two users options in value order, so index 0 is "0" and index 1 is "1".
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private void @__BuildControl__control12(System.Web.UI.WebControls.ListItemCollection @__ctrl) {
            System.Web.UI.WebControls.ListItem @__ctrl1;
            @__ctrl1 = this.@__BuildControl__control13();
            @__ctrl.Add(@__ctrl1);
            System.Web.UI.WebControls.ListItem @__ctrl2;
            @__ctrl2 = this.@__BuildControl__control14();
            @__ctrl.Add(@__ctrl2);
        }
        
        /// <summary>
        /// Drop-down for the org unit users setting, with no change handler attached.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.DropDownList @__BuildControlListOrgUnitsUsers() {
            System.Web.UI.WebControls.DropDownList @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.DropDownList();
            this.ListOrgUnitsUsers = @__ctrl;
            @__ctrl.TemplateControl = this;
            @__ctrl.ApplyStyleSheetSkin(this.Page);
            @__ctrl.ID = "ListOrgUnitsUsers";
            this.@__BuildControl__control12(@__ctrl.Items);
            return @__ctrl;
        }
        
        /// <summary>
        /// Caption for the auto-numbering choice, from the "AutoNumbering" resource key.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.Label @__BuildControlLabelAutoNumbering() {
            System.Web.UI.WebControls.Label @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.Label();
            this.LabelAutoNumbering = @__ctrl;
            @__ctrl.TemplateControl = this;
            @__ctrl.SkinID = "LongLabel";
            @__ctrl.ApplyStyleSheetSkin(this.Page);
            @__ctrl.ID = "LabelAutoNumbering";
            @__ctrl.Text = System.Convert.ToString(this.GetGlobalResourceObject("Resource", "AutoNumbering"), System.Globalization.CultureInfo.CurrentCulture);
            return @__ctrl;
        }
        
        /// <summary>
        /// Auto-numbering option with value "0", text from "Common".
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.ListItem @__BuildControl__control16() {
            System.Web.UI.WebControls.ListItem @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.ListItem();
            @__ctrl.Value = "0";
            @__ctrl.Text = System.Convert.ToString(this.GetGlobalResourceObject("Resource", "Common"), System.Globalization.CultureInfo.CurrentCulture);
            return @__ctrl;
        }
        
        /// <summary>
        /// Auto-numbering option with value "1", text from "Separate".
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.ListItem @__BuildControl__control17() {
            System.Web.UI.WebControls.ListItem @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.ListItem();
            @__ctrl.Value = "1";
            @__ctrl.Text = System.Convert.ToString(this.GetGlobalResourceObject("Resource", "Separate"), System.Globalization.CultureInfo.CurrentCulture);
            return @__ctrl;
        }
        
        /// <summary>
        /// Auto-numbering option with value "2", text from "Off". It is the only three-way choice
        /// in the layout section.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.ListItem @__BuildControl__control18() {
            System.Web.UI.WebControls.ListItem @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.ListItem();
            @__ctrl.Value = "2";
            @__ctrl.Text = System.Convert.ToString(this.GetGlobalResourceObject("Resource", "Off"), System.Globalization.CultureInfo.CurrentCulture);
            return @__ctrl;
        }
        
        /// <summary>
        /// Adds the three auto-numbering options in order, so index equals value: choosing the
        /// third entry gives SelectedIndex 2 and SelectedValue "2" ("Off").
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private void @__BuildControl__control15(System.Web.UI.WebControls.ListItemCollection @__ctrl) {
            System.Web.UI.WebControls.ListItem @__ctrl1;
            @__ctrl1 = this.@__BuildControl__control16();
            @__ctrl.Add(@__ctrl1);
            System.Web.UI.WebControls.ListItem @__ctrl2;
            @__ctrl2 = this.@__BuildControl__control17();
            @__ctrl.Add(@__ctrl2);
            System.Web.UI.WebControls.ListItem @__ctrl3;
            @__ctrl3 = this.@__BuildControl__control18();
            @__ctrl.Add(@__ctrl3);
        }
        
        /// <summary>
        /// Drop-down for auto-numbering, filled from the builder above. Like the other setting
        /// lists, it is read on save rather than on change.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.DropDownList @__BuildControlListAutoNumbering() {
            System.Web.UI.WebControls.DropDownList @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.DropDownList();
            this.ListAutoNumbering = @__ctrl;
            @__ctrl.TemplateControl = this;
            @__ctrl.ApplyStyleSheetSkin(this.Page);
            @__ctrl.ID = "ListAutoNumbering";
            this.@__BuildControl__control15(@__ctrl.Items);
            return @__ctrl;
        }
        
        /// <summary>
        /// Save button wired to Button_Save_Click. It sits at index 38, directly after the
        /// auto-numbering row.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.Button @__BuildControlButton_Save() {
            System.Web.UI.WebControls.Button @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.Button();
            this.Button_Save = @__ctrl;
            @__ctrl.TemplateControl = this;
            @__ctrl.ApplyStyleSheetSkin(this.Page);
            @__ctrl.ID = "Button_Save";
            // The client click script disables the button before posting, which blocks a second
            // click while the first request runs.
            @__ctrl.OnClientClick = "this.disabled=true";
            // With submit behaviour off, the button renders as a plain button that posts back
            // through script. Disabling it in OnClientClick therefore still lets the postback
            // identify it as the sender; a disabled submit button would not send its name.
            @__ctrl.UseSubmitBehavior = false;
            @__ctrl.Text = System.Convert.ToString(this.GetGlobalResourceObject("Resource", "Save"), System.Globalization.CultureInfo.CurrentCulture);
            @__ctrl.Click += new System.EventHandler(this.Button_Save_Click);
            return @__ctrl;
        }
        
        /// <summary>
        /// Button wired to Button_CreateSearchIndex_Click. Unlike Save, it keeps the default submit
        /// behaviour and has no client click script.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.Button @__BuildControlButton_CreateSearchIndex() {
            System.Web.UI.WebControls.Button @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.Button();
            this.Button_CreateSearchIndex = @__ctrl;
            @__ctrl.TemplateControl = this;
            @__ctrl.ApplyStyleSheetSkin(this.Page);
            @__ctrl.ID = "Button_CreateSearchIndex";
            @__ctrl.Text = System.Convert.ToString(this.GetGlobalResourceObject("Resource", "CreateSearchIndex"), System.Globalization.CultureInfo.CurrentCulture);
            @__ctrl.Click += new System.EventHandler(this.Button_CreateSearchIndex_Click);
            return @__ctrl;
        }
        
        /// <summary>
        /// Check box for compressing e-mail attachments. It starts hidden, so it renders nothing at
        /// index 40 unless code sets Visible to true.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.CheckBox @__BuildControlCheckBox_EmailAttachmentsCompress() {
            System.Web.UI.WebControls.CheckBox @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.CheckBox();
            this.CheckBox_EmailAttachmentsCompress = @__ctrl;
            @__ctrl.TemplateControl = this;
            @__ctrl.ApplyStyleSheetSkin(this.Page);
            @__ctrl.ID = "CheckBox_EmailAttachmentsCompress";
            @__ctrl.Visible = false;
            @__ctrl.Text = System.Convert.ToString(this.GetGlobalResourceObject("Resource", "Compress_email_attachments"), System.Globalization.CultureInfo.CurrentCulture);
            return @__ctrl;
        }
        
        /// <summary>
        /// Caption for the helpdesk address box, using the LeftLabel skin; it opens the left column
        /// of the second table.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.Label @__BuildControlLabelHelpdeskAddress() {
            System.Web.UI.WebControls.Label @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.Label();
            this.LabelHelpdeskAddress = @__ctrl;
            @__ctrl.TemplateControl = this;
            @__ctrl.SkinID = "LeftLabel";
            @__ctrl.ApplyStyleSheetSkin(this.Page);
            @__ctrl.ID = "LabelHelpdeskAddress";
            @__ctrl.Text = System.Convert.ToString(this.GetGlobalResourceObject("Resource", "HelpdeskAddress"), System.Globalization.CultureInfo.CurrentCulture);
            return @__ctrl;
        }
        
        /// <summary>
        /// Text box for the helpdesk address. It sets no SkinID, so it gets the default TextBox
        /// skin of the stylesheet theme rather than MiddleTextBox.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.TextBox @__BuildControlHelpdeskAddress() {
            System.Web.UI.WebControls.TextBox @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.TextBox();
            this.HelpdeskAddress = @__ctrl;
            @__ctrl.TemplateControl = this;
            @__ctrl.ApplyStyleSheetSkin(this.Page);
            @__ctrl.ID = "HelpdeskAddress";
            return @__ctrl;
        }
        
        /// <summary>
        /// Caption for the helpdesk logo box, also using the LeftLabel skin.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.Label @__BuildControlLabelHelpdeskLogo() {
            System.Web.UI.WebControls.Label @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.Label();
            this.LabelHelpdeskLogo = @__ctrl;
            @__ctrl.TemplateControl = this;
            @__ctrl.SkinID = "LeftLabel";
            @__ctrl.ApplyStyleSheetSkin(this.Page);
            @__ctrl.ID = "LabelHelpdeskLogo";
            @__ctrl.Text = System.Convert.ToString(this.GetGlobalResourceObject("Resource", "HelpdeskLogo"), System.Globalization.CultureInfo.CurrentCulture);
            return @__ctrl;
        }
        
        /// <summary>
        /// Text box for the helpdesk logo, with the default TextBox skin like HelpdeskAddress.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.TextBox @__BuildControlHelpdeskLogo() {
            System.Web.UI.WebControls.TextBox @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.TextBox();
            this.HelpdeskLogo = @__ctrl;
            @__ctrl.TemplateControl = this;
            @__ctrl.ApplyStyleSheetSkin(this.Page);
            @__ctrl.ID = "HelpdeskLogo";
            return @__ctrl;
        }
        
        /// <summary>
        /// Caption for the registration field; it opens the right column of the second table.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.Label @__BuildControlLabelRegistration() {
            System.Web.UI.WebControls.Label @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.Label();
            this.LabelRegistration = @__ctrl;
            @__ctrl.TemplateControl = this;
            @__ctrl.ApplyStyleSheetSkin(this.Page);
            @__ctrl.ID = "LabelRegistration";
            @__ctrl.Text = System.Convert.ToString(this.GetGlobalResourceObject("Resource", "Registration"), System.Globalization.CultureInfo.CurrentCulture);
            return @__ctrl;
        }
        
        /// <summary>
        /// Read-only registration box, skinned as ReadOnlyTextBox. A read-only TextBox ignores any
        /// value posted back for it, so the handling code is the only place its Text can change.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.TextBox @__BuildControlRegistration() {
            System.Web.UI.WebControls.TextBox @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.TextBox();
            this.Registration = @__ctrl;
            @__ctrl.TemplateControl = this;
            @__ctrl.SkinID = "ReadOnlyTextBox";
            @__ctrl.ApplyStyleSheetSkin(this.Page);
            @__ctrl.ID = "Registration";
            @__ctrl.ReadOnly = true;
            return @__ctrl;
        }
        
        /// <summary>
        /// Caption for the database field, from the "Database" resource key.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.Label @__BuildControlLabelDatabase() {
            System.Web.UI.WebControls.Label @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.Label();
            this.LabelDatabase = @__ctrl;
            @__ctrl.TemplateControl = this;
            @__ctrl.ApplyStyleSheetSkin(this.Page);
            @__ctrl.ID = "LabelDatabase";
            @__ctrl.Text = System.Convert.ToString(this.GetGlobalResourceObject("Resource", "Database"), System.Globalization.CultureInfo.CurrentCulture);
            return @__ctrl;
        }
        
        /// <summary>
        /// Read-only database box; like Registration, posted values for it are ignored.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.TextBox @__BuildControlDatabase() {
            System.Web.UI.WebControls.TextBox @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.TextBox();
            this.Database = @__ctrl;
            @__ctrl.TemplateControl = this;
            @__ctrl.SkinID = "ReadOnlyTextBox";
            @__ctrl.ApplyStyleSheetSkin(this.Page);
            @__ctrl.ID = "Database";
            @__ctrl.ReadOnly = true;
            return @__ctrl;
        }
        
        /// <summary>
        /// Caption for the build field, from the "Build" resource key.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.Label @__BuildControlLabelBuild() {
            System.Web.UI.WebControls.Label @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.Label();
            this.LabelBuild = @__ctrl;
            @__ctrl.TemplateControl = this;
            @__ctrl.ApplyStyleSheetSkin(this.Page);
            @__ctrl.ID = "LabelBuild";
            @__ctrl.Text = System.Convert.ToString(this.GetGlobalResourceObject("Resource", "Build"), System.Globalization.CultureInfo.CurrentCulture);
            return @__ctrl;
        }
        
        /// <summary>
        /// Read-only build box, skinned as ReadOnlyTextBox.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.TextBox @__BuildControlBuild() {
            System.Web.UI.WebControls.TextBox @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.TextBox();
            this.Build = @__ctrl;
            @__ctrl.TemplateControl = this;
            @__ctrl.SkinID = "ReadOnlyTextBox";
            @__ctrl.ApplyStyleSheetSkin(this.Page);
            @__ctrl.ID = "Build";
            @__ctrl.ReadOnly = true;
            return @__ctrl;
        }
        
        /// <summary>
        /// Caption for the log path. Its text is the fixed string "Log" rather than a resource
        /// lookup, so it reads the same in every culture.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.Label @__BuildControlLabelLogPath() {
            System.Web.UI.WebControls.Label @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.Label();
            this.LabelLogPath = @__ctrl;
            @__ctrl.TemplateControl = this;
            @__ctrl.ApplyStyleSheetSkin(this.Page);
            @__ctrl.ID = "LabelLogPath";
            @__ctrl.Text = "Log";
            return @__ctrl;
        }
        
        /// <summary>
        /// Read-only log path box, the last control in the right column of the second table (index
        /// 52).
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.TextBox @__BuildControlLogPath() {
            System.Web.UI.WebControls.TextBox @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.TextBox();
            this.LogPath = @__ctrl;
            @__ctrl.TemplateControl = this;
            @__ctrl.SkinID = "ReadOnlyTextBox";
            @__ctrl.ApplyStyleSheetSkin(this.Page);
            @__ctrl.ID = "LogPath";
            @__ctrl.ReadOnly = true;
            return @__ctrl;
        }
        
        /// <summary>
        /// File upload control, hidden from the start. A hidden control renders nothing, but it
        /// still holds index 53 in the content container.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.FileUpload @__BuildControlFileUpload1() {
            System.Web.UI.WebControls.FileUpload @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.FileUpload();
            this.FileUpload1 = @__ctrl;
            @__ctrl.TemplateControl = this;
            @__ctrl.ApplyStyleSheetSkin(this.Page);
            @__ctrl.ID = "FileUpload1";
            @__ctrl.Visible = false;
            return @__ctrl;
        }
        
        /// <summary>
        /// Image button wired to Button_Upgrade_Click through an ImageClickEventHandler. It starts
        /// hidden and shows the image at ~/Images/insert.gif once made visible.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.ImageButton @__BuildControlButton_Upgrade() {
            System.Web.UI.WebControls.ImageButton @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.ImageButton();
            this.Button_Upgrade = @__ctrl;
            @__ctrl.TemplateControl = this;
            @__ctrl.ApplyStyleSheetSkin(this.Page);
            @__ctrl.ID = "Button_Upgrade";
            @__ctrl.Visible = false;
            @__ctrl.ImageUrl = "~/Images/insert.gif";
            // The "Upgrade" resource string becomes the image's alternate text. The next statement
            // also writes the same string as a plain "Text" HTML attribute through the attribute
            // accessor.
            @__ctrl.AlternateText = System.Convert.ToString(this.GetGlobalResourceObject("Resource", "Upgrade"), System.Globalization.CultureInfo.CurrentCulture);
            ((System.Web.UI.IAttributeAccessor)(@__ctrl)).SetAttribute("Text", System.Convert.ToString(this.GetGlobalResourceObject("Resource", "Upgrade"), System.Globalization.CultureInfo.CurrentCulture));
            @__ctrl.Click += new System.Web.UI.ImageClickEventHandler(this.Button_Upgrade_Click);
            return @__ctrl;
        }
        
        /// <summary>
        /// Builds the content that the master page places in ContentPlaceHolder1. It creates each
        /// control in turn and adds it to the container passed in. Only controls are added here,
        /// with no literal text between them, so the nth call lands at index n-1 of the container's
        /// Controls. The render method depends on exactly this numbering.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private void @__BuildControlContent1(System.Web.UI.Control @__ctrl) {
            ASP.listheader_ascx @__ctrl1;
            @__ctrl1 = this.@__BuildControlListHeader1();
            // AddParsedSubObject goes through IParserAccessor, the path the page framework uses to
            // attach parsed children to a container.
            System.Web.UI.IParserAccessor @__parser = ((System.Web.UI.IParserAccessor)(@__ctrl));
            // ListHeader1 becomes index 0, the first control written after the inline script.
            @__parser.AddParsedSubObject(@__ctrl1);
            System.Web.UI.WebControls.Label @__ctrl2;
            @__ctrl2 = this.@__BuildControlLabel1();
            // Label1 becomes index 1; it is written after an &nbsp; and a line break.
            @__parser.AddParsedSubObject(@__ctrl2);
            System.Web.UI.WebControls.Label @__ctrl3;
            @__ctrl3 = this.@__BuildControlLabelEmailSettings();
            // The e-mail heading becomes index 2, ahead of the two-column e-mail table.
            @__parser.AddParsedSubObject(@__ctrl3);
            System.Web.UI.WebControls.Label @__ctrl4;
            @__ctrl4 = this.@__BuildControlLabelFromName();
            @__parser.AddParsedSubObject(@__ctrl4);
            System.Web.UI.WebControls.TextBox @__ctrl5;
            @__ctrl5 = this.@__BuildControlFromName();
            // FromName is index 4; indices 3 to 10 are the four label/box pairs of the left
            // column.
            @__parser.AddParsedSubObject(@__ctrl5);
            System.Web.UI.WebControls.Label @__ctrl6;
            @__ctrl6 = this.@__BuildControlLabelFromAddress();
            @__parser.AddParsedSubObject(@__ctrl6);
            System.Web.UI.WebControls.TextBox @__ctrl7;
            @__ctrl7 = this.@__BuildControlFromAddress();
            @__parser.AddParsedSubObject(@__ctrl7);
            System.Web.UI.WebControls.Label @__ctrl8;
            @__ctrl8 = this.@__BuildControlLabelSmtpServer();
            @__parser.AddParsedSubObject(@__ctrl8);
            System.Web.UI.WebControls.TextBox @__ctrl9;
            @__ctrl9 = this.@__BuildControlSmtpServer();
            @__parser.AddParsedSubObject(@__ctrl9);
            System.Web.UI.WebControls.Label @__ctrl10;
            @__ctrl10 = this.@__BuildControlLabelSmtpPort();
            @__parser.AddParsedSubObject(@__ctrl10);
            System.Web.UI.WebControls.TextBox @__ctrl11;
            @__ctrl11 = this.@__BuildControlSmtpPort();
            @__parser.AddParsedSubObject(@__ctrl11);
            System.Web.UI.WebControls.CheckBox @__ctrl12;
            @__ctrl12 = this.@__BuildControlDownloadEmails();
            // DownloadEmails is index 11, the first entry of the right column.
            @__parser.AddParsedSubObject(@__ctrl12);
            System.Web.UI.WebControls.Label @__ctrl13;
            @__ctrl13 = this.@__BuildControlLabelEmailServerType();
            @__parser.AddParsedSubObject(@__ctrl13);
            System.Web.UI.WebControls.DropDownList @__ctrl14;
            @__ctrl14 = this.@__BuildControlEmailServerType();
            // The server type list is index 13. The render method writes an &nbsp; between it and
            // its caption at index 12.
            @__parser.AddParsedSubObject(@__ctrl14);
            System.Web.UI.WebControls.Label @__ctrl15;
            @__ctrl15 = this.@__BuildControlLabelEmailServerName();
            @__parser.AddParsedSubObject(@__ctrl15);
            System.Web.UI.WebControls.TextBox @__ctrl16;
            @__ctrl16 = this.@__BuildControlEmailServerName();
            @__parser.AddParsedSubObject(@__ctrl16);
            System.Web.UI.WebControls.Label @__ctrl17;
            @__ctrl17 = this.@__BuildControlLabelEmailUsername();
            @__parser.AddParsedSubObject(@__ctrl17);
            System.Web.UI.WebControls.TextBox @__ctrl18;
            @__ctrl18 = this.@__BuildControlEmailUsername();
            @__parser.AddParsedSubObject(@__ctrl18);
            System.Web.UI.WebControls.Label @__ctrl19;
            @__ctrl19 = this.@__BuildControlLabelEmailPassword();
            @__parser.AddParsedSubObject(@__ctrl19);
            System.Web.UI.WebControls.TextBox @__ctrl20;
            @__ctrl20 = this.@__BuildControlEmailPassword();
            @__parser.AddParsedSubObject(@__ctrl20);
            System.Web.UI.WebControls.Label @__ctrl21;
            @__ctrl21 = this.@__BuildControlLabelEmailPassword2();
            @__parser.AddParsedSubObject(@__ctrl21);
            System.Web.UI.WebControls.TextBox @__ctrl22;
            @__ctrl22 = this.@__BuildControlEmailPassword2();
            @__parser.AddParsedSubObject(@__ctrl22);
            System.Web.UI.WebControls.CheckBox @__ctrl23;
            @__ctrl23 = this.@__BuildControlEmailSSL();
            // EmailSSL is index 22 and EmailLeaveOnServer index 23, which closes the right column.
            @__parser.AddParsedSubObject(@__ctrl23);
            System.Web.UI.WebControls.CheckBox @__ctrl24;
            @__ctrl24 = this.@__BuildControlEmailLeaveOnServer();
            @__parser.AddParsedSubObject(@__ctrl24);
            System.Web.UI.WebControls.Label @__ctrl25;
            @__ctrl25 = this.@__BuildControlLabelLayoutSettings();
            // The layout heading is index 24; indices 25 to 37 are the label and input pairs of
            // the layout and org unit rows.
            @__parser.AddParsedSubObject(@__ctrl25);
            System.Web.UI.WebControls.Label @__ctrl26;
            @__ctrl26 = this.@__BuildControlLabelPageSize();
            @__parser.AddParsedSubObject(@__ctrl26);
            System.Web.UI.WebControls.TextBox @__ctrl27;
            @__ctrl27 = this.@__BuildControlPageSize();
            @__parser.AddParsedSubObject(@__ctrl27);
            System.Web.UI.WebControls.Label @__ctrl28;
            @__ctrl28 = this.@__BuildControlLabelUndefinedLists();
            @__parser.AddParsedSubObject(@__ctrl28);
            System.Web.UI.WebControls.DropDownList @__ctrl29;
            @__ctrl29 = this.@__BuildControlListUndefinedLists();
            @__parser.AddParsedSubObject(@__ctrl29);
            System.Web.UI.WebControls.Label @__ctrl30;
            @__ctrl30 = this.@__BuildControlLabelShowInactiveUsers();
            @__parser.AddParsedSubObject(@__ctrl30);
            System.Web.UI.WebControls.CheckBox @__ctrl31;
            @__ctrl31 = this.@__BuildControlShowInactiveUsers();
            @__parser.AddParsedSubObject(@__ctrl31);
            System.Web.UI.WebControls.Label @__ctrl32;
            @__ctrl32 = this.@__BuildControlLabelOrgUnits();
            @__parser.AddParsedSubObject(@__ctrl32);
            System.Web.UI.WebControls.Label @__ctrl33;
            @__ctrl33 = this.@__BuildControlLabelOrgUnitsVisibility();
            @__parser.AddParsedSubObject(@__ctrl33);
            System.Web.UI.WebControls.DropDownList @__ctrl34;
            @__ctrl34 = this.@__BuildControlListOrgUnitsVisibility();
            @__parser.AddParsedSubObject(@__ctrl34);
            System.Web.UI.WebControls.Label @__ctrl35;
            @__ctrl35 = this.@__BuildControlLabelOrgUnitsUsers();
            @__parser.AddParsedSubObject(@__ctrl35);
            System.Web.UI.WebControls.DropDownList @__ctrl36;
            @__ctrl36 = this.@__BuildControlListOrgUnitsUsers();
            @__parser.AddParsedSubObject(@__ctrl36);
            System.Web.UI.WebControls.Label @__ctrl37;
            @__ctrl37 = this.@__BuildControlLabelAutoNumbering();
            @__parser.AddParsedSubObject(@__ctrl37);
            System.Web.UI.WebControls.DropDownList @__ctrl38;
            @__ctrl38 = this.@__BuildControlListAutoNumbering();
            @__parser.AddParsedSubObject(@__ctrl38);
            System.Web.UI.WebControls.Button @__ctrl39;
            @__ctrl39 = this.@__BuildControlButton_Save();
            // Save is index 38 and CreateSearchIndex index 39; they are written on the same line
            // after a break.
            @__parser.AddParsedSubObject(@__ctrl39);
            System.Web.UI.WebControls.Button @__ctrl40;
            @__ctrl40 = this.@__BuildControlButton_CreateSearchIndex();
            @__parser.AddParsedSubObject(@__ctrl40);
            System.Web.UI.WebControls.CheckBox @__ctrl41;
            @__ctrl41 = this.@__BuildControlCheckBox_EmailAttachmentsCompress();
            // The hidden compress check box is index 40, written before the second table.
            @__parser.AddParsedSubObject(@__ctrl41);
            System.Web.UI.WebControls.Label @__ctrl42;
            @__ctrl42 = this.@__BuildControlLabelHelpdeskAddress();
            @__parser.AddParsedSubObject(@__ctrl42);
            System.Web.UI.WebControls.TextBox @__ctrl43;
            @__ctrl43 = this.@__BuildControlHelpdeskAddress();
            // Indices 41 to 44 fill the left column of the second table: address caption and box,
            // then logo caption and box.
            @__parser.AddParsedSubObject(@__ctrl43);
            System.Web.UI.WebControls.Label @__ctrl44;
            @__ctrl44 = this.@__BuildControlLabelHelpdeskLogo();
            @__parser.AddParsedSubObject(@__ctrl44);
            System.Web.UI.WebControls.TextBox @__ctrl45;
            @__ctrl45 = this.@__BuildControlHelpdeskLogo();
            @__parser.AddParsedSubObject(@__ctrl45);
            System.Web.UI.WebControls.Label @__ctrl46;
            @__ctrl46 = this.@__BuildControlLabelRegistration();
            @__parser.AddParsedSubObject(@__ctrl46);
            System.Web.UI.WebControls.TextBox @__ctrl47;
            @__ctrl47 = this.@__BuildControlRegistration();
            // Indices 45 to 52 fill the right column: the captions and read-only boxes for
            // registration, database, build and log path.
            @__parser.AddParsedSubObject(@__ctrl47);
            System.Web.UI.WebControls.Label @__ctrl48;
            @__ctrl48 = this.@__BuildControlLabelDatabase();
            @__parser.AddParsedSubObject(@__ctrl48);
            System.Web.UI.WebControls.TextBox @__ctrl49;
            @__ctrl49 = this.@__BuildControlDatabase();
            @__parser.AddParsedSubObject(@__ctrl49);
            System.Web.UI.WebControls.Label @__ctrl50;
            @__ctrl50 = this.@__BuildControlLabelBuild();
            @__parser.AddParsedSubObject(@__ctrl50);
            System.Web.UI.WebControls.TextBox @__ctrl51;
            @__ctrl51 = this.@__BuildControlBuild();
            @__parser.AddParsedSubObject(@__ctrl51);
            System.Web.UI.WebControls.Label @__ctrl52;
            @__ctrl52 = this.@__BuildControlLabelLogPath();
            @__parser.AddParsedSubObject(@__ctrl52);
            System.Web.UI.WebControls.TextBox @__ctrl53;
            @__ctrl53 = this.@__BuildControlLogPath();
            @__parser.AddParsedSubObject(@__ctrl53);
            System.Web.UI.WebControls.FileUpload @__ctrl54;
            @__ctrl54 = this.@__BuildControlFileUpload1();
            @__parser.AddParsedSubObject(@__ctrl54);
            System.Web.UI.WebControls.ImageButton @__ctrl55;
            @__ctrl55 = this.@__BuildControlButton_Upgrade();
            // The upgrade button is index 54, the last control and the last thing written in the
            // content.
            @__parser.AddParsedSubObject(@__ctrl55);
            // Hands rendering of the container to __RenderContent1. The container then writes its
            // own literal HTML and calls RenderControl on its children by index, instead of
            // rendering its Controls collection in order.
            @__ctrl.SetRenderMethodDelegate(new System.Web.UI.RenderMethod(this.@__RenderContent1));
        }
        
        /// <summary>
        /// Writes the content region: an inline script first, then each control by its index in
        /// parameterContainer.Controls, with the HTML between them written as literal strings. A
        /// control that is hidden writes nothing from its RenderControl call, but the surrounding
        /// literal text is still written.
        /// </summary>
        private void @__RenderContent1(System.Web.UI.HtmlTextWriter @__w, System.Web.UI.Control parameterContainer) {
            // Opens a script block and starts the client function UpdateEmailServerType. The
            // function looks up the server name label, the user name box and label, both password
            // labels and boxes, and the SSL box by their client IDs.
            @__w.Write("\r\n\r\n<script type=\"text/javascript\">\r\nfunction UpdateEmailServerType()\r\n{\r\n  var l" +
                    "abel = document.getElementById(\'");
            // ClientID is read at render time, after the controls sit inside the master page's
            // naming container. This makes the IDs carry the container prefixes, so the script
            // finds the elements; the plain ID "LabelEmailServerName" would not match the rendered
            // element.
            @__w.Write(this.LabelEmailServerName.ClientID);
            @__w.Write("\');\r\n  var username = document.getElementById(\'");
            @__w.Write(this.EmailUsername.ClientID);
            @__w.Write("\');\r\n  var lusername = document.getElementById(\'");
            @__w.Write(this.LabelEmailUsername.ClientID);
            @__w.Write("\');\r\n  var lpassword = document.getElementById(\'");
            @__w.Write(this.LabelEmailPassword.ClientID);
            @__w.Write("\');\r\n  var lpassword2 = document.getElementById(\'");
            @__w.Write(this.LabelEmailPassword2.ClientID);
            @__w.Write("\');\r\n  var password = document.getElementById(\'");
            @__w.Write(this.EmailPassword.ClientID);
            @__w.Write("\');\r\n  var password2 = document.getElementById(\'");
            @__w.Write(this.EmailPassword2.ClientID);
            @__w.Write("\');\r\n  var ssl = document.getElementById(\'");
            @__w.Write(this.EmailSSL.ClientID);
            @__w.Write("\');\r\n  if(document.getElementById(\'");
            // The server type list's client ID is inserted inside the opening of an if test; the
            // written text stops inside the open getElementById call.
            @__w.Write(this.EmailServerType.ClientID);
            // Copies 607 bytes starting at offset 2873 of the shared string resource, continuing
            // from the open getElementById call above; the last argument marks the block as ASCII
            // only. This requires SetStringResourcePointer to have run in FrameworkInitialize.
            this.WriteUTF8ResourceString(@__w, 2873, 607, true);
            // Header user control, index 0.
            parameterContainer.Controls[0].RenderControl(@__w);
            @__w.Write("\r\n  &nbsp;<br />\r\n  <br />\r\n  ");
            parameterContainer.Controls[1].RenderControl(@__w);
            @__w.Write("\r\n  <br />\r\n  ");
            parameterContainer.Controls[2].RenderControl(@__w);
            // Starts the e-mail table; its left cell takes indices 3 to 10 as caption and box
            // pairs, each pair ended by a line break.
            @__w.Write("<br />\r\n  <br />\r\n  <table>\r\n    <tr>\r\n      <td>\r\n        ");
            parameterContainer.Controls[3].RenderControl(@__w);
            @__w.Write("\r\n        ");
            parameterContainer.Controls[4].RenderControl(@__w);
            @__w.Write("<br />\r\n        ");
            parameterContainer.Controls[5].RenderControl(@__w);
            @__w.Write("\r\n        ");
            parameterContainer.Controls[6].RenderControl(@__w);
            @__w.Write("<br />\r\n        ");
            parameterContainer.Controls[7].RenderControl(@__w);
            @__w.Write("\r\n        ");
            parameterContainer.Controls[8].RenderControl(@__w);
            @__w.Write("<br />\r\n        ");
            parameterContainer.Controls[9].RenderControl(@__w);
            @__w.Write("\r\n        ");
            parameterContainer.Controls[10].RenderControl(@__w);
            // Closes the left cell and opens the right cell, which starts with the DownloadEmails
            // check box at index 11.
            @__w.Write("<br />\r\n      </td>\r\n      <td>\r\n        ");
            parameterContainer.Controls[11].RenderControl(@__w);
            @__w.Write("<br />\r\n        ");
            parameterContainer.Controls[12].RenderControl(@__w);
            // The &nbsp; keeps the type caption and the type list on one line with a space between
            // them.
            @__w.Write("&nbsp;");
            parameterContainer.Controls[13].RenderControl(@__w);
            @__w.Write("<br />\r\n        ");
            parameterContainer.Controls[14].RenderControl(@__w);
            @__w.Write("\r\n        ");
            parameterContainer.Controls[15].RenderControl(@__w);
            @__w.Write("<br />\r\n        ");
            parameterContainer.Controls[16].RenderControl(@__w);
            @__w.Write("\r\n        ");
            parameterContainer.Controls[17].RenderControl(@__w);
            @__w.Write("<br />\r\n        ");
            parameterContainer.Controls[18].RenderControl(@__w);
            @__w.Write("\r\n        ");
            parameterContainer.Controls[19].RenderControl(@__w);
            @__w.Write("<br />\r\n        ");
            parameterContainer.Controls[20].RenderControl(@__w);
            @__w.Write("\r\n        ");
            parameterContainer.Controls[21].RenderControl(@__w);
            @__w.Write("<br />\r\n        &nbsp; &nbsp; &nbsp; &nbsp; &nbsp; &nbsp; &nbsp; &nbsp; &nbsp; &" +
                    "nbsp; &nbsp;&nbsp;\r\n        ");
            // Index 22 is the SSL box, indented by the &nbsp; row written just before it.
            parameterContainer.Controls[22].RenderControl(@__w);
            @__w.Write("\r\n        <br />\r\n        ");
            // EmailLeaveOnServer, index 23, the last entry of the right cell.
            parameterContainer.Controls[23].RenderControl(@__w);
            // Closes the e-mail table and adds two line breaks before the layout heading.
            @__w.Write("\r\n        <br />\r\n      </td>\r\n    </tr>\r\n  </table>\r\n  <br />\r\n  <br />\r" +
                    "\n  ");
            // Layout heading, index 24; the rows after it pair each caption with its input on one
            // line.
            parameterContainer.Controls[24].RenderControl(@__w);
            @__w.Write("<br />\r\n  ");
            parameterContainer.Controls[25].RenderControl(@__w);
            @__w.Write("\r\n  ");
            parameterContainer.Controls[26].RenderControl(@__w);
            @__w.Write("<br />\r\n  ");
            parameterContainer.Controls[27].RenderControl(@__w);
            @__w.Write("\r\n  ");
            parameterContainer.Controls[28].RenderControl(@__w);
            @__w.Write("\r\n  <br />\r\n  ");
            parameterContainer.Controls[29].RenderControl(@__w);
            @__w.Write("\r\n  ");
            parameterContainer.Controls[30].RenderControl(@__w);
            @__w.Write("\r\n  <br />\r\n  <br />\r\n  ");
            // Org units heading, index 31, followed by the visibility row (32, 33) and the users
            // row (34, 35).
            parameterContainer.Controls[31].RenderControl(@__w);
            @__w.Write("<br />\r\n  ");
            parameterContainer.Controls[32].RenderControl(@__w);
            @__w.Write("\r\n  ");
            parameterContainer.Controls[33].RenderControl(@__w);
            @__w.Write("\r\n  <br />\r\n  ");
            parameterContainer.Controls[34].RenderControl(@__w);
            @__w.Write("\r\n  ");
            parameterContainer.Controls[35].RenderControl(@__w);
            @__w.Write("\r\n  <br />\r\n  ");
            // Auto-numbering caption and list, indices 36 and 37, followed by two line breaks.
            parameterContainer.Controls[36].RenderControl(@__w);
            @__w.Write("\r\n  ");
            parameterContainer.Controls[37].RenderControl(@__w);
            @__w.Write("\r\n  <br />\r\n  <br />\r\n  ");
            // Save button, index 38, then CreateSearchIndex (39) on the next line and the hidden
            // compress check box (40) beside it.
            parameterContainer.Controls[38].RenderControl(@__w);
            @__w.Write("<br />\r\n  ");
            parameterContainer.Controls[39].RenderControl(@__w);
            @__w.Write("\r\n  ");
            parameterContainer.Controls[40].RenderControl(@__w);
            // Opens the second two-column table holding the helpdesk address and logo on the left
            // and the read-only system fields on the right.
            @__w.Write("<br />\r\n  <br />\r\n  <table>\r\n    <tr>\r\n      <td>\r\n        ");
            parameterContainer.Controls[41].RenderControl(@__w);
            @__w.Write("\r\n        <br />\r\n        ");
            parameterContainer.Controls[42].RenderControl(@__w);
            @__w.Write("<br />\r\n        <br />\r\n        ");
            parameterContainer.Controls[43].RenderControl(@__w);
            @__w.Write("\r\n        <br />\r\n        ");
            parameterContainer.Controls[44].RenderControl(@__w);
            // Switches from the address and logo cell to the cell with the read-only fields,
            // starting at index 45.
            @__w.Write("<br />\r\n      </td>\r\n      <td>\r\n        ");
            parameterContainer.Controls[45].RenderControl(@__w);
            @__w.Write("\r\n        ");
            parameterContainer.Controls[46].RenderControl(@__w);
            @__w.Write("<br />\r\n        <br />\r\n        ");
            parameterContainer.Controls[47].RenderControl(@__w);
            @__w.Write("\r\n        ");
            parameterContainer.Controls[48].RenderControl(@__w);
            @__w.Write("<br />\r\n        <br />\r\n        ");
            parameterContainer.Controls[49].RenderControl(@__w);
            @__w.Write("\r\n        ");
            parameterContainer.Controls[50].RenderControl(@__w);
            @__w.Write("<br />\r\n        <br />\r\n        ");
            parameterContainer.Controls[51].RenderControl(@__w);
            @__w.Write("\r\n        ");
            parameterContainer.Controls[52].RenderControl(@__w);
            // Closes the second table; the hidden upload control and upgrade button follow on
            // their own lines.
            @__w.Write("<br />\r\n      </td>\r\n    </tr>\r\n  </table>\r\n  <br />\r\n  ");
            // FileUpload1, index 53, writes nothing while Visible is false.
            parameterContainer.Controls[53].RenderControl(@__w);
            @__w.Write("\r\n  ");
            // Button_Upgrade, index 54, also writes nothing while hidden.
            parameterContainer.Controls[54].RenderControl(@__w);
            @__w.Write("\r\n");
        }
        
        /// <summary>
        /// Sets page-level options and registers the content template. It runs from
        /// FrameworkInitialize, so the master page file, theme and culture are set before the
        /// master page builds the content.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private void @__BuildControlTree(settings_aspx @__ctrl) {
            // The master page supplies the outer layout; this page only fills its
            // ContentPlaceHolder1 region.
            @__ctrl.MasterPageFile = "~/Navigation.master";
            // With event validation off, the framework does not check posted values and events
            // against what was rendered. For example, a server type value outside "1", "2" and "3"
            // reaches the page without an error.
            @__ctrl.EnableEventValidation = false;
            // "Basic" is applied as the page theme, which skins every control that still has
            // EnableTheming on; Label1 is the one control here that turns it off.
            @__ctrl.Theme = "Basic";
            // View state for this page is never encrypted, so its contents travel in the page
            // encoded but not encrypted.
            @__ctrl.ViewStateEncryptionMode = System.Web.UI.ViewStateEncryptionMode.Never;
            // Sets the page culture before the content template is built, so the
            // GetGlobalResourceObject calls in the builders pick the resources for that culture.
            this.InitializeCulture();
            // The content is not built here. Its builder is handed over as a template that the
            // master page instantiates into its ContentPlaceHolder1.
            this.AddContentTemplate("ContentPlaceHolder1", new System.Web.UI.CompiledTemplateBuilder(new System.Web.UI.BuildTemplateMethod(this.@__BuildControlContent1)));
            System.Web.UI.IParserAccessor @__parser = ((System.Web.UI.IParserAccessor)(@__ctrl));
            // The only markup outside the content template is this whitespace literal added to the
            // page itself.
            @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n\r\n"));
        }

      #endregion
      
      /// <summary>
      /// Page set-up hook: the base set-up runs first, then the string resource is attached, then
      /// the control tree is built and the file dependencies are registered.
      /// </summary>
      [System.Diagnostics.DebuggerNonUserCodeAttribute()]
      protected override void FrameworkInitialize() {
        base.FrameworkInitialize();
        // The pointer has to be set before any rendering, because WriteUTF8ResourceString reads
        // from this resource at offsets counted from 0.
        this.SetStringResourcePointer(ASP.settings_aspx.@__stringResource, 0);
        // Passes this instance in, so the page-level settings in __BuildControlTree apply to the
        // page being initialized.
        this.@__BuildControlTree(this);
            // Adds the six source files to this response's file dependencies, so a cached copy of
            // the response is dropped when any of them changes.
            this.AddWrappedFileDependencies(ASP.settings_aspx.@__fileDependencies);
      }
      
      /// <summary>
      /// Returns the same fixed number for every instance. It depends on no request or control
      /// state, so it stays stable across requests.
      /// </summary>
      [System.Diagnostics.DebuggerNonUserCodeAttribute()]
      public override int GetTypeHashCode() {
        return -1399676732;
      }
      
      /// <summary>
      /// Request entry point for IHttpHandler. It adds nothing and passes the context to the base
      /// Page processing, which runs the page life cycle.
      /// </summary>
      [System.Diagnostics.DebuggerNonUserCodeAttribute()]
      public override void ProcessRequest(System.Web.HttpContext context) {
        base.ProcessRequest(context);
      }
    }
}
