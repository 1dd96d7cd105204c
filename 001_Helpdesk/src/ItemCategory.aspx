<%@ Page Language="C#" AutoEventWireup="true" MasterPageFile="~/Navigation.master" Inherits="ItemCategory" EnableEventValidation="false" Theme="Basic" ViewStateEncryptionMode="Never" %>
<%@ Register TagPrefix="uc1" TagName="ListHeader" Src="ListHeader.ascx" %>
<asp:Content ID="Content1" ContentPlaceHolderID="ContentPlaceHolder1" runat="server">
  <uc1:ListHeader ID="ListHeader1" runat="server" />
  <asp:DropDownList ID="Types" runat="server" AutoPostBack="True" OnSelectedIndexChanged="Types_SelectedIndexChanged"></asp:DropDownList><br />
  <br />
  <asp:ObjectDataSource ID="ObjectDataSource1" runat="server" TypeName="GLOBAL" SelectMethod="GetItems" UpdateMethod="UpdateItems" InsertMethod="InsertItems">
    <SelectParameters>
      <asp:ControlParameter ControlID="Types" PropertyName="SelectedValue" Name="sTable" Type="String" />
    </SelectParameters>
    <UpdateParameters>
      <asp:ControlParameter ControlID="Types" PropertyName="SelectedValue" Name="sTable" Type="String" />
    </UpdateParameters>
  </asp:ObjectDataSource>
  <asp:GridView ID="GridView1" runat="server" AutoGenerateColumns="False" DataKeyNames="ID" DataSourceID="ObjectDataSource1" ShowFooter="True" AllowPaging="True" OnRowCommand="GridView1_RowCommand" OnRowDataBound="GridView1_RowDataBound">
    <Columns>
      <asp:TemplateField HeaderText="<%$ Resources:Resource, Select %>">
        <ItemTemplate><asp:CheckBox ID="chkSelect" runat="server" /></ItemTemplate>
      </asp:TemplateField>
      <asp:TemplateField>
        <ItemTemplate><asp:ImageButton ID="Button_Edit" runat="server" CommandName="Edit" ImageUrl="images/edit.gif" ToolTip="<%$ Resources:Resource, Update %>" AlternateText="<%$ Resources:Resource, Update %>" /></ItemTemplate>
        <EditItemTemplate>
          <asp:Button ID="Button_Update" runat="server" CommandName="Update" CommandArgument='<%# Container.DisplayIndex %>' Text="<%$ Resources:Resource, Save %>" />
          <asp:Button ID="Button_Cancel" runat="server" CommandName="Cancel" Text="<%$ Resources:Resource, Cancel %>" />
        </EditItemTemplate>
        <FooterTemplate><asp:Button ID="Button_Insert" runat="server" CommandName="Insert" Text="<%$ Resources:Resource, Insert %>" /></FooterTemplate>
      </asp:TemplateField>
      <asp:TemplateField HeaderText="<%$ Resources:Resource, Name %>">
        <ItemTemplate><%# HttpUtility.HtmlEncode(Convert.ToString(Eval("NAME"))) %></ItemTemplate>
        <EditItemTemplate><asp:TextBox ID="Name" runat="server" Text='<%# Bind("NAME") %>'></asp:TextBox></EditItemTemplate>
        <FooterTemplate><asp:TextBox ID="Name" runat="server"></asp:TextBox></FooterTemplate>
      </asp:TemplateField>
      <asp:TemplateField HeaderText="<%$ Resources:Resource, Description %>">
        <ItemTemplate><%# HttpUtility.HtmlEncode(Convert.ToString(Eval("DESCRIPTION"))) %></ItemTemplate>
        <EditItemTemplate><asp:TextBox ID="Description" runat="server" Text='<%# Bind("DESCRIPTION") %>'></asp:TextBox></EditItemTemplate>
        <FooterTemplate><asp:TextBox ID="Description" runat="server"></asp:TextBox></FooterTemplate>
      </asp:TemplateField>
      <asp:TemplateField HeaderText="<%$ Resources:Resource, Ticket %>">
        <ItemTemplate><asp:CheckBox ID="chkTicket" runat="server" Enabled="false" Checked='<%# (GLOBAL.GetObjectInt(Eval("ENTITYTYPE_FLAG")) & 1) != 0 %>' /></ItemTemplate>
        <EditItemTemplate><asp:CheckBox ID="chkTicket" runat="server" Checked='<%# (GLOBAL.GetObjectInt(Eval("ENTITYTYPE_FLAG")) & 1) != 0 %>' /></EditItemTemplate>
        <FooterTemplate><asp:CheckBox ID="chkTicket" runat="server" /></FooterTemplate>
      </asp:TemplateField>
      <asp:TemplateField HeaderText="<%$ Resources:Resource, Job %>">
        <ItemTemplate><asp:CheckBox ID="chkJob" runat="server" Enabled="false" Checked='<%# (GLOBAL.GetObjectInt(Eval("ENTITYTYPE_FLAG")) & 4) != 0 %>' /></ItemTemplate>
        <EditItemTemplate><asp:CheckBox ID="chkJob" runat="server" Checked='<%# (GLOBAL.GetObjectInt(Eval("ENTITYTYPE_FLAG")) & 4) != 0 %>' /></EditItemTemplate>
        <FooterTemplate><asp:CheckBox ID="chkJob" runat="server" /></FooterTemplate>
      </asp:TemplateField>
      <asp:TemplateField HeaderText="<%$ Resources:Resource, Customer %>">
        <ItemTemplate><asp:CheckBox ID="chkCustomer" runat="server" Enabled="false" Checked='<%# (GLOBAL.GetObjectInt(Eval("ENTITYTYPE_FLAG")) & 8) != 0 %>' /></ItemTemplate>
        <EditItemTemplate><asp:CheckBox ID="chkCustomer" runat="server" Checked='<%# (GLOBAL.GetObjectInt(Eval("ENTITYTYPE_FLAG")) & 8) != 0 %>' /></EditItemTemplate>
        <FooterTemplate><asp:CheckBox ID="chkCustomer" runat="server" /></FooterTemplate>
      </asp:TemplateField>
      <asp:TemplateField HeaderText="<%$ Resources:Resource, Download %>">
        <ItemTemplate><asp:CheckBox ID="chkDownload" runat="server" Enabled="false" Checked='<%# (GLOBAL.GetObjectInt(Eval("ENTITYTYPE_FLAG")) & 16) != 0 %>' /></ItemTemplate>
        <EditItemTemplate><asp:CheckBox ID="chkDownload" runat="server" Checked='<%# (GLOBAL.GetObjectInt(Eval("ENTITYTYPE_FLAG")) & 16) != 0 %>' /></EditItemTemplate>
        <FooterTemplate><asp:CheckBox ID="chkDownload" runat="server" /></FooterTemplate>
      </asp:TemplateField>
      <asp:TemplateField HeaderText="<%$ Resources:Resource, FAQ %>">
        <ItemTemplate><asp:CheckBox ID="chkFaq" runat="server" Enabled="false" Checked='<%# (GLOBAL.GetObjectInt(Eval("ENTITYTYPE_FLAG")) & 64) != 0 %>' /></ItemTemplate>
        <EditItemTemplate><asp:CheckBox ID="chkFaq" runat="server" Checked='<%# (GLOBAL.GetObjectInt(Eval("ENTITYTYPE_FLAG")) & 64) != 0 %>' /></EditItemTemplate>
        <FooterTemplate><asp:CheckBox ID="chkFaq" runat="server" /></FooterTemplate>
      </asp:TemplateField>
      <asp:TemplateField HeaderText="<%$ Resources:Resource, User %>">
        <ItemTemplate><asp:CheckBox ID="chkUser" runat="server" Enabled="false" Checked='<%# (GLOBAL.GetObjectInt(Eval("ENTITYTYPE_FLAG")) & 128) != 0 %>' /></ItemTemplate>
        <EditItemTemplate><asp:CheckBox ID="chkUser" runat="server" Checked='<%# (GLOBAL.GetObjectInt(Eval("ENTITYTYPE_FLAG")) & 128) != 0 %>' /></EditItemTemplate>
        <FooterTemplate><asp:CheckBox ID="chkUser" runat="server" /></FooterTemplate>
      </asp:TemplateField>
      <asp:TemplateField HeaderText="<%$ Resources:Resource, Announcement %>">
        <ItemTemplate><asp:CheckBox ID="chkAnnouncement" runat="server" Enabled="false" Checked='<%# (GLOBAL.GetObjectInt(Eval("ENTITYTYPE_FLAG")) & 512) != 0 %>' /></ItemTemplate>
        <EditItemTemplate><asp:CheckBox ID="chkAnnouncement" runat="server" Checked='<%# (GLOBAL.GetObjectInt(Eval("ENTITYTYPE_FLAG")) & 512) != 0 %>' /></EditItemTemplate>
        <FooterTemplate><asp:CheckBox ID="chkAnnouncement" runat="server" /></FooterTemplate>
      </asp:TemplateField>
      <asp:TemplateField HeaderText="<%$ Resources:Resource, Comment %>">
        <ItemTemplate><asp:CheckBox ID="chkComment" runat="server" Enabled="false" Checked='<%# (GLOBAL.GetObjectInt(Eval("ENTITYTYPE_FLAG")) & 16384) != 0 %>' /></ItemTemplate>
        <EditItemTemplate><asp:CheckBox ID="chkComment" runat="server" Checked='<%# (GLOBAL.GetObjectInt(Eval("ENTITYTYPE_FLAG")) & 16384) != 0 %>' /></EditItemTemplate>
        <FooterTemplate><asp:CheckBox ID="chkComment" runat="server" /></FooterTemplate>
      </asp:TemplateField>
      <asp:TemplateField HeaderText="<%$ Resources:Resource, Order %>">
        <ItemTemplate><asp:CheckBox ID="chkOrder" runat="server" Enabled="false" Checked='<%# (GLOBAL.GetObjectInt(Eval("ENTITYTYPE_FLAG")) & 131072) != 0 %>' /></ItemTemplate>
        <EditItemTemplate><asp:CheckBox ID="chkOrder" runat="server" Checked='<%# (GLOBAL.GetObjectInt(Eval("ENTITYTYPE_FLAG")) & 131072) != 0 %>' /></EditItemTemplate>
        <FooterTemplate><asp:CheckBox ID="chkOrder" runat="server" /></FooterTemplate>
      </asp:TemplateField>
    </Columns>
  </asp:GridView>
  <br />
  <asp:Button ID="Button_Delete" runat="server" Text="<%$ Resources:Resource, Delete %>" OnClick="Button_Delete_Click" />
</asp:Content>
