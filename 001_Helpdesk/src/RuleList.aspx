<%@ Page Language="C#" MasterPageFile="~/Navigation.master" AutoEventWireup="true" Inherits="RuleList" EnableEventValidation="false" Theme="Basic" ViewStateEncryptionMode="Never" %>
<%@ Register Src="ListHeader.ascx" TagName="ListHeader" TagPrefix="uc1" %>
<%@ Register Assembly="ClassicWeb" Namespace="AjaxControlToolkit" TagPrefix="cc1" %>
<asp:Content ID="Content1" ContentPlaceHolderID="ContentPlaceHolder1" runat="Server">
  <uc1:ListHeader ID="ListHeader1" runat="server" />
  <asp:Label ID="Label1" runat="server" EnableTheming="False" ForeColor="Red" Visible="False"></asp:Label>
  <br />
  <br />
  <asp:ObjectDataSource ID="ObjectDataSource1" runat="server" SelectMethod="GetRules" TypeName="GLOBAL" DeleteMethod="DeleteRule">
    <DeleteParameters>
      <asp:Parameter Name="RULE_ID" Type="Int32" />
    </DeleteParameters>
  </asp:ObjectDataSource>
  <asp:GridView ID="GridView1" runat="server" AutoGenerateColumns="False" DataKeyNames="RULE_ID" ShowFooter="True"
    DataSourceID="ObjectDataSource1" AllowPaging="True" AllowSorting="True"
    OnRowDataBound="GridView1_RowDataBound" OnDataBound="GridView1_DataBound" OnSorting="GridView1_Sorting">
    <Columns>
      <asp:TemplateField ShowHeader="False">
        <ItemTemplate>
          <asp:ImageButton ID="ID_DELETE" runat="server" ImageUrl="images/delete.gif" CommandName="Delete"
            ToolTip="<%$ Resources:Resource, Delete %>" AlternateText="<%$ Resources:Resource, Delete %>"
            OnClientClick="<%$ Resources:Resource, JS_AreYouSureDelete %>" />
        </ItemTemplate>
      </asp:TemplateField>
      <asp:TemplateField ShowHeader="False">
        <ItemTemplate><asp:ImageButton ID="Button_Edit" runat="server" ImageUrl="images/edit.gif" ToolTip="<%$ Resources:Resource, Update %>" AlternateText="<%$ Resources:Resource, Update %>" PostBackUrl='<%# "RulePage.aspx?ID=" + Eval("RULE_ID") %>' /></ItemTemplate>
      </asp:TemplateField>
      <asp:TemplateField SortExpression="RULE_DATE" HeaderText="<%$ Resources:Resource, Date %>">
        <ItemTemplate><%# Eval("RULE_DATE", Convert.ToString(Session["DateFormat"])) %></ItemTemplate>
      </asp:TemplateField>
      <asp:TemplateField SortExpression="RULE_NAME" HeaderText="<%$ Resources:Resource, Name %>">
        <ItemTemplate><%# HttpUtility.HtmlEncode(Convert.ToString(Eval("RULE_NAME"))) %></ItemTemplate>
      </asp:TemplateField>
      <asp:TemplateField SortExpression="RULE_DATESTART" HeaderText="<%$ Resources:Resource, DateStart %>">
        <ItemTemplate><%# Eval("RULE_DATESTART", Convert.ToString(Session["DateTimeFormat"])) %></ItemTemplate>
      </asp:TemplateField>
      <asp:TemplateField SortExpression="RULE_DATEEND" HeaderText="<%$ Resources:Resource, DateEnd %>">
        <ItemTemplate><%# Eval("RULE_DATEEND", Convert.ToString(Session["DateTimeFormat"])) %></ItemTemplate>
      </asp:TemplateField>
      <asp:TemplateField SortExpression="RULE_DESCRIPTION" HeaderText="<%$ Resources:Resource, Description %>">
        <ItemTemplate><%# HttpUtility.HtmlEncode(Convert.ToString(Eval("RULE_DESCRIPTION"))) %></ItemTemplate>
      </asp:TemplateField>
      <asp:TemplateField SortExpression="LOGGINGTABLE_NAME" HeaderText="<%$ Resources:Resource, Source table %>">
        <ItemTemplate><%# HttpUtility.HtmlEncode(Convert.ToString(Eval("LOGGINGTABLE_NAME"))) %></ItemTemplate>
      </asp:TemplateField>
      <asp:TemplateField SortExpression="TEMPLATE_NAME" HeaderText="<%$ Resources:Resource, Template %>">
        <ItemTemplate><%# HttpUtility.HtmlEncode(Convert.ToString(Eval("TEMPLATE_NAME"))) %></ItemTemplate>
      </asp:TemplateField>
      <asp:TemplateField SortExpression="RULE_ORGUNIT_ID" HeaderText="<%$ Resources:Resource, OrgUnit %>">
        <ItemTemplate><%# HttpUtility.HtmlEncode(Convert.ToString(GLOBAL.GetOrgUnitNameByID(Convert.ToInt32(Eval("RULE_ORGUNIT_ID"))))) %></ItemTemplate>
      </asp:TemplateField>
      <asp:TemplateField SortExpression="RULE_FLAGS" HeaderText="<%$ Resources:Resource, Active %>">
        <ItemTemplate><%# Convert.ToBoolean(Convert.ToInt32(Eval("RULE_FLAGS")) & 1) ? Resources.Resource.Yes : Resources.Resource.No %></ItemTemplate>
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
  <asp:Button ID="Button_Delete" runat="server" Text="<%$ Resources:Resource, Delete Selected %>" ToolTip="<%$ Resources:Resource, Delete Selected %>" OnClick="Button_Delete_Click" />&nbsp;

<asp:Panel ID="PanelUpdate0" runat="server"> 
<asp:Label ID="LabelUpdate" runat="server" EnableTheming="False" Font-Bold="True" ForeColor="#810000" Text="<%$ Resources:Resource, Update %>"></asp:Label>
<asp:ImageButton ID="ImageExpandCollapse" runat="server" ImageUrl="~/images/expand.gif" ToolTip="<%$ Resources:Resource, Update %>" />
</asp:Panel>
<div style="margin: 0pt 0pt;">
<asp:Panel ID="PanelUpdate" runat="server" CssClass="FixCollapsiblePanelInitialState">

  <asp:Button ID="Button_Activate" runat="server" Text="<%$ Resources:Resource, Activate %>" OnClick="Button_Activate_Click" />&nbsp;
  <asp:Button ID="Button_Deactivate" runat="server" Text="<%$ Resources:Resource, Deactivate %>" OnClick="Button_Deactivate_Click" />
  <asp:Button ID="Button_InsertCopy" runat="server" Text="<%$ Resources:Resource, Insert_Copy %>" OnClick="Button_InsertCopy_Click" />
  <asp:CheckBox ID="CheckBox_OrgUnitList" runat="server" SkinID="LabelCheckBox" Text="<%$ Resources:Resource, OrgUnit %>" /><asp:DropDownList ID="OrgUnitList" runat="server"></asp:DropDownList><br />
</asp:Panel>
</div>
<cc1:CollapsiblePanelExtender ID="CollapsiblePanelExtender1" runat="server" TargetControlID="PanelUpdate"
  ExpandControlID="PanelUpdate0" CollapseControlID="PanelUpdate0" Collapsed="True"
  ImageControlID="ImageExpandCollapse" ExpandedImage="~/images/collapse.gif" CollapsedImage="~/images/expand.gif"
  SuppressPostBack="True">
</cc1:CollapsiblePanelExtender>

  <br />
</asp:Content>
