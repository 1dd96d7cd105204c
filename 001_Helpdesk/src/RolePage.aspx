<%@ Page Language="C#" AutoEventWireup="true" MasterPageFile="~/Navigation.master" Inherits="RolePage" EnableEventValidation="false" Theme="Basic" ViewStateEncryptionMode="Never" %>
<%@ Register TagPrefix="uc1" TagName="ListHeader" Src="ListHeader.ascx" %>
<asp:Content ID="Content1" ContentPlaceHolderID="ContentPlaceHolder1" runat="server">
  <uc1:ListHeader ID="ListHeader1" runat="server" />
  <asp:Label ID="Label1" runat="server" EnableTheming="false" ForeColor="Red" Visible="false"></asp:Label><br />
  <asp:Label ID="LabelName" runat="server" Text="<%$ Resources:Resource, Name %>"></asp:Label>
  <asp:TextBox ID="Name" runat="server"></asp:TextBox><br />
  <asp:Label ID="LabelDescription" runat="server" Text="<%$ Resources:Resource, Description %>"></asp:Label>
  <asp:TextBox ID="Description" runat="server" Height="60px" TextMode="MultiLine" Width="400px"></asp:TextBox><br />
  <br />
  <asp:ObjectDataSource ID="ObjectDataSource1" runat="server" TypeName="GLOBAL" SelectMethod="GetRoleBySiteMap">
    <SelectParameters>
      <asp:QueryStringParameter DefaultValue="0" Type="Int32" QueryStringField="ID" Name="nID" />
    </SelectParameters>
  </asp:ObjectDataSource>
  <asp:GridView ID="GridView1" runat="server" AutoGenerateColumns="False" DataKeyNames="SITEMAP_ID" DataSourceID="ObjectDataSource1">
    <Columns>
      <asp:TemplateField HeaderText="<%$ Resources:Resource, Name %>">
        <ItemTemplate><%# HttpUtility.HtmlEncode(Convert.ToString(Eval("SITEMAP_NAME"))) %></ItemTemplate>
      </asp:TemplateField>
      <asp:TemplateField>
        <HeaderTemplate><asp:CheckBox ID="chkSelectAll" runat="server" Text="<%$ Resources:Resource, Select %>" /></HeaderTemplate>
        <ItemTemplate><asp:CheckBox ID="chkSelect" runat="server" Checked='<%# ((Eval("ROLEACCESS_FLAGS") is DBNull ? 15 : Convert.ToInt32(Eval("ROLEACCESS_FLAGS"))) & 1) != 0 %>' /></ItemTemplate>
      </asp:TemplateField>
      <asp:TemplateField>
        <HeaderTemplate><asp:CheckBox ID="chkInsertAll" runat="server" Text="<%$ Resources:Resource, Insert %>" /></HeaderTemplate>
        <ItemTemplate><asp:CheckBox ID="chkInsert" runat="server" Checked='<%# ((Eval("ROLEACCESS_FLAGS") is DBNull ? 15 : Convert.ToInt32(Eval("ROLEACCESS_FLAGS"))) & 2) != 0 %>' /></ItemTemplate>
      </asp:TemplateField>
      <asp:TemplateField>
        <HeaderTemplate><asp:CheckBox ID="chkUpdateAll" runat="server" Text="<%$ Resources:Resource, Update %>" /></HeaderTemplate>
        <ItemTemplate><asp:CheckBox ID="chkUpdate" runat="server" Checked='<%# ((Eval("ROLEACCESS_FLAGS") is DBNull ? 15 : Convert.ToInt32(Eval("ROLEACCESS_FLAGS"))) & 8) != 0 %>' /></ItemTemplate>
      </asp:TemplateField>
      <asp:TemplateField>
        <HeaderTemplate><asp:CheckBox ID="chkDeleteAll" runat="server" Text="<%$ Resources:Resource, Delete %>" /></HeaderTemplate>
        <ItemTemplate><asp:CheckBox ID="chkDelete" runat="server" Checked='<%# ((Eval("ROLEACCESS_FLAGS") is DBNull ? 15 : Convert.ToInt32(Eval("ROLEACCESS_FLAGS"))) & 4) != 0 %>' /></ItemTemplate>
      </asp:TemplateField>
      <asp:TemplateField>
        <HeaderTemplate><asp:CheckBox ID="chkSelfAll" runat="server" Text="Own records" /></HeaderTemplate>
        <ItemTemplate><asp:CheckBox ID="chkSelf" runat="server" Checked='<%# ((Eval("ROLEACCESS_FLAGS") is DBNull ? 15 : Convert.ToInt32(Eval("ROLEACCESS_FLAGS"))) & 512) != 0 %>' /></ItemTemplate>
      </asp:TemplateField>
      <asp:TemplateField HeaderText="<%$ Resources:Resource, Team %>">
        <ItemTemplate><asp:CheckBox ID="chkTeam" runat="server" Checked='<%# ((Eval("ROLEACCESS_FLAGS") is DBNull ? 15 : Convert.ToInt32(Eval("ROLEACCESS_FLAGS"))) & 1024) != 0 %>' /></ItemTemplate>
      </asp:TemplateField>
      <asp:TemplateField HeaderText="<%$ Resources:Resource, Department %>">
        <ItemTemplate><asp:CheckBox ID="chkDepartment" runat="server" Checked='<%# ((Eval("ROLEACCESS_FLAGS") is DBNull ? 15 : Convert.ToInt32(Eval("ROLEACCESS_FLAGS"))) & 2048) != 0 %>' /></ItemTemplate>
      </asp:TemplateField>
    </Columns>
  </asp:GridView>
  <br />
  <asp:Button ID="Button_Save" runat="server" Text="<%$ Resources:Resource, Save %>" OnClick="Button_Save_Click" />
</asp:Content>
