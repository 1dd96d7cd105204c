<%@ Page Language="C#" MasterPageFile="~/Navigation.master" AutoEventWireup="true" Inherits="AddIns_Uninstall_Report" EnableEventValidation="false" Theme="Basic" ViewStateEncryptionMode="Never" %>
<asp:Content ID="Content1" ContentPlaceHolderID="ContentPlaceHolder1" Runat="Server">
  <asp:Label ID="Label12" runat="server" 
    Text='<%$ Resources:Resource,Org unit %>' Width="50px"></asp:Label>&nbsp;&nbsp;&nbsp;
  <asp:DropDownList ID="OrgUnitList" runat="server">
  </asp:DropDownList>
  <asp:DropDownList ID="Status" runat="server" Visible="false">
  <asp:ListItem Value=""></asp:ListItem>
   <asp:ListItem Value="0" Text='<%$ Resources:Resource,Normal %>'></asp:ListItem>
    <asp:ListItem Value="1" Text='<%$ Resources:Resource,Approved %>'></asp:ListItem>
     <asp:ListItem Value="2" Text='<%$ Resources:Resource,Cancel %>'></asp:ListItem>
  </asp:DropDownList>
  <br />
  <br />
  <asp:ObjectDataSource ID="ObjectDataSource1" runat="server" SelectMethod="GetUninstallReport"
    TypeName="GLOBAL" DeleteMethod="DeleteUninstall">
    <DeleteParameters>
      <asp:Parameter Name="UNINSTALL_ID" Type="Int32" />
    </DeleteParameters>
  </asp:ObjectDataSource>
  <asp:GridView EnableTheming="false" GridLines="Both" BorderWidth="1px" ID="GridView1" runat="server" AutoGenerateColumns="False"
    DataKeyNames="UNINSTALL_ID" ShowFooter="True" DataSourceID="ObjectDataSource1"
    AllowPaging="True" AllowSorting="True">
    <Columns>
      <asp:TemplateField ShowHeader="False">
        <ItemTemplate>
          <asp:ImageButton ID="ID_DELETE" runat="server" CausesValidation="False" CommandName="Delete"
            ImageUrl="../../images/delete.gif" OnClientClick="<%$ Resources:Resource, JS_AreYouSureDelete %>"
            AlternateText='<%$ Resources:Resource,Delete %>'/>
        </ItemTemplate>
      </asp:TemplateField>
      <asp:TemplateField HeaderText='<%$ Resources:Resource, Date %>' SortExpression="LOG_DATE">
        <ItemTemplate>
          <asp:Literal runat="server" ID="ID_DATE" Text='<%# Bind("LOG_DATE") %>'></asp:Literal>
        </ItemTemplate>
      </asp:TemplateField>
      <asp:TemplateField HeaderText="Hostname" SortExpression="WORKSTATION_NAME">
        <ItemTemplate>
          <asp:Literal runat="server" ID="ID_HOSTNAME" Mode="Encode" Text='<%# Bind("WORKSTATION_NAME") %>'></asp:Literal>
        </ItemTemplate>
      </asp:TemplateField>

      <asp:TemplateField HeaderText="Username" SortExpression="LOGIN_NAME">
        <ItemTemplate>
          <asp:Literal runat="server" ID="ID_USERNAME" Mode="Encode" Text='<%# Bind("LOGIN_NAME") %>'></asp:Literal>
        </ItemTemplate>
      </asp:TemplateField>

      <asp:TemplateField HeaderText='<%$ Resources:Resource, Unknown softwares %>' SortExpression="APP_COUNT">
        <ItemTemplate>
          <asp:Literal runat="server" ID="ID_Comment" Text='<%# Bind("APP_COUNT") %>'></asp:Literal>
        </ItemTemplate>
      </asp:TemplateField>
      <asp:TemplateField HeaderText='<%$ Resources:Resource, Select %>'>
        <ItemTemplate>
          <asp:CheckBox ID="chkSelect" EnableTheming="false" runat="server" ToolTip='<%$ Resources:Resource, Select %>'/>
        </ItemTemplate>
      </asp:TemplateField>
    </Columns>
  </asp:GridView>
  <br />
  <br />
  <asp:Button ID="Button_Delete" EnableTheming="false" runat="server" Text='<%$ Resources:Resource, Delete Selected %>' ToolTip='<%$ Resources:Resource, Delete Selected %>' onclick="Button_Delete_Click" />
</asp:Content>
