/*
 * Defines the "Basic" page theme: a lookup table of styling routines, one per combination of
 * control type and skin ID, which the ASP.NET theming system runs against matching controls. The
 * constructor fills the table, pairing each precomputed static key with a method that casts the
 * incoming control to its type, sets size, border, colour, font, CSS class or client script
 * attributes, and returns it. The three grid skins hand their header, row, footer and pager styles
 * and pager settings to small helper methods that each fill in one style object. Instances share
 * nothing but the static keys and flag, so every page that uses the theme gets its own dictionary
 * built from the same keys.
 */
namespace ASP {
    using System.Web;
    using System.Web.Security;
    using System.Web.Profile;
    using System.Web.UI;
    using System.Web.UI.WebControls;
    using System.Web.UI.WebControls.WebParts;
    using System.Web.UI.HtmlControls;
    using System.Collections;

    
    /// <summary>
    /// Supplies the theme to the framework through three overridden properties: the skin table, the
    /// linked style sheet list and the base directory for relative paths. Every skin method follows
    /// the same contract: take a Control, cast it to the type its key names, mutate it in place and
    /// return the same instance.
    /// </summary>
    [System.Runtime.CompilerServices.CompilerGlobalScopeAttribute()]
    public class Basic : System.Web.UI.PageTheme {
        
        /// <summary>
        /// Maps each skin key to a ControlSkin; filled once in the constructor and returned
        /// unchanged through ControlSkins, so a skin absent from this table is never applied.
        /// </summary>
        private System.Collections.Specialized.HybridDictionary __controlSkins;
        
        /// <summary>
        /// Stays null after construction and is exposed as-is through LinkedStyleSheets.
        /// </summary>
        private string[] __linkedStyleSheets;

        /// <summary>
        /// Static, so it is shared across every instance of the theme; only the constructor writes
        /// it.
        /// </summary>
        private static bool __initialized;

        /// <summary>
        /// Each key pairs a control type with a SkinID string, and lookups match on both: a Label
        /// whose SkinID is "LongLabel" resolves to __skinkey2, not to this entry. The keys are
        /// static so they are created once per type load and can be reused by every instance's
        /// dictionary.
        /// </summary>
        private static object __skinkey0 = System.Web.UI.PageTheme.CreateSkinKey(typeof(System.Web.UI.WebControls.Label), "");
        private static object __skinkey1 = System.Web.UI.PageTheme.CreateSkinKey(typeof(System.Web.UI.WebControls.Label), "MiddleRightLabel");
        private static object __skinkey2 = System.Web.UI.PageTheme.CreateSkinKey(typeof(System.Web.UI.WebControls.Label), "LongLabel");
        private static object __skinkey3 = System.Web.UI.PageTheme.CreateSkinKey(typeof(System.Web.UI.WebControls.Label), "LeftLabel");
        private static object __skinkey4 = System.Web.UI.PageTheme.CreateSkinKey(typeof(System.Web.UI.WebControls.Label), "TitleLabel");
        private static object __skinkey5 = System.Web.UI.PageTheme.CreateSkinKey(typeof(System.Web.UI.WebControls.TextBox), "");
        private static object __skinkey6 = System.Web.UI.PageTheme.CreateSkinKey(typeof(System.Web.UI.WebControls.TextBox), "DateTextBox");
        private static object __skinkey7 = System.Web.UI.PageTheme.CreateSkinKey(typeof(System.Web.UI.WebControls.TextBox), "MiddleTextBox");
        private static object __skinkey8 = System.Web.UI.PageTheme.CreateSkinKey(typeof(System.Web.UI.WebControls.TextBox), "ShortTextBox");
        private static object __skinkey9 = System.Web.UI.PageTheme.CreateSkinKey(typeof(System.Web.UI.WebControls.TextBox), "MiniTextBox");
        private static object __skinkey10 = System.Web.UI.PageTheme.CreateSkinKey(typeof(System.Web.UI.WebControls.TextBox), "ReadOnlyTextBox");
        private static object __skinkey11 = System.Web.UI.PageTheme.CreateSkinKey(typeof(System.Web.UI.WebControls.DropDownList), "");
        private static object __skinkey12 = System.Web.UI.PageTheme.CreateSkinKey(typeof(System.Web.UI.WebControls.DropDownList), "ShortDropDownList");
        private static object __skinkey13 = System.Web.UI.PageTheme.CreateSkinKey(typeof(System.Web.UI.WebControls.DropDownList), "LongDropDownList");
        private static object __skinkey14 = System.Web.UI.PageTheme.CreateSkinKey(typeof(System.Web.UI.WebControls.Button), "");
        private static object __skinkey15 = System.Web.UI.PageTheme.CreateSkinKey(typeof(System.Web.UI.WebControls.Button), "formbutton3_Red");
        private static object __skinkey16 = System.Web.UI.PageTheme.CreateSkinKey(typeof(System.Web.UI.WebControls.Button), "formbutton3_Green");
        private static object __skinkey17 = System.Web.UI.PageTheme.CreateSkinKey(typeof(System.Web.UI.WebControls.Button), "formbutton1");
        private static object __skinkey18 = System.Web.UI.PageTheme.CreateSkinKey(typeof(System.Web.UI.WebControls.Button), "formbutton2");
        private static object __skinkey19 = System.Web.UI.PageTheme.CreateSkinKey(typeof(System.Web.UI.WebControls.Table), "");
        private static object __skinkey20 = System.Web.UI.PageTheme.CreateSkinKey(typeof(System.Web.UI.WebControls.TableRow), "");
        private static object __skinkey21 = System.Web.UI.PageTheme.CreateSkinKey(typeof(System.Web.UI.WebControls.CheckBox), "LabelCheckBox");
        /// <summary>
        /// Keys on a toolkit control type, so the theme depends on that assembly being loadable
        /// even for pages that never use a tab container.
        /// </summary>
        private static object __skinkey22 = System.Web.UI.PageTheme.CreateSkinKey(typeof(AjaxControlToolkit.TabContainer), "");
        private static object __skinkey23 = System.Web.UI.PageTheme.CreateSkinKey(typeof(System.Web.UI.WebControls.GridView), "");
        private static object __skinkey24 = System.Web.UI.PageTheme.CreateSkinKey(typeof(System.Web.UI.WebControls.GridView), "ChildGrid");
        /// <summary>
        /// Keyed on MyGridView.GridView rather than the framework GridView, so controls of that
        /// type are looked up under this entry with its own skin method.
        /// </summary>
        private static object __skinkey25 = System.Web.UI.PageTheme.CreateSkinKey(typeof(MyGridView.GridView), "");

        [System.Diagnostics.DebuggerNonUserCode()]
        public Basic() {
            // Sized for the 26 entries registered below (__skinkey0 to __skinkey25); adding a skin
            // means adding a key field, a method and an assignment here.
            __controlSkins = new System.Collections.Specialized.HybridDictionary(26);
            __linkedStyleSheets = null;
            // Each ControlSkin records the expected control type and the delegate to run. The
            // key's type, the ControlSkin's type and the cast inside the delegate must all name
            // the same class, or the cast inside the delegate throws InvalidCastException when the
            // skin is applied.
            __controlSkins[__skinkey0] = new System.Web.UI.ControlSkin(typeof(System.Web.UI.WebControls.Label), new System.Web.UI.ControlSkinDelegate(__BuildControl__control2));
            __controlSkins[__skinkey1] = new System.Web.UI.ControlSkin(typeof(System.Web.UI.WebControls.Label), new System.Web.UI.ControlSkinDelegate(__BuildControl__control3));
            __controlSkins[__skinkey2] = new System.Web.UI.ControlSkin(typeof(System.Web.UI.WebControls.Label), new System.Web.UI.ControlSkinDelegate(__BuildControl__control4));
            __controlSkins[__skinkey3] = new System.Web.UI.ControlSkin(typeof(System.Web.UI.WebControls.Label), new System.Web.UI.ControlSkinDelegate(__BuildControl__control5));
            __controlSkins[__skinkey4] = new System.Web.UI.ControlSkin(typeof(System.Web.UI.WebControls.Label), new System.Web.UI.ControlSkinDelegate(__BuildControl__control6));
            __controlSkins[__skinkey5] = new System.Web.UI.ControlSkin(typeof(System.Web.UI.WebControls.TextBox), new System.Web.UI.ControlSkinDelegate(__BuildControl__control7));
            __controlSkins[__skinkey6] = new System.Web.UI.ControlSkin(typeof(System.Web.UI.WebControls.TextBox), new System.Web.UI.ControlSkinDelegate(__BuildControl__control8));
            __controlSkins[__skinkey7] = new System.Web.UI.ControlSkin(typeof(System.Web.UI.WebControls.TextBox), new System.Web.UI.ControlSkinDelegate(__BuildControl__control9));
            __controlSkins[__skinkey8] = new System.Web.UI.ControlSkin(typeof(System.Web.UI.WebControls.TextBox), new System.Web.UI.ControlSkinDelegate(__BuildControl__control10));
            __controlSkins[__skinkey9] = new System.Web.UI.ControlSkin(typeof(System.Web.UI.WebControls.TextBox), new System.Web.UI.ControlSkinDelegate(__BuildControl__control11));
            __controlSkins[__skinkey10] = new System.Web.UI.ControlSkin(typeof(System.Web.UI.WebControls.TextBox), new System.Web.UI.ControlSkinDelegate(__BuildControl__control12));
            __controlSkins[__skinkey11] = new System.Web.UI.ControlSkin(typeof(System.Web.UI.WebControls.DropDownList), new System.Web.UI.ControlSkinDelegate(__BuildControl__control13));
            __controlSkins[__skinkey12] = new System.Web.UI.ControlSkin(typeof(System.Web.UI.WebControls.DropDownList), new System.Web.UI.ControlSkinDelegate(__BuildControl__control14));
            __controlSkins[__skinkey13] = new System.Web.UI.ControlSkin(typeof(System.Web.UI.WebControls.DropDownList), new System.Web.UI.ControlSkinDelegate(__BuildControl__control15));
            __controlSkins[__skinkey14] = new System.Web.UI.ControlSkin(typeof(System.Web.UI.WebControls.Button), new System.Web.UI.ControlSkinDelegate(__BuildControl__control16));
            __controlSkins[__skinkey15] = new System.Web.UI.ControlSkin(typeof(System.Web.UI.WebControls.Button), new System.Web.UI.ControlSkinDelegate(__BuildControl__control17));
            __controlSkins[__skinkey16] = new System.Web.UI.ControlSkin(typeof(System.Web.UI.WebControls.Button), new System.Web.UI.ControlSkinDelegate(__BuildControl__control18));
            __controlSkins[__skinkey17] = new System.Web.UI.ControlSkin(typeof(System.Web.UI.WebControls.Button), new System.Web.UI.ControlSkinDelegate(__BuildControl__control19));
            __controlSkins[__skinkey18] = new System.Web.UI.ControlSkin(typeof(System.Web.UI.WebControls.Button), new System.Web.UI.ControlSkinDelegate(__BuildControl__control20));
            __controlSkins[__skinkey19] = new System.Web.UI.ControlSkin(typeof(System.Web.UI.WebControls.Table), new System.Web.UI.ControlSkinDelegate(__BuildControl__control21));
            __controlSkins[__skinkey20] = new System.Web.UI.ControlSkin(typeof(System.Web.UI.WebControls.TableRow), new System.Web.UI.ControlSkinDelegate(__BuildControl__control22));
            __controlSkins[__skinkey21] = new System.Web.UI.ControlSkin(typeof(System.Web.UI.WebControls.CheckBox), new System.Web.UI.ControlSkinDelegate(__BuildControl__control23));
            __controlSkins[__skinkey22] = new System.Web.UI.ControlSkin(typeof(AjaxControlToolkit.TabContainer), new System.Web.UI.ControlSkinDelegate(__BuildControl__control24));
            __controlSkins[__skinkey23] = new System.Web.UI.ControlSkin(typeof(System.Web.UI.WebControls.GridView), new System.Web.UI.ControlSkinDelegate(__BuildControl__control25));
            // The child-grid skin points to __BuildControl__control32, which skips 26 to 31
            // because those numbers belong to the default GridView skin's helpers.
            __controlSkins[__skinkey24] = new System.Web.UI.ControlSkin(typeof(System.Web.UI.WebControls.GridView), new System.Web.UI.ControlSkinDelegate(__BuildControl__control32));
            // Maps the MyGridView key to __BuildControl__control39; numbers 40 to 45 are that
            // method's helpers.
            __controlSkins[__skinkey25] = new System.Web.UI.ControlSkin(typeof(MyGridView.GridView), new System.Web.UI.ControlSkinDelegate(__BuildControl__control39));
            // The flag changes only on the first construction in the process; later instances see
            // true and skip the assignment.
            if ((Basic.__initialized == false)) {
                Basic.__initialized = true;
            }
        }
        
        /// <summary>
        /// Base directory against which relative paths inside the skins are resolved; it must match
        /// where the theme's folder is deployed under the application.
        /// </summary>
        protected override string AppRelativeTemplateSourceDirectory {
            get {
                return "/Helpdesk/App_Themes/Basic/";
            }
        }
        
        /// <summary>
        /// Hands the framework the instance dictionary built in the constructor; any mutation of it
        /// after construction would affect this theme instance's later skin lookups.
        /// </summary>
        protected override System.Collections.IDictionary ControlSkins {
            get {
                return this.__controlSkins;
            }
        }
        
        /// <summary>
        /// Returns the null assigned in the constructor, so no style sheet paths come from this
        /// property.
        /// </summary>
        protected override string[] LinkedStyleSheets {
            get {
                return this.__linkedStyleSheets;
            }
        }
        
        /// <summary>
        /// Skin for Labels with the empty skin ID: right-aligned bold text, 80 pixels wide. The
        /// Label variants that follow differ only in width, alignment and, for TitleLabel,
        /// foreground colour.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCode()]
        private System.Web.UI.Control __BuildControl__control2(System.Web.UI.Control ctrl) {
            System.Web.UI.WebControls.Label __ctrl = ((System.Web.UI.WebControls.Label)(ctrl));
            // Writes the whole "style" attribute string, replacing any value previously stored
            // under that key; Width and Font are separate properties and are rendered alongside
            // it.
            __ctrl.Attributes["style"] = "TEXT-ALIGN: right;margin: 2pt 2pt;";
            __ctrl.Font.Bold = true;
            // For example, Unit(80, Pixel) renders as a width of 80px.
            __ctrl.Width = new System.Web.UI.WebControls.Unit(80, System.Web.UI.WebControls.UnitType.Pixel);
            return __ctrl;
        }
        
        /// <summary>
        /// "MiddleRightLabel" skin: the same right-aligned bold style as the empty-ID Label skin,
        /// widened from 80 to 120 pixels.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCode()]
        private System.Web.UI.Control __BuildControl__control3(System.Web.UI.Control ctrl) {
            System.Web.UI.WebControls.Label __ctrl = ((System.Web.UI.WebControls.Label)(ctrl));
            __ctrl.Attributes["style"] = "TEXT-ALIGN: right;margin: 2pt 2pt;";
            __ctrl.Font.Bold = true;
            __ctrl.Width = new System.Web.UI.WebControls.Unit(120, System.Web.UI.WebControls.UnitType.Pixel);
            return __ctrl;
        }
        
        /// <summary>
        /// "LongLabel" skin: right-aligned and bold like the others, at 300 pixels.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCode()]
        private System.Web.UI.Control __BuildControl__control4(System.Web.UI.Control ctrl) {
            System.Web.UI.WebControls.Label __ctrl = ((System.Web.UI.WebControls.Label)(ctrl));
            __ctrl.Attributes["style"] = "TEXT-ALIGN: right;margin: 2pt 2pt;";
            __ctrl.Font.Bold = true;
            __ctrl.Width = new System.Web.UI.WebControls.Unit(300, System.Web.UI.WebControls.UnitType.Pixel);
            return __ctrl;
        }
        
        /// <summary>
        /// "LeftLabel" skin: the same 300-pixel bold label as LongLabel, but with the text aligned
        /// left.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCode()]
        private System.Web.UI.Control __BuildControl__control5(System.Web.UI.Control ctrl) {
            System.Web.UI.WebControls.Label __ctrl = ((System.Web.UI.WebControls.Label)(ctrl));
            __ctrl.Attributes["style"] = "TEXT-ALIGN: left;margin: 2pt 2pt;";
            __ctrl.Font.Bold = true;
            __ctrl.Width = new System.Web.UI.WebControls.Unit(300, System.Web.UI.WebControls.UnitType.Pixel);
            return __ctrl;
        }
        
        /// <summary>
        /// "TitleLabel" skin: LeftLabel's settings plus a foreground colour, so these labels stand
        /// apart from the plain left label.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCode()]
        private System.Web.UI.Control __BuildControl__control6(System.Web.UI.Control ctrl) {
            System.Web.UI.WebControls.Label __ctrl = ((System.Web.UI.WebControls.Label)(ctrl));
            __ctrl.Attributes["style"] = "TEXT-ALIGN: left;margin: 2pt 2pt;";
            __ctrl.Font.Bold = true;
            __ctrl.Width = new System.Web.UI.WebControls.Unit(300, System.Web.UI.WebControls.UnitType.Pixel);
            // FromArgb with three arguments sets red 255, green 128, blue 0 and full opacity.
            __ctrl.ForeColor = System.Drawing.Color.FromArgb(255, 128, 0);
            return __ctrl;
        }
        
        /// <summary>
        /// Skin for TextBoxes with the empty skin ID: 400 pixels wide with a 1-pixel solid border
        /// in RGB 64,64,64 on a white background. The other TextBox skins repeat these settings and
        /// change only width, or background for ReadOnlyTextBox.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCode()]
        private System.Web.UI.Control __BuildControl__control7(System.Web.UI.Control ctrl) {
            System.Web.UI.WebControls.TextBox __ctrl = ((System.Web.UI.WebControls.TextBox)(ctrl));
            __ctrl.Width = new System.Web.UI.WebControls.Unit(400, System.Web.UI.WebControls.UnitType.Pixel);
            __ctrl.BorderColor = System.Drawing.Color.FromArgb(64, 64, 64);
            __ctrl.BackColor = System.Drawing.Color.White;
            __ctrl.BorderWidth = new System.Web.UI.WebControls.Unit(1, System.Web.UI.WebControls.UnitType.Pixel);
            __ctrl.BorderStyle = System.Web.UI.WebControls.BorderStyle.Solid;
            // Sets margin and font through the raw style attribute, while the border and colours
            // above come from typed properties; both are rendered together.
            __ctrl.Attributes["style"] = "margin: 2pt 2pt;font-family:Tahoma;";
            // Client-side handler: when the browser reports a key through event.which or
            // event.keyCode and either equals 13, it returns false and the key's default action is
            // cancelled. Any other reported key reaches the end of the if branch without a return,
            // so the default action proceeds. Only when neither property is set does the else
            // branch return true.
            __ctrl.Attributes["onkeydown"] = "if(event.which || event.keyCode){if ((event.which == 13) || (event.keyCode == 13)" +
                ") {return false;}} else {return true}; ";
            return __ctrl;
        }
        
        /// <summary>
        /// "DateTextBox" skin: the base TextBox settings and key handler at 170 pixels.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCode()]
        private System.Web.UI.Control __BuildControl__control8(System.Web.UI.Control ctrl) {
            System.Web.UI.WebControls.TextBox __ctrl = ((System.Web.UI.WebControls.TextBox)(ctrl));
            __ctrl.Width = new System.Web.UI.WebControls.Unit(170, System.Web.UI.WebControls.UnitType.Pixel);
            __ctrl.BorderColor = System.Drawing.Color.FromArgb(64, 64, 64);
            __ctrl.BackColor = System.Drawing.Color.White;
            __ctrl.BorderWidth = new System.Web.UI.WebControls.Unit(1, System.Web.UI.WebControls.UnitType.Pixel);
            __ctrl.BorderStyle = System.Web.UI.WebControls.BorderStyle.Solid;
            __ctrl.Attributes["style"] = "margin: 2pt 2pt;font-family:Tahoma;";
            __ctrl.Attributes["onkeydown"] = "if(event.which || event.keyCode){if ((event.which == 13) || (event.keyCode == 13)" +
                ") {return false;}} else {return true}; ";
            return __ctrl;
        }
        
        /// <summary>
        /// "MiddleTextBox" skin: the base TextBox settings at 200 pixels.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCode()]
        private System.Web.UI.Control __BuildControl__control9(System.Web.UI.Control ctrl) {
            System.Web.UI.WebControls.TextBox __ctrl = ((System.Web.UI.WebControls.TextBox)(ctrl));
            __ctrl.Width = new System.Web.UI.WebControls.Unit(200, System.Web.UI.WebControls.UnitType.Pixel);
            __ctrl.BorderColor = System.Drawing.Color.FromArgb(64, 64, 64);
            __ctrl.BackColor = System.Drawing.Color.White;
            __ctrl.BorderWidth = new System.Web.UI.WebControls.Unit(1, System.Web.UI.WebControls.UnitType.Pixel);
            __ctrl.BorderStyle = System.Web.UI.WebControls.BorderStyle.Solid;
            __ctrl.Attributes["style"] = "margin: 2pt 2pt;font-family:Tahoma;";
            __ctrl.Attributes["onkeydown"] = "if(event.which || event.keyCode){if ((event.which == 13) || (event.keyCode == 13)" +
                ") {return false;}} else {return true}; ";
            return __ctrl;
        }
        
        /// <summary>
        /// "ShortTextBox" skin: the base TextBox settings at 100 pixels.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCode()]
        private System.Web.UI.Control __BuildControl__control10(System.Web.UI.Control ctrl) {
            System.Web.UI.WebControls.TextBox __ctrl = ((System.Web.UI.WebControls.TextBox)(ctrl));
            __ctrl.Width = new System.Web.UI.WebControls.Unit(100, System.Web.UI.WebControls.UnitType.Pixel);
            __ctrl.BorderColor = System.Drawing.Color.FromArgb(64, 64, 64);
            __ctrl.BackColor = System.Drawing.Color.White;
            __ctrl.BorderWidth = new System.Web.UI.WebControls.Unit(1, System.Web.UI.WebControls.UnitType.Pixel);
            __ctrl.BorderStyle = System.Web.UI.WebControls.BorderStyle.Solid;
            __ctrl.Attributes["style"] = "margin: 2pt 2pt;font-family:Tahoma;";
            __ctrl.Attributes["onkeydown"] = "if(event.which || event.keyCode){if ((event.which == 13) || (event.keyCode == 13)" +
                ") {return false;}} else {return true}; ";
            return __ctrl;
        }
        
        /// <summary>
        /// "MiniTextBox" skin: the base TextBox settings at 50 pixels, the narrowest TextBox width
        /// in the theme.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCode()]
        private System.Web.UI.Control __BuildControl__control11(System.Web.UI.Control ctrl) {
            System.Web.UI.WebControls.TextBox __ctrl = ((System.Web.UI.WebControls.TextBox)(ctrl));
            __ctrl.Width = new System.Web.UI.WebControls.Unit(50, System.Web.UI.WebControls.UnitType.Pixel);
            __ctrl.BorderColor = System.Drawing.Color.FromArgb(64, 64, 64);
            __ctrl.BackColor = System.Drawing.Color.White;
            __ctrl.BorderWidth = new System.Web.UI.WebControls.Unit(1, System.Web.UI.WebControls.UnitType.Pixel);
            __ctrl.BorderStyle = System.Web.UI.WebControls.BorderStyle.Solid;
            __ctrl.Attributes["style"] = "margin: 2pt 2pt;font-family:Tahoma;";
            __ctrl.Attributes["onkeydown"] = "if(event.which || event.keyCode){if ((event.which == 13) || (event.keyCode == 13)" +
                ") {return false;}} else {return true}; ";
            return __ctrl;
        }
        
        /// <summary>
        /// "ReadOnlyTextBox" skin: 200 pixels like MiddleTextBox, with a different background. It
        /// sets only appearance, so marking the box read-only is left to the page.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCode()]
        private System.Web.UI.Control __BuildControl__control12(System.Web.UI.Control ctrl) {
            System.Web.UI.WebControls.TextBox __ctrl = ((System.Web.UI.WebControls.TextBox)(ctrl));
            __ctrl.Width = new System.Web.UI.WebControls.Unit(200, System.Web.UI.WebControls.UnitType.Pixel);
            __ctrl.BorderColor = System.Drawing.Color.FromArgb(64, 64, 64);
            // RGB 221,221,221 replaces the white used by every other TextBox skin.
            __ctrl.BackColor = System.Drawing.Color.FromArgb(221, 221, 221);
            __ctrl.BorderWidth = new System.Web.UI.WebControls.Unit(1, System.Web.UI.WebControls.UnitType.Pixel);
            __ctrl.BorderStyle = System.Web.UI.WebControls.BorderStyle.Solid;
            __ctrl.Attributes["style"] = "margin: 2pt 2pt;font-family:Tahoma;";
            __ctrl.Attributes["onkeydown"] = "if(event.which || event.keyCode){if ((event.which == 13) || (event.keyCode == 13)" +
                ") {return false;}} else {return true}; ";
            return __ctrl;
        }
        
        /// <summary>
        /// Skin for DropDownLists with the empty skin ID: 200 pixels wide with a smaller font and
        /// the shared margin and Tahoma style. The Short and Long variants below change only the
        /// width, to 100 and 300 pixels.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCode()]
        private System.Web.UI.Control __BuildControl__control13(System.Web.UI.Control ctrl) {
            System.Web.UI.WebControls.DropDownList __ctrl = ((System.Web.UI.WebControls.DropDownList)(ctrl));
            __ctrl.Width = new System.Web.UI.WebControls.Unit(200, System.Web.UI.WebControls.UnitType.Pixel);
            // FontUnit.Smaller is a relative size, so the rendered size depends on the font size
            // inherited from the page.
            __ctrl.Font.Size = System.Web.UI.WebControls.FontUnit.Smaller;
            __ctrl.Attributes["style"] = "margin: 2pt 2pt;font-family:Tahoma;";
            return __ctrl;
        }
        
        [System.Diagnostics.DebuggerNonUserCode()]
        private System.Web.UI.Control __BuildControl__control14(System.Web.UI.Control ctrl) {
            System.Web.UI.WebControls.DropDownList __ctrl = ((System.Web.UI.WebControls.DropDownList)(ctrl));
            __ctrl.Width = new System.Web.UI.WebControls.Unit(100, System.Web.UI.WebControls.UnitType.Pixel);
            __ctrl.Font.Size = System.Web.UI.WebControls.FontUnit.Smaller;
            __ctrl.Attributes["style"] = "margin: 2pt 2pt;font-family:Tahoma;";
            return __ctrl;
        }
        
        [System.Diagnostics.DebuggerNonUserCode()]
        private System.Web.UI.Control __BuildControl__control15(System.Web.UI.Control ctrl) {
            System.Web.UI.WebControls.DropDownList __ctrl = ((System.Web.UI.WebControls.DropDownList)(ctrl));
            __ctrl.Width = new System.Web.UI.WebControls.Unit(300, System.Web.UI.WebControls.UnitType.Pixel);
            __ctrl.Font.Size = System.Web.UI.WebControls.FontUnit.Smaller;
            __ctrl.Attributes["style"] = "margin: 2pt 2pt;font-family:Tahoma;";
            return __ctrl;
        }
        
        /// <summary>
        /// Skin for Buttons with the empty skin ID; Button skins set only a CSS class, so their
        /// look comes entirely from the page's style sheets.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCode()]
        private System.Web.UI.Control __BuildControl__control16(System.Web.UI.Control ctrl) {
            System.Web.UI.WebControls.Button __ctrl = ((System.Web.UI.WebControls.Button)(ctrl));
            // Assigning CssClass replaces any class the page declared on the button rather than
            // appending to it.
            __ctrl.CssClass = "formbutton3";
            return __ctrl;
        }
        
        /// <summary>
        /// "formbutton3_Red" skin: uses a CSS class of the same name in place of the plain
        /// formbutton3 class.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCode()]
        private System.Web.UI.Control __BuildControl__control17(System.Web.UI.Control ctrl) {
            System.Web.UI.WebControls.Button __ctrl = ((System.Web.UI.WebControls.Button)(ctrl));
            __ctrl.CssClass = "formbutton3_Red";
            return __ctrl;
        }
        
        /// <summary>
        /// "formbutton3_Green" skin: like the Red variant, it assigns a CSS class with the same
        /// name as the skin ID.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCode()]
        private System.Web.UI.Control __BuildControl__control18(System.Web.UI.Control ctrl) {
            System.Web.UI.WebControls.Button __ctrl = ((System.Web.UI.WebControls.Button)(ctrl));
            __ctrl.CssClass = "formbutton3_Green";
            return __ctrl;
        }
        
        /// <summary>
        /// "formbutton1" skin: assigns the class of the same name.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCode()]
        private System.Web.UI.Control __BuildControl__control19(System.Web.UI.Control ctrl) {
            System.Web.UI.WebControls.Button __ctrl = ((System.Web.UI.WebControls.Button)(ctrl));
            __ctrl.CssClass = "formbutton1";
            return __ctrl;
        }
        
        /// <summary>
        /// "formbutton2" skin: assigns the class of the same name.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCode()]
        private System.Web.UI.Control __BuildControl__control20(System.Web.UI.Control ctrl) {
            System.Web.UI.WebControls.Button __ctrl = ((System.Web.UI.WebControls.Button)(ctrl));
            __ctrl.CssClass = "formbutton2";
            return __ctrl;
        }
        
        /// <summary>
        /// Skin for Tables with the empty skin ID; a zero-pixel border width removes the table
        /// border.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCode()]
        private System.Web.UI.Control __BuildControl__control21(System.Web.UI.Control ctrl) {
            System.Web.UI.WebControls.Table __ctrl = ((System.Web.UI.WebControls.Table)(ctrl));
            __ctrl.BorderWidth = new System.Web.UI.WebControls.Unit(0, System.Web.UI.WebControls.UnitType.Pixel);
            return __ctrl;
        }
        
        /// <summary>
        /// Skin for TableRows with the empty skin ID; sets a zero border width on the row itself,
        /// separate from the Table skin above.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCode()]
        private System.Web.UI.Control __BuildControl__control22(System.Web.UI.Control ctrl) {
            System.Web.UI.WebControls.TableRow __ctrl = ((System.Web.UI.WebControls.TableRow)(ctrl));
            __ctrl.BorderWidth = new System.Web.UI.WebControls.Unit(0, System.Web.UI.WebControls.UnitType.Pixel);
            return __ctrl;
        }
        
        /// <summary>
        /// "LabelCheckBox" skin: a 100-pixel bold check box with the shared margin and font style.
        /// This key has a skin ID only, so the table holds no CheckBox skin for the empty ID.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCode()]
        private System.Web.UI.Control __BuildControl__control23(System.Web.UI.Control ctrl) {
            System.Web.UI.WebControls.CheckBox __ctrl = ((System.Web.UI.WebControls.CheckBox)(ctrl));
            __ctrl.Width = new System.Web.UI.WebControls.Unit(100, System.Web.UI.WebControls.UnitType.Pixel);
            __ctrl.Attributes["style"] = "margin: 2pt 2pt;font-family:Tahoma;";
            __ctrl.Font.Bold = true;
            return __ctrl;
        }
        
        /// <summary>
        /// Skin for toolkit TabContainers with the empty skin ID; sets the container's CssClass to
        /// "ajax__tab_xp2", so the tabs take their look from that class.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCode()]
        private System.Web.UI.Control __BuildControl__control24(System.Web.UI.Control ctrl) {
            AjaxControlToolkit.TabContainer __ctrl = ((AjaxControlToolkit.TabContainer)(ctrl));
            __ctrl.CssClass = "ajax__tab_xp2";
            return __ctrl;
        }
        
        /// <summary>
        /// Body of the empty-data template for the default GridView skin; it adds nothing to the
        /// container it receives, so an empty grid shows no template content.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCode()]
        private void __BuildControl__control26(System.Web.UI.Control __ctrl) {
        }
        
        /// <summary>
        /// Header style for the default grid: a CSS class, no underline and foreground RGB 129,0,0.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCode()]
        private void __BuildControl__control27(System.Web.UI.WebControls.TableItemStyle __ctrl) {
            __ctrl.CssClass = "gvHeaderRow";
            __ctrl.Font.Underline = false;
            __ctrl.ForeColor = System.Drawing.Color.FromArgb(129, 0, 0);
        }
        
        /// <summary>
        /// Row style for the default grid: background RGB 238,238,238 with black text.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCode()]
        private void __BuildControl__control28(System.Web.UI.WebControls.TableItemStyle __ctrl) {
            __ctrl.BackColor = System.Drawing.Color.FromArgb(238, 238, 238);
            __ctrl.ForeColor = System.Drawing.Color.Black;
        }
        
        /// <summary>
        /// Footer style for the default grid: sets only the background, leaving text colour to
        /// whatever the grid inherits.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCode()]
        private void __BuildControl__control29(System.Web.UI.WebControls.TableItemStyle __ctrl) {
            __ctrl.BackColor = System.Drawing.Color.FromArgb(238, 238, 238);
        }
        
        /// <summary>
        /// Pager style for the default grid: the row background and text colour, with the page
        /// links aligned left.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCode()]
        private void __BuildControl__control30(System.Web.UI.WebControls.TableItemStyle __ctrl) {
            __ctrl.BackColor = System.Drawing.Color.FromArgb(238, 238, 238);
            __ctrl.ForeColor = System.Drawing.Color.Black;
            __ctrl.HorizontalAlign = System.Web.UI.WebControls.HorizontalAlign.Left;
        }
        
        /// <summary>
        /// With a numeric pager, at most 30 page numbers are shown at once; for example, a grid
        /// with 45 pages lists pages 1 to 30 followed by a link to the next set.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCode()]
        private void __BuildControl__control31(System.Web.UI.WebControls.PagerSettings __ctrl) {
            __ctrl.PageButtonCount = 30;
        }
        
        /// <summary>
        /// Skin for GridViews with the empty skin ID. It sets the grid-level border, spacing and
        /// padding directly, then passes each sub-style object to its helper, which mutates it in
        /// place; the helpers take the existing HeaderStyle and other objects, so no new style
        /// instances are created.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCode()]
        private System.Web.UI.Control __BuildControl__control25(System.Web.UI.Control ctrl) {
            System.Web.UI.WebControls.GridView __ctrl = ((System.Web.UI.WebControls.GridView)(ctrl));
            // Wraps __BuildControl__control26 as the empty-data template. A set EmptyDataTemplate
            // takes precedence over EmptyDataText, so text given that way on the page does not
            // appear while this skin applies.
            __ctrl.EmptyDataTemplate = new System.Web.UI.CompiledTemplateBuilder(new System.Web.UI.BuildTemplateMethod(this.__BuildControl__control26));
            __ctrl.GridLines = System.Web.UI.WebControls.GridLines.None;
            __ctrl.BorderStyle = System.Web.UI.WebControls.BorderStyle.Solid;
            __ctrl.BorderWidth = new System.Web.UI.WebControls.Unit(1, System.Web.UI.WebControls.UnitType.Pixel);
            __ctrl.BorderColor = System.Drawing.Color.Gray;
            __ctrl.CellSpacing = 1;
            __ctrl.CellPadding = 3;
            // Order of these calls does not matter: each helper touches a different style object.
            this.__BuildControl__control27(__ctrl.HeaderStyle);
            this.__BuildControl__control28(__ctrl.RowStyle);
            this.__BuildControl__control29(__ctrl.FooterStyle);
            this.__BuildControl__control30(__ctrl.PagerStyle);
            this.__BuildControl__control31(__ctrl.PagerSettings);
            return __ctrl;
        }
        
        /// <summary>
        /// Empty-data template body for the "ChildGrid" skin; like __BuildControl__control26, it
        /// adds no controls.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCode()]
        private void __BuildControl__control33(System.Web.UI.Control __ctrl) {
        }
        
        /// <summary>
        /// ChildGrid header style: the same no-underline, RGB 129,0,0 text as the default grid
        /// header, but without the gvHeaderRow class, which ChildGrid instead puts on the whole
        /// grid.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCode()]
        private void __BuildControl__control34(System.Web.UI.WebControls.TableItemStyle __ctrl) {
            __ctrl.Font.Underline = false;
            __ctrl.ForeColor = System.Drawing.Color.FromArgb(129, 0, 0);
        }
        
        /// <summary>
        /// ChildGrid row style, matching the default grid's.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCode()]
        private void __BuildControl__control35(System.Web.UI.WebControls.TableItemStyle __ctrl) {
            __ctrl.BackColor = System.Drawing.Color.FromArgb(238, 238, 238);
            __ctrl.ForeColor = System.Drawing.Color.Black;
        }
        
        /// <summary>
        /// ChildGrid footer background, matching the default grid's.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCode()]
        private void __BuildControl__control36(System.Web.UI.WebControls.TableItemStyle __ctrl) {
            __ctrl.BackColor = System.Drawing.Color.FromArgb(238, 238, 238);
        }
        
        /// <summary>
        /// ChildGrid pager style, matching the default grid's.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCode()]
        private void __BuildControl__control37(System.Web.UI.WebControls.TableItemStyle __ctrl) {
            __ctrl.BackColor = System.Drawing.Color.FromArgb(238, 238, 238);
            __ctrl.ForeColor = System.Drawing.Color.Black;
            __ctrl.HorizontalAlign = System.Web.UI.WebControls.HorizontalAlign.Left;
        }
        
        /// <summary>
        /// ChildGrid uses the same 30-page pager limit as the default grid.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCode()]
        private void __BuildControl__control38(System.Web.UI.WebControls.PagerSettings __ctrl) {
            __ctrl.PageButtonCount = 30;
        }
        
        /// <summary>
        /// "ChildGrid" skin: the same border, spacing, padding and sub-styles as the default
        /// GridView skin, built through its own helper methods 33 to 38 so either skin can be
        /// changed without touching the other.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCode()]
        private System.Web.UI.Control __BuildControl__control32(System.Web.UI.Control ctrl) {
            System.Web.UI.WebControls.GridView __ctrl = ((System.Web.UI.WebControls.GridView)(ctrl));
            __ctrl.EmptyDataTemplate = new System.Web.UI.CompiledTemplateBuilder(new System.Web.UI.BuildTemplateMethod(this.__BuildControl__control33));
            // The only grid-level CSS class among the three grid skins, which otherwise set
            // borders and colours through typed properties.
            __ctrl.CssClass = "gvHeaderRow2";
            __ctrl.GridLines = System.Web.UI.WebControls.GridLines.None;
            __ctrl.BorderStyle = System.Web.UI.WebControls.BorderStyle.Solid;
            __ctrl.BorderWidth = new System.Web.UI.WebControls.Unit(1, System.Web.UI.WebControls.UnitType.Pixel);
            __ctrl.BorderColor = System.Drawing.Color.Gray;
            __ctrl.CellSpacing = 1;
            __ctrl.CellPadding = 3;
            // Each helper mutates the grid's existing style object in place; their return is void
            // because nothing needs to be handed back.
            this.__BuildControl__control34(__ctrl.HeaderStyle);
            this.__BuildControl__control35(__ctrl.RowStyle);
            this.__BuildControl__control36(__ctrl.FooterStyle);
            this.__BuildControl__control37(__ctrl.PagerStyle);
            this.__BuildControl__control38(__ctrl.PagerSettings);
            return __ctrl;
        }
        
        /// <summary>
        /// Empty-data template body for the MyGridView skin; adds no controls.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCode()]
        private void __BuildControl__control40(System.Web.UI.Control __ctrl) {
        }
        
        /// <summary>
        /// MyGridView header style: the same CSS class, underline setting and text colour as the
        /// default GridView header.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCode()]
        private void __BuildControl__control41(System.Web.UI.WebControls.TableItemStyle __ctrl) {
            __ctrl.CssClass = "gvHeaderRow";
            __ctrl.Font.Underline = false;
            __ctrl.ForeColor = System.Drawing.Color.FromArgb(129, 0, 0);
        }
        
        /// <summary>
        /// MyGridView row style, matching the other grids.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCode()]
        private void __BuildControl__control42(System.Web.UI.WebControls.TableItemStyle __ctrl) {
            __ctrl.BackColor = System.Drawing.Color.FromArgb(238, 238, 238);
            __ctrl.ForeColor = System.Drawing.Color.Black;
        }
        
        /// <summary>
        /// MyGridView footer background, matching the other grids.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCode()]
        private void __BuildControl__control43(System.Web.UI.WebControls.TableItemStyle __ctrl) {
            __ctrl.BackColor = System.Drawing.Color.FromArgb(238, 238, 238);
        }
        
        /// <summary>
        /// MyGridView pager style, matching the other grids.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCode()]
        private void __BuildControl__control44(System.Web.UI.WebControls.TableItemStyle __ctrl) {
            __ctrl.BackColor = System.Drawing.Color.FromArgb(238, 238, 238);
            __ctrl.ForeColor = System.Drawing.Color.Black;
            __ctrl.HorizontalAlign = System.Web.UI.WebControls.HorizontalAlign.Left;
        }
        
        /// <summary>
        /// MyGridView pager settings: up to 30 page numbers at once, as in the other grid skins.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCode()]
        private void __BuildControl__control45(System.Web.UI.WebControls.PagerSettings __ctrl) {
            __ctrl.PageButtonCount = 30;
        }
        
        /// <summary>
        /// Skin for MyGridView.GridView controls with the empty skin ID. Its settings repeat the
        /// default GridView skin, so a change meant for every grid has to be made in this method
        /// and its helpers as well as in __BuildControl__control25.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCode()]
        private System.Web.UI.Control __BuildControl__control39(System.Web.UI.Control ctrl) {
            MyGridView.GridView __ctrl = ((MyGridView.GridView)(ctrl));
            // Assigns the empty template built by __BuildControl__control40, so an empty
            // MyGridView shows no template content, as the other two grid skins do.
            __ctrl.EmptyDataTemplate = new System.Web.UI.CompiledTemplateBuilder(new System.Web.UI.BuildTemplateMethod(this.__BuildControl__control40));
            __ctrl.GridLines = System.Web.UI.WebControls.GridLines.None;
            __ctrl.BorderStyle = System.Web.UI.WebControls.BorderStyle.Solid;
            __ctrl.BorderWidth = new System.Web.UI.WebControls.Unit(1, System.Web.UI.WebControls.UnitType.Pixel);
            __ctrl.BorderColor = System.Drawing.Color.Gray;
            __ctrl.CellSpacing = 1;
            __ctrl.CellPadding = 3;
            // Header, row, footer and pager styles plus pager settings are filled by helpers 41 to
            // 45, which repeat the default grid's helpers 27 to 31.
            this.__BuildControl__control41(__ctrl.HeaderStyle);
            this.__BuildControl__control42(__ctrl.RowStyle);
            this.__BuildControl__control43(__ctrl.FooterStyle);
            this.__BuildControl__control44(__ctrl.PagerStyle);
            this.__BuildControl__control45(__ctrl.PagerSettings);
            return __ctrl;
        }
    }
}
