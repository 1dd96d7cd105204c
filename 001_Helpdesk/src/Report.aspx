<%@ Page Language="C#" MasterPageFile="~/Navigation.master" AutoEventWireup="true" Inherits="AddIns_Updates_Report" EnableEventValidation="false" Theme="Basic" ViewStateEncryptionMode="Never" %>
<asp:Content ID="Content1" ContentPlaceHolderID="ContentPlaceHolder1" Runat="Server">
  <br />
  <asp:ObjectDataSource ID="ObjectDataSource1" runat="server" SelectMethod="GetUpdatesReport"
    TypeName="GLOBAL" DeleteMethod="DeleteUpdates">
    <DeleteParameters>
      <asp:Parameter Name="PRODUPDATE_ID" Type="Int32" />
    </DeleteParameters>
  </asp:ObjectDataSource>
  <asp:GridView EnableTheming="false" GridLines="Both" BorderWidth="1px" ID="GridView1" runat="server" AutoGenerateColumns="False"
    DataKeyNames="PRODUPDATE_ID" ShowFooter="True" DataSourceID="ObjectDataSource1"
    AllowPaging="True" AllowSorting="True" PageSize="10000">
    <Columns>
      <asp:TemplateField ShowHeader="False">
        <ItemTemplate>
          <asp:ImageButton ID="ID_DELETE" runat="server" CommandName="Delete"
            ImageUrl="../../images/delete.gif" OnClientClick="<%$ Resources:Resource, JS_AreYouSureDelete %>"
            AlternateText='<%$ Resources:Resource,Delete %>'/>
        </ItemTemplate>
      </asp:TemplateField>
      <asp:TemplateField HeaderText='<%$ Resources:Resource, Date %>' SortExpression="PRODUPDATE_DATE">
        <ItemTemplate><%# Eval("PRODUPDATE_DATE") %></ItemTemplate>
      </asp:TemplateField>
      <asp:TemplateField HeaderText="IP" SortExpression="PRODUPDATE_IP">
        <ItemTemplate><%# Server.HtmlEncode(Convert.ToString(Eval("PRODUPDATE_IP"))) %></ItemTemplate>
      </asp:TemplateField>
      <asp:TemplateField HeaderText="Hostname" SortExpression="PRODUPDATE_HOSTNAME">
        <ItemTemplate><%# Server.HtmlEncode(Convert.ToString(Eval("PRODUPDATE_HOSTNAME"))) %></ItemTemplate>
      </asp:TemplateField>
      <asp:TemplateField HeaderText='<%$ Resources:Resource, Comment %>' SortExpression="CUSTOMER">
        <ItemTemplate><%# Server.HtmlEncode(Convert.ToString(Eval("CUSTOMER"))) %></ItemTemplate>
      </asp:TemplateField>
      <asp:TemplateField HeaderText='<%$ Resources:Resource, Select %>'>
        <ItemTemplate><asp:CheckBox ID="chkSelect" runat="server" ToolTip='<%$ Resources:Resource, Select %>'/></ItemTemplate>
      </asp:TemplateField>
    </Columns>
  </asp:GridView>
  <br />
  <asp:Button ID="Button_Delete" EnableTheming="false" runat="server" Text='<%$ Resources:Resource, Delete Selected %>' ToolTip='<%$ Resources:Resource, Delete Selected %>' onclick="Button_Delete_Click" />
</asp:Content>
