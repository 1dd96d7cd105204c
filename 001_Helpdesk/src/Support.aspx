<%@ Page Language="C#" AutoEventWireup="true" EnableEventValidation="false" Inherits="AddIns_TalroDor_Support" %>

<!DOCTYPE html PUBLIC "-//W3C//DTD XHTML 1.0 Transitional//EN" "http://www.w3.org/TR/xhtml1/DTD/xhtml1-transitional.dtd">

<html xmlns="http://www.w3.org/1999/xhtml" >
<head runat="server">
    <title>Support</title>
</head>
<body>
    <form id="form1" runat="server">
    <div>
      <table cellspacing="6">
        <tr><td>Device</td><td><asp:DropDownList ID="TalroDorDeviceList" runat="server" Width="300px"></asp:DropDownList></td></tr>
        <tr><td>Problem</td><td><asp:TextBox ID="Body" runat="server" TextMode="MultiLine" Width="400px" Height="150px"></asp:TextBox></td></tr>
        <tr><td>E-mail</td><td><asp:TextBox ID="Email" runat="server" Width="300px"></asp:TextBox>
          <asp:Button ID="Button_Existing" runat="server" Text="Existing user" OnClick="Button_Existing_Click" /></td></tr>
        <tr><td>First name</td><td><asp:TextBox ID="FirstName" runat="server" Width="300px"></asp:TextBox></td></tr>
        <tr><td>Last name</td><td><asp:TextBox ID="LastName" runat="server" Width="300px"></asp:TextBox></td></tr>
        <tr><td>Street</td><td><asp:TextBox ID="Street" runat="server" Width="300px"></asp:TextBox></td></tr>
        <tr><td>City</td><td><asp:TextBox ID="City" runat="server" Width="300px"></asp:TextBox></td></tr>
        <tr><td>ZIP</td><td><asp:TextBox ID="ZIP" runat="server" Width="100px"></asp:TextBox></td></tr>
        <tr><td>Country</td><td><asp:TextBox ID="Country" runat="server" Width="300px"></asp:TextBox></td></tr>
        <tr><td>Phone</td><td><asp:TextBox ID="Phone" runat="server" Width="300px"></asp:TextBox></td></tr>
        <tr><td></td><td><asp:Button ID="Button_Submit" runat="server" Text="Send" OnClick="Button_Submit_Click" /></td></tr>
      </table>
      <asp:Label ID="LabelThankYou" runat="server" Visible="False" Text="Thank you. Your request has been received."></asp:Label><br />
      <asp:Label ID="Label1" runat="server" ForeColor="Red" Visible="False"></asp:Label>
    </div>
    </form>
</body>
</html>
