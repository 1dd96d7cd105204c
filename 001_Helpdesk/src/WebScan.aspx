<%@ Page Language="C#" AutoEventWireup="true" Inherits="AddIns_WebScan_WebScan" EnableEventValidation="false" Theme="Basic" %>

<%@ Register Src="~/ListHeader.ascx" TagName="ListHeader" TagPrefix="Header"%>

<%@ Register Assembly="ClassicWeb" Namespace="FredCK.FCKeditorV2" TagPrefix="FCKeditorV2" %> 

<!DOCTYPE html PUBLIC "-//W3C//DTD XHTML 1.0 Transitional//EN" "http://www.w3.org/TR/xhtml1/DTD/xhtml1-transitional.dtd">
<html xmlns="http://www.w3.org/1999/xhtml" >
<head runat="server">
    <title>SelriRo WebScan</title>
    <link href="~/Styles/stylesheet.css" rel="Stylesheet" type="text/css" />  
    <link rel="icon" href="~/Images/SelriRo.ico" type="image/ico" />
    <link rel="SHORTCUT ICON" href="~/Images/SelriRo.ico" />
</head>
<body>
  <form id="form1" runat="server">
  <div align=center>

  <table>
  <tr align=left>
  <td style="width: 800px">
    <asp:ImageButton ID="ImageButtonLogo" runat="server" 
        ImageUrl="../../Images/SelriRo.jpg" /><br />
    <img src="../../Images/Gradient.jpg" /><br />
    <br />
    <asp:Label ID="LabelText" runat="server" Font-Names="Tahoma" Font-Size="Smaller" 
        EnableTheming="False" Text=""></asp:Label><br />
    <br />
  </td>
  </tr>
  </table>

  <Header:ListHeader id="ListHeader1" runat="server" />
  <br />

  <br />
  <asp:Label ID="Label1" runat="server" EnableTheming="False" ForeColor="Red" 
        Visible="False"></asp:Label><br />

  <asp:Panel ID="Panel1" runat="server">
  </asp:Panel>

  <br />
  <br />
  <asp:Label ID="Label2" runat="server" EnableTheming="False" Font-Names="Tahoma" Font-Size="Small" 
        Text="<%$ Resources:Resource, Copyright %>"></asp:Label>
  </div>
  </form>
</body>
</html>
