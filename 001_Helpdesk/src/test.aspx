<%@ Page Language="C#" AutoEventWireup="true" Inherits="AddIns_WebScan_test" EnableEventValidation="false" Theme="Basic" %>
<%@ Register Assembly="ClassicWeb" Namespace="FredCK.FCKeditorV2" TagPrefix="FCKeditorV2" %> 

<%@ Register Assembly="System.Web.Extensions, Version=4.0.0.0, Culture=neutral, PublicKeyToken=31bf3856ad364e35" Namespace="System.Web.UI" TagPrefix="asp" %>

<!DOCTYPE html PUBLIC "-//W3C//DTD XHTML 1.0 Transitional//EN" "http://www.w3.org/TR/xhtml1/DTD/xhtml1-transitional.dtd">

<html xmlns="http://www.w3.org/1999/xhtml">
<head runat="server">
<title></title>
</head>

<body>
<form id="form1" runat="server">

<asp:ScriptManager ID="ScriptManager1" runat="server">
    <services>
        <asp:ServiceReference path="WebScanService.asmx" />
    </services>
</asp:ScriptManager>

<div>    
  <asp:Label ID="Label1" runat="server" Text="UID:"></asp:Label><asp:TextBox ID="TextBoxUID" runat="server" Width="400px"></asp:TextBox>&nbsp;
  <br />
  <br />
  <asp:Label ID="Label2" runat="server" Text="Status:"></asp:Label><asp:TextBox ID="TextBoxStatus" runat="server" EnableTheming="False" Width="50px"></asp:TextBox>
  <div id=divTable>
  </div>
</div>
</form>
</body>

</html>
