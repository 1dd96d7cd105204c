<%@ Page Language="C#" AutoEventWireup="true" EnableEventValidation="false" ViewStateEncryptionMode="Never" Theme="Basic" Inherits="AddIn_Uninstall" meta:resourcekey="PageResource1" %>

<!DOCTYPE html PUBLIC "-//W3C//DTD XHTML 1.0 Transitional//EN" "http://www.w3.org/TR/xhtml1/DTD/xhtml1-transitional.dtd">

<html xmlns="http://www.w3.org/1999/xhtml" >
<head runat="server">
    <title>SelriRo - Uninstall Information</title>
</head>
<body>
    <form id="form1" runat="server">
    <div align=center>

      <table><tr align=left><td style="width: 800px">
        <asp:ImageButton ID="ImageButtonLogo" runat="server" ImageUrl="../../Images/SelriRo.jpg" meta:resourcekey="ImageButtonLogoResource1" /><br />
        <img src="../../Images/Gradient.jpg" /><br />
        <br />
        <asp:Label ID="LabelText" runat="server" Font-Names="Tahoma" Font-Size="Smaller" EnableTheming="False" Text="<%$ Resources:Resource, AddIn_Uninstall_Text %>" meta:resourcekey="LabelTextResource1"></asp:Label><br />
        <br />
      </td></tr></table>

      <table cellspacing=10 bgcolor=#F7F7F7><tr align=left><td style="width: 800px">
        <asp:Label ID="Label7" runat="server" Font-Names="Tahoma" Font-Size="Smaller" EnableTheming="False" Font-Bold="True" ForeColor="#F78C20" 
          Text="<%$ Resources:Resource, AddIn_Uninstall_Why %>" meta:resourcekey="Label7Resource1"></asp:Label><br />
        <br />
        <asp:CheckBox ID="CheckBoxWhy1" runat="server" Font-Names="Tahoma" Font-Size="Smaller" EnableTheming="False" 
          Text="<%$ Resources:Resource, AddIn_Uninstall_Why1 %>" meta:resourcekey="CheckBoxWhy1Resource1" /><br />
        <asp:CheckBox ID="CheckBoxWhy2" runat="server" Font-Names="Tahoma" Font-Size="Smaller" EnableTheming="False" 
          Text="<%$ Resources:Resource, AddIn_Uninstall_Why2 %>" meta:resourcekey="CheckBoxWhy2Resource1" /><br />
        <asp:CheckBox ID="CheckBoxWhy3" runat="server" Font-Names="Tahoma" Font-Size="Smaller" EnableTheming="False" 
          Text="<%$ Resources:Resource, AddIn_Uninstall_Why3 %>" meta:resourcekey="CheckBoxWhy3Resource1" /><br />
      </td></tr></table>
      <br />
      <table cellspacing=10 bgcolor=#F7F7F7>
        <tr align=left>
          <td style="width: 800px">
          <asp:Label ID="Label3" runat="server" Font-Names="Tahoma" Font-Size="Smaller" EnableTheming="False" Font-Bold="True" ForeColor="#F78C20" 
              Text="<%$ Resources:Resource, Comment %>" meta:resourcekey="Label3Resource1"></asp:Label>&nbsp;<br />
          <asp:TextBox ID="Note" Height="300px" Width="600px" runat="server" Font-Names="Tahoma" Font-Size="Smaller" EnableTheming="False" 
              TextMode="MultiLine" meta:resourcekey="NoteResource1"></asp:TextBox><br />
          </td>
        </tr>
      </table>
      <br />
      <table cellspacing=10 bgcolor=#F7F7F7>
        <tr align=left>
          <td style="width: 800px">
          <asp:Label ID="Label4" runat="server" Font-Names="Tahoma" Font-Size="Smaller" EnableTheming="False" Font-Bold="True" ForeColor="#F78C20" 
              Text="<%$ Resources:Resource, Email %>" meta:resourcekey="Label4Resource1"></asp:Label>
          <asp:TextBox ID="Email" runat="server" Width="400px" Font-Names="Tahoma" Font-Size="Smaller" EnableTheming="False" 
              meta:resourcekey="EmailResource1"></asp:TextBox>
          <asp:Button ID="Save" runat="server" EnableTheming="False"
              Text="<%$ Resources:Resource, Send %>" style="font-family: tahoma; font-size: 8pt; color: #FFFFFF; font-weight: bold; font-variant: small-caps; border: 1px solid #CC0000; background-color: #FF9933" 
              onclick="Save_Click" meta:resourcekey="SaveResource1" />
          </td>
        </tr>
      </table>
      <br />
      <hr noshade>
      <asp:Label ID="Label2" runat="server" Font-Names="Tahoma" Font-Size="Small" EnableTheming="False" 
          Text="<%$ Resources:Resource, Copyright %>" meta:resourcekey="Label2Resource1"></asp:Label>
      <br />
      <asp:Label ID="Label1" runat="server" Font-Names="Tahoma" Font-Size="Smaller" EnableTheming="False" ForeColor="Red" Visible="False" 
          meta:resourcekey="Label1Resource1"></asp:Label>
    </div>
    </form>
</body>
</html>
