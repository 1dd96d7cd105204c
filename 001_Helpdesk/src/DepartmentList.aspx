<%@ Page Language="C#" MasterPageFile="~/Navigation.master" AutoEventWireup="true" Inherits="DepartmentList" EnableEventValidation="false" Theme="Basic" ViewStateEncryptionMode="Never" %>

<%@ Register Src="ListHeader.ascx" TagName="ListHeader" TagPrefix="uc1" %>
<%@ Register Src="ListFilter.ascx" TagName="ListFilter" TagPrefix="uc2" %>
<asp:Content ID="Content1" ContentPlaceHolderID="ContentPlaceHolder1" runat="server">
  <uc1:ListHeader ID="ListHeader1" runat="server" />
  <uc2:ListFilter ID="ListFilter" runat="server" />
  <asp:Label ID="Label1" runat="server" EnableTheming="False" ForeColor="Red" Visible="False"></asp:Label><br />
  <asp:ObjectDataSource ID="ObjectDataSource1" runat="server" SelectMethod="GetDepartments"
    TypeName="GLOBAL" DeleteMethod="DeleteDepartment">
    <DeleteParameters>
      <asp:Parameter Name="DEPARTMENT_ID" Type="Int32" />
    </DeleteParameters>
  </asp:ObjectDataSource>
  <asp:GridView ID="GridView1" runat="server" AutoGenerateColumns="False" DataKeyNames="DEPARTMENT_ID"
    ShowFooter="True" DataSourceID="ObjectDataSource1" AllowPaging="True" AllowSorting="True"
    OnRowDataBound="GridView1_RowDataBound" OnSorting="GridView1_Sorting">
    <Columns>
      <asp:TemplateField ShowHeader="False">
        <ItemTemplate>
        <asp:ImageButton ID="ID_DELETE" runat="server" ImageUrl="images/delete.gif" CommandName="Delete"
          ToolTip="<%$ Resources:Resource, Delete %>" AlternateText="<%$ Resources:Resource, Delete %>"
          OnClientClick="<%$ Resources:Resource, JS_AreYouSureDelete %>" />
      </ItemTemplate>
      </asp:TemplateField>
      <asp:TemplateField ShowHeader="False">
        <ItemTemplate><asp:ImageButton ID="Button_Edit" runat="server" ImageUrl="images/edit.gif"
          ToolTip="<%$ Resources:Resource, Update %>" AlternateText="<%$ Resources:Resource, Update %>"
          PostBackUrl='<%# "DepartmentPage.aspx?ID=" + Eval("DEPARTMENT_ID") %>' /></ItemTemplate>
      </asp:TemplateField>
      <asp:TemplateField SortExpression="DEPARTMENT_NAME" HeaderText="<%$ Resources:Resource, Name %>">
        <ItemTemplate><%# Server.HtmlEncode(Convert.ToString(Eval("DEPARTMENT_NAME"))) %></ItemTemplate>
      </asp:TemplateField>
      <asp:TemplateField SortExpression="DEPARTMENT_DESCRIPTION" HeaderText="<%$ Resources:Resource, Description %>">
        <ItemTemplate><%# Server.HtmlEncode(Convert.ToString(Eval("DEPARTMENT_DESCRIPTION"))) %></ItemTemplate>
      </asp:TemplateField>
      <asp:TemplateField SortExpression="DEPARTMENT_NUMBER" HeaderText="<%$ Resources:Resource, Number %>">
        <ItemTemplate><%# Server.HtmlEncode(Convert.ToString(Eval("DEPARTMENT_NUMBER"))) %></ItemTemplate>
      </asp:TemplateField>
      <asp:TemplateField HeaderText="<%$ Resources:Resource, Leader %>">
        <ItemTemplate><%# GLOBAL.GetDepartmentLeaders(Convert.ToInt32(Eval("DEPARTMENT_ID")), Convert.ToInt32(Eval("LEADERSCOUNT"))) %></ItemTemplate>
      </asp:TemplateField>
      <asp:TemplateField SortExpression="USERS" HeaderText="<%$ Resources:Resource, Users %>">
        <ItemTemplate><%# Server.HtmlEncode(Convert.ToString(Eval("USERS"))) %></ItemTemplate>
      </asp:TemplateField>
      <asp:TemplateField SortExpression="ORGUNIT_NAME" HeaderText="<%$ Resources:Resource, OrgUnit %>">
        <ItemTemplate><%# Server.HtmlEncode(Convert.ToString(Eval("ORGUNIT_NAME"))) %></ItemTemplate>
      </asp:TemplateField>
      <asp:TemplateField HeaderText="<%$ Resources:Resource, Select %>">
        <ItemTemplate><asp:CheckBox ID="chkSelect" runat="server" ToolTip="<%$ Resources:Resource, Select %>" /></ItemTemplate>
        <HeaderTemplate><asp:CheckBox ID="chkSelectAll" runat="server" Text="<%$ Resources:Resource, Select %>" /></HeaderTemplate>
        <FooterTemplate><asp:Label ID="LabelTotal" runat="server" Font-Bold="True" ForeColor="#810000" EnableTheming="False"></asp:Label></FooterTemplate>
      </asp:TemplateField>
    </Columns>
  </asp:GridView>
  <br />
  <asp:Button ID="Button_Insert" runat="server" Text="<%$ Resources:Resource, Insert %>"
    ToolTip="<%$ Resources:Resource, Insert %>" OnClick="Button_Insert_Click" />
  <asp:Button ID="Button_Delete" runat="server" Text="<%$ Resources:Resource, Delete Selected %>"
    ToolTip="<%$ Resources:Resource, Delete Selected %>" OnClick="Button_Delete_Click" /><br />
</asp:Content>
