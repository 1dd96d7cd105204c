<%@ Page Language="C#" MasterPageFile="~/Navigation.master" AutoEventWireup="true" Inherits="OrderList" EnableEventValidation="false" Theme="Basic" ViewStateEncryptionMode="Never" %>

<%@ Register Src="ListHeader.ascx" TagName="ListHeader" TagPrefix="uc1" %>
<%@ Register Src="ListColumns.ascx" TagName="ListColumns" TagPrefix="uc2" %>
<%@ Register Src="ListFilter.ascx" TagName="ListFilter" TagPrefix="uc3" %>
<%@ Register Assembly="ClassicWeb" Namespace="MyGridView" TagPrefix="mgv" %>
<%@ Register Assembly="ClassicWeb" Namespace="AjaxControlToolkit" TagPrefix="cc1" %>

<asp:Content ID="Content1" ContentPlaceHolderID="ContentPlaceHolder1" runat="Server">
<uc1:ListHeader ID="ListHeader1" runat="server" />
<br />
<uc2:ListColumns ID="ListColumns1" runat="server" />
<uc3:ListFilter ID="ListFilter" runat="server" />
<asp:Label ID="Label1" runat="server" EnableTheming="False" ForeColor="Red" Visible="False"></asp:Label>
<asp:ObjectDataSource ID="ObjectDataSource1" runat="server" SelectMethod="GetOrders" TypeName="GLOBAL" DeleteMethod="DeleteOrder">
  <DeleteParameters>
    <asp:Parameter Name="ORDER_ID" Type="Int32" />
  </DeleteParameters>
</asp:ObjectDataSource>
<mgv:GridView ID="GridView1" runat="server" AutoGenerateColumns="False" DataKeyNames="ORDER_ID" ShowFooter="True"
  DataSourceID="ObjectDataSource1" AllowPaging="True" AllowSorting="True"
  OnRowDataBound="GridView1_RowDataBound" OnRowCreated="GridView1_RowCreated" OnSorting="GridView1_Sorting">
  <Columns>
    <asp:TemplateField ShowHeader="False">
      <ItemTemplate>
        <asp:ImageButton ID="ID_DELETE" runat="server" ImageUrl="images/delete.gif" CommandName="Delete"
          ToolTip="<%$ Resources:Resource, Delete %>" AlternateText="<%$ Resources:Resource, Delete %>"
          OnClientClick="<%$ Resources:Resource, JS_AreYouSureDelete %>" />
      </ItemTemplate>
    </asp:TemplateField>
    <asp:TemplateField ShowHeader="False">
      <ItemTemplate><asp:ImageButton ID="Button_Edit" runat="server" ImageUrl="images/edit.gif" ToolTip="<%$ Resources:Resource, Update %>" AlternateText="<%$ Resources:Resource, Update %>" PostBackUrl='<%# "OrderPage.aspx?ID=" + Eval("ORDER_ID") %>' /></ItemTemplate>
    </asp:TemplateField>
    <asp:TemplateField SortExpression="ITEMSTATUS_NAME" HeaderText="<%$ Resources:Resource, Status %>">
      <ItemTemplate><%# Server.HtmlEncode(Convert.ToString(Eval("ITEMSTATUS_NAME"))) %></ItemTemplate>
    </asp:TemplateField>
    <asp:TemplateField SortExpression="ORDER_DATE" HeaderText="<%$ Resources:Resource, Date %>">
      <ItemTemplate><%# GLOBAL.GetObjectDate(Eval("ORDER_DATE")) %></ItemTemplate>
    </asp:TemplateField>
    <asp:TemplateField SortExpression="ORDER_NUMBER" HeaderText="<%$ Resources:Resource, Number %>">
      <ItemTemplate><%# Server.HtmlEncode(Convert.ToString(Eval("ORDER_NUMBER"))) %></ItemTemplate>
    </asp:TemplateField>
    <asp:TemplateField SortExpression="ITEMTYPE_NAME" HeaderText="<%$ Resources:Resource, Type %>">
      <ItemTemplate><%# Server.HtmlEncode(Convert.ToString(Eval("ITEMTYPE_NAME"))) %></ItemTemplate>
    </asp:TemplateField>
    <asp:TemplateField SortExpression="ITEMCATEGORY_NAME" HeaderText="<%$ Resources:Resource, Category %>">
      <ItemTemplate><%# Server.HtmlEncode(Convert.ToString(Eval("ITEMCATEGORY_NAME"))) %></ItemTemplate>
    </asp:TemplateField>
    <asp:TemplateField SortExpression="ORDER_SUBJECT" HeaderText="<%$ Resources:Resource, Subject %>">
      <ItemTemplate><%# Server.HtmlEncode(Convert.ToString(Eval("ORDER_SUBJECT"))) %></ItemTemplate>
    </asp:TemplateField>
    <asp:TemplateField SortExpression="ASSETTYPE_NAME" HeaderText="<%$ Resources:Resource, AssetType %>">
      <ItemTemplate><%# Server.HtmlEncode(Convert.ToString(Eval("ASSETTYPE_NAME"))) %></ItemTemplate>
    </asp:TemplateField>
    <asp:TemplateField SortExpression="ORDER_MODEL" HeaderText="<%$ Resources:Resource, Model %>">
      <ItemTemplate><%# Server.HtmlEncode(Convert.ToString(Eval("ORDER_MODEL"))) %></ItemTemplate>
    </asp:TemplateField>
    <asp:TemplateField SortExpression="ORDER_QUANTITY" HeaderText="<%$ Resources:Resource, Quantity %>">
      <ItemTemplate><%# Server.HtmlEncode(Convert.ToString(Eval("ORDER_QUANTITY"))) %></ItemTemplate>
    </asp:TemplateField>
    <asp:TemplateField SortExpression="ORDER_SUPPLIER" HeaderText="<%$ Resources:Resource, Supplier %>">
      <ItemTemplate><%# Server.HtmlEncode(Convert.ToString(Eval("ORDER_SUPPLIER"))) %></ItemTemplate>
    </asp:TemplateField>
    <asp:TemplateField SortExpression="USER_USERNAME" HeaderText="<%$ Resources:Resource, User %>">
      <ItemTemplate><a id="UserPageLink" runat="server" href='<%# "UserPage.aspx?ID=" + Eval("USER_ID") %>'><%# Server.HtmlEncode(Convert.ToString(Eval("USER_USERNAME"))) %></a></ItemTemplate>
    </asp:TemplateField>
    <asp:TemplateField SortExpression="ADMIN_USERNAME" HeaderText="<%$ Resources:Resource, Assigned_To %>">
      <ItemTemplate><a id="AdminPageLink" runat="server" href='<%# "UserPage.aspx?ID=" + Eval("ADMIN_ID") %>'><%# Server.HtmlEncode(Convert.ToString(Eval("ADMIN_USERNAME"))) %></a></ItemTemplate>
    </asp:TemplateField>
    <asp:TemplateField SortExpression="ORDER_DATESHIPPED" HeaderText="<%$ Resources:Resource, DateShipped %>">
      <ItemTemplate><%# GLOBAL.GetObjectDate(Eval("ORDER_DATESHIPPED")) %></ItemTemplate>
    </asp:TemplateField>
    <asp:TemplateField HeaderText="<%$ Resources:Resource, DueHours %>">
      <ItemTemplate></ItemTemplate>
    </asp:TemplateField>
    <asp:TemplateField HeaderText="<%$ Resources:Resource, Confirmation %>">
      <ItemTemplate><%# GLOBAL.GetConfirmStatus2(Eval("CONFIRM_FLAGS1"), Eval("CONFIRM_FLAGS2")) %></ItemTemplate>
    </asp:TemplateField>
    <asp:TemplateField SortExpression="ORDER_ORGUNIT_ID" HeaderText="<%$ Resources:Resource, OrgUnit %>">
      <ItemTemplate><%# GLOBAL.GetOrgUnitNameByID(Convert.ToInt32(Eval("ORDER_ORGUNIT_ID"))) %></ItemTemplate>
    </asp:TemplateField>
    <asp:TemplateField HeaderText="<%$ Resources:Resource, Select %>">
      <HeaderTemplate><asp:CheckBox ID="chkSelectAll" runat="server" Text="<%$ Resources:Resource, Select %>" /></HeaderTemplate>
      <ItemTemplate><asp:CheckBox ID="chkSelect" runat="server" ToolTip="<%$ Resources:Resource, Select %>" /></ItemTemplate>
      <FooterTemplate><asp:Label ID="LabelTotal" runat="server" Font-Bold="True" ForeColor="#810000" EnableTheming="False"></asp:Label></FooterTemplate>
    </asp:TemplateField>
    <asp:TemplateField>
      <ItemTemplate><asp:Label ID="ITEMSTATUS_ID" runat="server" Text='<%# Bind("ITEMSTATUS_ID") %>'></asp:Label></ItemTemplate>
    </asp:TemplateField>
  </Columns>
</mgv:GridView>
<br />
<asp:Button ID="Button_Insert" runat="server" Text="<%$ Resources:Resource, Insert %>" ToolTip="<%$ Resources:Resource, Insert %>" OnClick="Button_Insert_Click" />
<asp:Button ID="Button_Delete" runat="server" Text="<%$ Resources:Resource, Delete Selected %>" ToolTip="<%$ Resources:Resource, Delete Selected %>" OnClick="Button_Delete_Click" />
<asp:Button ID="Button_Export" runat="server" Text="<%$ Resources:Resource, Export %>" ToolTip="<%$ Resources:Resource, ExportToExcel %>" OnClick="Button_Export_Click" /><br />
<asp:Button ID="Button_Stock" runat="server" Visible="False" Text="<%$ Resources:Resource, Stock %>" OnClick="Button_Stock_Click" />
<br />
<asp:Panel ID="PanelUpdate0" runat="server"> 
<asp:Label ID="LabelUpdate" runat="server" EnableTheming="False" Font-Bold="True" ForeColor="#810000" Text="<%$ Resources:Resource, Update %>"></asp:Label>
<asp:ImageButton ID="ImageExpandCollapse" runat="server" ImageUrl="~/images/expand.gif" ToolTip="<%$ Resources:Resource, Update %>" />
</asp:Panel>
<div style="margin: 0pt 0pt;">
<asp:Panel ID="PanelUpdate" runat="server" CssClass="FixCollapsiblePanelInitialState">
  <asp:CheckBox ID="CheckBox_Admin" runat="server" SkinID="LabelCheckBox" Text="<%$ Resources:Resource, Assigned_To %>" /><asp:DropDownList ID="AdminList" runat="server"></asp:DropDownList><br />
  <asp:CheckBox ID="CheckBox_Status" runat="server" SkinID="LabelCheckBox" Text="<%$ Resources:Resource, Status %>" /><asp:DropDownList ID="StatusList" runat="server"></asp:DropDownList><br />
  <asp:CheckBox ID="CheckBox_Category" runat="server" SkinID="LabelCheckBox" Text="<%$ Resources:Resource, Category %>" /><asp:DropDownList ID="CategoryList" runat="server"></asp:DropDownList><br />
  <asp:Button ID="Button_SetAttributes" runat="server" Text="<%$ Resources:Resource, OK %>" OnClick="Button_SetAttributes_Click" />
  <asp:Button ID="Button_DeleteConfirms" runat="server" Text="<%$ Resources:Resource, DeleteConfirms %>" OnClick="Button_DeleteConfirms_Click" />
  <asp:Button ID="Button_ToArchive" runat="server" Visible="False" Text="<%$ Resources:Resource, ToArchive %>" ToolTip="<%$ Resources:Resource, ToolTip_ToArchive %>" OnClick="Button_ToArchive_Click" />
  <asp:Button ID="Button_FromArchive" runat="server" Visible="False" Text="<%$ Resources:Resource, FromArchive %>" ToolTip="<%$ Resources:Resource, ToolTip_FromArchive %>" OnClick="Button_FromArchive_Click" />
</asp:Panel>
</div>
<cc1:CollapsiblePanelExtender ID="CollapsiblePanelExtender1" runat="server" TargetControlID="PanelUpdate"
  ExpandControlID="PanelUpdate0" CollapseControlID="PanelUpdate0" Collapsed="True"
  ImageControlID="ImageExpandCollapse" ExpandedImage="~/images/collapse.gif" CollapsedImage="~/images/expand.gif"
  SuppressPostBack="True">
</cc1:CollapsiblePanelExtender>
  
</asp:Content>
