<%@ Control Language="C#" AutoEventWireup="true" Inherits="Confirmation" %>
<asp:ObjectDataSource ID="ObjectDataSource1" runat="server" SelectMethod="GetConfirmation" TypeName="GLOBAL">
    <SelectParameters>
        <asp:QueryStringParameter Name="nID" QueryStringField="ID" Type="Int32" />
    </SelectParameters>
</asp:ObjectDataSource>
  <asp:GridView ID="GridView1" runat="server" AutoGenerateColumns="False" DataKeyNames="CONFIRM_ID" ShowFooter="True" DataSourceID="ObjectDataSource1" AllowPaging="True" AllowSorting="True">
    <Columns>
        <asp:TemplateField HeaderText="<%$ Resources:Resource, Level %>" SortExpression="CONFIRMDEF_LEVEL">
            <ItemTemplate><%# Eval("CONFIRMDEF_LEVEL") %></ItemTemplate>
        </asp:TemplateField>
        <asp:TemplateField HeaderText="<%$ Resources:Resource, Date %>" SortExpression="CONFIRM_DATE">
            <ItemTemplate><%# Eval("CONFIRM_DATE") %></ItemTemplate>
        </asp:TemplateField>
        <asp:TemplateField HeaderText="<%$ Resources:Resource, Users %>">
            <ItemTemplate><%# GLOBAL.GetConfirmUsers(GLOBAL.GetObjectInt(Eval("CONFIRM_ENTITY_ID")), GLOBAL.GetObjectInt(Eval("CONFIRMDEF_ENTITYTYPE_FLAG")), GLOBAL.GetObjectInt(Eval("CONFIRM_FLAGS")), GLOBAL.GetObjectInt(Eval("CONFIRMDEF_LEVEL"))) %></ItemTemplate>
        </asp:TemplateField>
        <asp:TemplateField HeaderText="<%$ Resources:Resource, User %>" SortExpression="USER_USERNAME">
            <ItemTemplate><a id="UserPageLink" runat="server" href='<%# "UserPage.aspx?ID=" + Eval("CONFIRM_USER_ID") %>'><%# Server.HtmlEncode(Convert.ToString(Eval("USER_USERNAME"))) %></a></ItemTemplate>
        </asp:TemplateField>
        <asp:TemplateField HeaderText="<%$ Resources:Resource, Note %>" SortExpression="CONFIRM_NOTE">
            <ItemTemplate><%# Server.HtmlEncode(Convert.ToString(Eval("CONFIRM_NOTE"))) %></ItemTemplate>
        </asp:TemplateField>
        <asp:TemplateField HeaderText="<%$ Resources:Resource, Status %>" SortExpression="CONFIRM_FLAGS">
            <ItemTemplate><%# GLOBAL.GetConfirmStatus(Eval("CONFIRM_FLAGS")) %></ItemTemplate>
        </asp:TemplateField>
    </Columns>
  </asp:GridView>
  <asp:Button ID="Button_Protocol" runat="server" Visible="False" Text="<%$ Resources:Resource, Protocol %>" OnClick="Button_Protocol_Click" />
  <asp:Label ID="LabelSavedFile" runat="server" SkinID="LongLabel" Visible="False"></asp:Label>
