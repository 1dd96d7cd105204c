<%@ Page Language="C#" AutoEventWireup="true" Inherits="AddIns_UnknownSoftware_UnknownSoftware" EnableEventValidation="false" Theme="Basic" %>

<%@ Register Src="~/ListHeader.ascx" TagName="ListHeader" TagPrefix="Header"%>

<!DOCTYPE html PUBLIC "-//W3C//DTD XHTML 1.0 Transitional//EN" "http://www.w3.org/TR/xhtml1/DTD/xhtml1-transitional.dtd">
<html xmlns="http://www.w3.org/1999/xhtml" >
<head runat="server">
    <title>SelriRo Unknown software</title>
    <link href="~/Styles/stylesheet.css" rel="Stylesheet" type="text/css" />
    <script type="text/javascript">
      // the server answers once the scanner's file has arrived: the page opens again with Status
      function WaitForScan(message, context) { <%= sCallBackFunctionInvocation %>; }
      function processMyResult(result, context) { if (result) window.location.href = result; }
      function processMyError(message, context) { alert(message); }
    </script>
</head>
<body onload="<%= sCallBackFunctionInvocation == null ? "" : "WaitForScan('', '');" %>">
  <form id="form1" runat="server">
  <div align="center">
  <Header:ListHeader id="ListHeader1" runat="server" />
  <br />
  <asp:Label ID="LabelWait" runat="server"></asp:Label><br />
  <br />
  <asp:Label ID="LabelInformation" runat="server" Visible="False"></asp:Label>
  </div>
  </form>
</body>
</html>
