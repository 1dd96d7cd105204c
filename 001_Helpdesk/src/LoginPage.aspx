<%@ Page Language="C#" AutoEventWireup="true" Inherits="LoginPage" EnableEventValidation="false" Theme="Basic" ViewStateEncryptionMode="Never" %>

<!DOCTYPE html PUBLIC "-//W3C//DTD XHTML 1.0 Transitional//EN" "http://www.w3.org/TR/xhtml1/DTD/xhtml1-transitional.dtd">
<html xmlns="http://www.w3.org/1999/xhtml" >
<head runat="server">
    <title>SelriRo Helpdesk</title>
    <link href="Styles/StyleSheet.css" rel="stylesheet" type="text/css" />
</head>
<body>
  <form id="form1" runat="server">
  <table>
    <tr>
      <td>
        <div>
          <asp:ImageButton ID="Logo" runat="server" PostBackUrl="default.aspx" ImageUrl="Images/SelriRo.gif" AlternateText="SelriRo" /><br />
          <asp:Label ID="LabelDomain" runat="server" Visible="False" Text="<%$ Resources:Resource, Domain %>"></asp:Label>
          <asp:TextBox ID="Domain" runat="server" SkinID="MiddleTextBox" Visible="False"></asp:TextBox><br />
        <br />
        <asp:Login ID="Login1" runat="server" LoginButtonType="Button" Width="300px" Font-Bold="False"
            FailureText="<%$ Resources:Resource, Login_Failure1 %>"
            LoginButtonText="<%$ Resources:Resource, Login %>"
            RememberMeText="<%$ Resources:Resource, Save %>"
            TitleText="<%$ Resources:Resource, LoginTitle %>"
            UserNameLabelText="<%$ Resources:Resource, Username %>"
            PasswordLabelText="<%$ Resources:Resource, Password %>"
            OnAuthenticate="Login1_Authenticate">
            <LoginButtonStyle CssClass="formbutton3" />
            <LabelStyle Font-Bold="False" />
        </asp:Login>
        <br />
        &nbsp;<asp:LinkButton ID="Button_ForgotPassword" runat="server" Text="<%$ Resources:Resource, Forgot_Password %>" OnClick="Button_ForgotPassword_Click"></asp:LinkButton>
        <asp:LinkButton ID="Button_Register" runat="server" Visible="False" OnClick="Button_Register_Click">Register a new user</asp:LinkButton><br />
        <br />
        &nbsp;<asp:Label ID="Label_PwdRecovery_Email" runat="server" EnableTheming="False" Visible="False" Text="<%$ Resources:Resource, PwdRecovery_Email %>"></asp:Label><br />
        &nbsp;<asp:TextBox ID="PwdRecovery_Email" runat="server" EnableTheming="False" Visible="False" Width="250px"></asp:TextBox>
        <asp:LinkButton ID="Button_Submit" runat="server" Visible="False" Text="<%$ Resources:Resource, OK %>" OnClick="Button_Submit_Click"></asp:LinkButton><br />
        &nbsp;<asp:Label ID="Label1" runat="server" EnableTheming="False" ForeColor="Red" Visible="False"></asp:Label></div>
      </td>
      <td background="Images/tree_shade.gif" width="13px" style="width: 13px">&nbsp;&nbsp;</td>
    </tr>
  </table>
  </form>
</body>
</html>
