<%@ Page Language="C#" AutoEventWireup="true" Inherits="AddIns_WebScan_WebScanReport" EnableEventValidation="false" Theme="Basic" %>

<%@ Register Src="~/ListHeader.ascx" TagName="ListHeader" TagPrefix="Header"%>

<!DOCTYPE html PUBLIC "-//W3C//DTD XHTML 1.0 Transitional//EN" "http://www.w3.org/TR/xhtml1/DTD/xhtml1-transitional.dtd">
<html xmlns="http://www.w3.org/1999/xhtml" >
<head runat="server">
    <title>SelriRo WebScan</title>
    <link href="~/Styles/stylesheet.css" rel="Stylesheet" type="text/css" />
    <script type="text/javascript">
      // the server answers the callback once the scan is processed: the page opens again with Status
      function ShowReport(message, context) { <%= sCallBackFunctionInvocation %>; }
      function processMyResult(result, context) { if (result) window.location.href = result; }
      function processMyError(message, context) { alert(message); }
    </script>
</head>
<body>
  <form id="form1" runat="server">
  <div align="center">
  <Header:ListHeader id="ListHeader1" runat="server" />
  <br />
  <asp:Label ID="Label1" runat="server" EnableTheming="False" ForeColor="Red" Visible="False"></asp:Label><br />
  <asp:Button ID="Button_ShowReport" runat="server" Text="Show report" OnClientClick="ShowReport('', '');" />
  <br />

  <asp:ObjectDataSource ID="ObjectDataSource1" runat="server" SelectMethod="GetWebScanHardware" TypeName="GLOBAL">
    <SelectParameters><asp:QueryStringParameter Name="UID" QueryStringField="UID" Type="String" /></SelectParameters>
  </asp:ObjectDataSource>
  <asp:ObjectDataSource ID="ObjectDataSource2" runat="server" SelectMethod="GetWebScanReport" TypeName="GLOBAL">
    <SelectParameters><asp:QueryStringParameter Name="UID" QueryStringField="UID" Type="String" /></SelectParameters>
  </asp:ObjectDataSource>
  <asp:ObjectDataSource ID="ObjectDataSource3" runat="server" SelectMethod="GetWebScanHotFixes" TypeName="GLOBAL">
    <SelectParameters><asp:QueryStringParameter Name="UID" QueryStringField="UID" Type="String" /></SelectParameters>
  </asp:ObjectDataSource>

  <asp:Label ID="LabelHardware" runat="server" Text="Hardware" Visible="False"></asp:Label>
  <asp:GridView ID="GridView1" runat="server" AutoGenerateColumns="False">
    <Columns>
      <asp:BoundField DataField="DEVICETYPE_NAME" HeaderText="Type" />
      <asp:BoundField DataField="DEVICE_MODEL" HeaderText="Model" />
      <asp:BoundField DataField="DEVICE_PARAMETERS" HeaderText="Parameters" />
      <asp:BoundField DataField="DEVICE_SERIALNUMBER" HeaderText="Serial number" />
    </Columns>
  </asp:GridView>
  <br />
  <asp:Label ID="LabelSoftware" runat="server" Text="Software" Visible="False"></asp:Label>
  <asp:GridView ID="GridView2" runat="server" AutoGenerateColumns="False">
    <Columns>
      <asp:BoundField DataField="PRODUCT" HeaderText="Product" />
      <asp:BoundField DataField="MANUFACTURER_NAME" HeaderText="Manufacturer" />
      <asp:BoundField DataField="PRODUCTLICENSING_NAME" HeaderText="Licensing" />
      <asp:BoundField DataField="PRODUCTCATEGORY_NAME" HeaderText="Category" />
      <asp:BoundField DataField="FILEINST_FILENAME" HeaderText="File" />
      <asp:BoundField DataField="FILEINST_PATH" HeaderText="Path" />
    </Columns>
  </asp:GridView>
  <br />
  <asp:Label ID="LabelHotFixes" runat="server" Text="Hot fixes" Visible="False"></asp:Label>
  <asp:GridView ID="GridView3" runat="server" AutoGenerateColumns="False">
    <Columns>
      <asp:BoundField DataField="REGSWFILE_NAME" HeaderText="Hot fix" />
    </Columns>
  </asp:GridView>
  <br />

  <asp:Panel ID="PanelComment" runat="server" Visible="False">
    <asp:Label ID="LabelNote" runat="server" Text="<%$ Resources:Resource, Note %>"></asp:Label><br />
    <asp:TextBox ID="Note" runat="server" TextMode="MultiLine" Rows="6" Width="600px"></asp:TextBox><br />
    <asp:Label ID="LabelEmail" runat="server" Text="<%$ Resources:Resource, Email %>"></asp:Label><br />
    <asp:TextBox ID="Email" runat="server" Width="300px"></asp:TextBox><br />
    <asp:Button ID="Save" runat="server" Text="<%$ Resources:Resource, Save %>" OnClick="Save_Click" />
  </asp:Panel>
  </div>
  </form>
</body>
</html>
