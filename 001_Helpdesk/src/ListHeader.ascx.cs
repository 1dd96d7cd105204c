/*
 * A reusable list header control. The hosting page sets a trimmed title, three subtitle captions,
 * and the action link's target, style, tooltip and text. It can also append search terms to three
 * subtitle text labels. On each load the control resets those three labels to an opening
 * parenthesis, so appends must come after this load. The home link is shown only to a user with a
 * non-empty identity name, and it sends the user to the address held in session under HomePage.
 */
using System;
using System.Web;
using System.Web.Security;
using System.Web.UI;
using System.Web.UI.WebControls;
using System.Web.UI.WebControls.WebParts;
using System.Web.UI.HtmlControls;

public partial class ListHeader : System.Web.UI.UserControl
{
    public string Title
    {
        get
        {
            return Label_Title.Text.Trim();
        }
        set
        {
            Label_Title.Text = value.Trim();
        }
    }  
    public string Subtitle1
    {
        set
        {
            // Appends a colon, so setting "Status" displays "Status:".
            Label_SubTitle1.Text = value + ":";
        }
    }
    public string Subtitle2
    {
        set
        {
            Label_SubTitle2.Text = value + ":";
        }
    }
    public string Subtitle3
    {
        set
        {
            Label_SubTitle3.Text = value + ":";
        }
    }

    // Functions for inserting text into the subheader.
    public void InsertSubTitle1Text(string TextToBeInserted)
    {
        // Each call adds the text plus a "; " separator. After the load reset, inserting "Open"
        // then "Closed" shows "(Open; Closed; ".
        Label_SubTitleText1.Text += TextToBeInserted + "; ";
    }
    public void InsertSubTitle2Text(string TextToBeInserted)
    {
        Label_SubTitleText2.Text += TextToBeInserted + "; ";
    }
    public void InsertSubTitle3Text(string TextToBeInserted)
    {
        Label_SubTitleText3.Text += TextToBeInserted + "; ";
    }

    // Properties related to the header action button.
    public string HeaderAction
    {
        set { LinkButton_HeaderAction.PostBackUrl = value; }
    }
    public string HeaderActionCssClass
    {
        set { LinkButton_HeaderAction.CssClass = value; }
    }
    public string HeaderActionTooltip
    {
        set { LinkButton_HeaderAction.ToolTip = value; }
    }
    public string HeaderActionText
    {
        set { Label_HeaderAction.Text = value; }
    }

    public string HomeTooltip
    {
        set { LinkButton_Home.ToolTip = value; }
    }

    protected void Page_Load(object sender, EventArgs e)
    {

        // --- Inizialize the text values for the subheader typically used for searching.
        Label_SubTitleText1.Text = "(";
        Label_SubTitleText2.Text = "(";
        Label_SubTitleText3.Text = "(";
        // --- Show or hide the home button depending if the page is not granted.
        if (Page.User.Identity.Name.Length > 0)
        {
            LinkButton_Home.Visible = true;
        }
        else
        {
            LinkButton_Home.Visible = false;
        }
    }

    // Returns the target url of the header action button.
    public string getsearchpostdata
    {
        // Reads back the target assigned through HeaderAction.
        get { return (string)LinkButton_HeaderAction.PostBackUrl; }
    } 

    protected void LinkButton_Home_Click(object sender, EventArgs e)
    {
        Response.Redirect(Convert.ToString(Session["HomePage"]));
    }

}
