<%@ Page Language="C#" MasterPageFile="~/Navigation.master" AutoEventWireup="true" Inherits="SlaList" EnableEventValidation="false" Theme="Basic" ViewStateEncryptionMode="Never" %>
<%@ Register Src="ListHeader.ascx" TagName="ListHeader" TagPrefix="uc1" %>
<asp:Content ID="Content1" ContentPlaceHolderID="ContentPlaceHolder1" runat="Server">
  <uc1:ListHeader ID="ListHeader1" runat="server" />
  <asp:Label ID="Label1" runat="server" EnableTheming="False" ForeColor="Red" Visible="False"></asp:Label><br />
  <br />
  <br />
  <asp:ObjectDataSource ID="ObjectDataSource1" runat="server" SelectMethod="GetSlaList" TypeName="GLOBAL" DeleteMethod="DeleteSla">
    <DeleteParameters>
      <asp:Parameter Name="SLA_ID" Type="Int32" />
    </DeleteParameters>
  </asp:ObjectDataSource>
  <asp:GridView ID="GridView1" runat="server" AutoGenerateColumns="False" DataKeyNames="SLA_ID" ShowFooter="True" DataSourceID="ObjectDataSource1" AllowPaging="True" AllowSorting="True" OnRowDataBound="GridView1_RowDataBound" OnDataBound="GridView1_DataBound" OnSorting="GridView1_Sorting">
    <Columns>
      <asp:TemplateField ShowHeader="False">
        <ItemTemplate>
        <asp:ImageButton ID="ID_DELETE" runat="server" ImageUrl="images/delete.gif" CommandName="Delete" ToolTip="<%$ Resources:Resource, Delete %>" AlternateText="<%$ Resources:Resource, Delete %>" OnClientClick="<%$ Resources:Resource, JS_AreYouSureDelete %>" />
      </ItemTemplate>
      </asp:TemplateField>
      <asp:TemplateField ShowHeader="False">
        <ItemTemplate><asp:ImageButton ID="Button_Edit" runat="server" ImageUrl="images/edit.gif" ToolTip="<%$ Resources:Resource, Update %>" AlternateText="<%$ Resources:Resource, Update %>" PostBackUrl='<%# "SlaPage.aspx?ID=" + Eval("SLA_ID") %>' /></ItemTemplate>
      </asp:TemplateField>
      <asp:TemplateField SortExpression="SLA_NAME" HeaderText="<%$ Resources:Resource, Name %>">
        <ItemTemplate><%# HttpUtility.HtmlEncode(Convert.ToString(Eval("SLA_NAME"))) %></ItemTemplate>
      </asp:TemplateField>
      <asp:TemplateField SortExpression="SLA_DESCRIPTION" HeaderText="<%$ Resources:Resource, Description %>">
        <ItemTemplate><%# HttpUtility.HtmlEncode(Convert.ToString(Eval("SLA_DESCRIPTION"))) %></ItemTemplate>
      </asp:TemplateField>
      <asp:TemplateField SortExpression="ITEMTYPE_NAME" HeaderText="<%$ Resources:Resource, Type %>">
        <ItemTemplate><%# HttpUtility.HtmlEncode(Convert.ToString(Eval("ITEMTYPE_NAME"))) %></ItemTemplate>
      </asp:TemplateField>
      <asp:TemplateField SortExpression="ITEMCATEGORY_NAME" HeaderText="<%$ Resources:Resource, Category %>">
        <ItemTemplate><%# HttpUtility.HtmlEncode(Convert.ToString(Eval("ITEMCATEGORY_NAME"))) %></ItemTemplate>
      </asp:TemplateField>
      <asp:TemplateField SortExpression="SLA_RESOLUTIONTIME" HeaderText="<%$ Resources:Resource, Response time %>">
        <ItemTemplate><%# HttpUtility.HtmlEncode(Convert.ToString(Eval("SLA_RESOLUTIONTIME"))) %></ItemTemplate>
      </asp:TemplateField>
      <asp:TemplateField SortExpression="SLA_DATESTART" HeaderText="<%$ Resources:Resource, DateStart %>">
        <ItemTemplate><%# Eval("SLA_DATESTART", Convert.ToString(Session["DateFormat"])) %></ItemTemplate>
      </asp:TemplateField>
      <asp:TemplateField SortExpression="SLA_DATEEND" HeaderText="<%$ Resources:Resource, DateEnd %>">
        <ItemTemplate><%# Eval("SLA_DATEEND", Convert.ToString(Session["DateFormat"])) %></ItemTemplate>
      </asp:TemplateField>
      <asp:TemplateField SortExpression="SLA_ORGUNIT_ID" HeaderText="<%$ Resources:Resource, OrgUnit %>">
        <ItemTemplate><%# HttpUtility.HtmlEncode(Convert.ToString(GLOBAL.GetOrgUnitNameByID(Convert.ToInt32(Eval("SLA_ORGUNIT_ID"))))) %></ItemTemplate>
      </asp:TemplateField>
      <asp:TemplateField HeaderText="<%$ Resources:Resource, Select %>">
        <ItemTemplate><asp:CheckBox ID="chkSelect" runat="server" ToolTip="<%$ Resources:Resource, Select %>" /></ItemTemplate>
        <HeaderTemplate><asp:CheckBox ID="chkSelectAll" runat="server" Text="<%$ Resources:Resource, Select %>" /></HeaderTemplate>
        <FooterTemplate><asp:Label ID="LabelTotal" runat="server" Font-Bold="True" ForeColor="#810000" EnableTheming="False"></asp:Label></FooterTemplate>
      </asp:TemplateField>
    </Columns>
  </asp:GridView>
  <br />
  <asp:Button ID="Button_Insert" runat="server" Text="<%$ Resources:Resource, Insert %>" ToolTip="<%$ Resources:Resource, Insert %>" OnClick="Button_Insert_Click" />
  <asp:Button ID="Button_Delete" runat="server" Text="<%$ Resources:Resource, Delete Selected %>" ToolTip="<%$ Resources:Resource, Delete Selected %>" OnClick="Button_Delete_Click" />
  <asp:Button ID="Button_Activate" runat="server" Text="<%$ Resources:Resource, Activate %>" OnClick="Button_Activate_Click" />
  <asp:Button ID="Button_Deactivate" runat="server" Text="<%$ Resources:Resource, Deactivate %>" OnClick="Button_Deactivate_Click" />
</asp:Content>
