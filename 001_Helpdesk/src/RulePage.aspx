<%@ Page Language="C#" AutoEventWireup="true" MasterPageFile="~/Navigation.master" Inherits="RulePage" EnableEventValidation="false" Theme="Basic" ViewStateEncryptionMode="Never" %>
<%@ Register TagPrefix="uc1" TagName="ListHeader" Src="ListHeader.ascx" %>
<asp:Content ID="Content1" ContentPlaceHolderID="ContentPlaceHolder1" runat="server">
  <uc1:ListHeader ID="ListHeader1" runat="server" />
  <asp:Label ID="Label1" runat="server" EnableTheming="false" ForeColor="Red" Visible="false"></asp:Label><br />
  <asp:CheckBox ID="Active" runat="server" Text="<%$ Resources:Resource, Active %>" /><br />
  <asp:Label ID="LabelName" runat="server" Text="<%$ Resources:Resource, Name %>"></asp:Label>
  <asp:TextBox ID="Name" runat="server"></asp:TextBox><br />
  <asp:Label ID="LabelDescription" runat="server" Text="<%$ Resources:Resource, Description %>"></asp:Label>
  <asp:TextBox ID="Description" runat="server"></asp:TextBox><br />
  <asp:Label ID="LabelDate" runat="server" Text="<%$ Resources:Resource, Date %>"></asp:Label>
  <asp:TextBox ID="Date" runat="server" SkinID="DateTextBox"></asp:TextBox><br />
  <asp:Label ID="LabelStartDate" runat="server" Text="Valid from"></asp:Label>
  <asp:TextBox ID="StartDate" runat="server" SkinID="DateTextBox"></asp:TextBox><br />
  <asp:Label ID="LabelEndDate" runat="server" Text="Valid until"></asp:Label>
  <asp:TextBox ID="EndDate" runat="server" SkinID="DateTextBox"></asp:TextBox><br />
  <br />
  <b>When</b><br />
  <asp:Label ID="LabelSourceTable" runat="server" Text="Table"></asp:Label>
  <asp:DropDownList ID="SourceTableList" runat="server"></asp:DropDownList><br />
  <asp:CheckBoxList ID="SourceAction" runat="server" RepeatDirection="Horizontal">
    <asp:ListItem Value="1" Text="<%$ Resources:Resource, Insert %>"></asp:ListItem>
    <asp:ListItem Value="2" Text="<%$ Resources:Resource, Update %>"></asp:ListItem>
    <asp:ListItem Value="4" Text="<%$ Resources:Resource, Delete %>"></asp:ListItem>
  </asp:CheckBoxList>
  <asp:Label ID="LabelSourceColumnsUpdated" runat="server" Text="Columns updated"></asp:Label>
  <asp:TextBox ID="SourceColumnsUpdated" runat="server"></asp:TextBox><br />
  <asp:Label ID="LabelSourceSql" runat="server" Text="Condition (SQL)"></asp:Label>
  <asp:TextBox ID="SourceSql" runat="server" TextMode="MultiLine" Width="400px" Height="60px"></asp:TextBox><br />
  <br />
  <b>Then</b><br />
  <asp:CheckBoxList ID="DestAction" runat="server">
    <asp:ListItem Value="1" Text="Send e-mail to the user"></asp:ListItem>
    <asp:ListItem Value="2" Text="Send e-mail to the administrator"></asp:ListItem>
    <asp:ListItem Value="4" Text="Send e-mail to the team"></asp:ListItem>
    <asp:ListItem Value="16" Text="Send e-mail to the creator"></asp:ListItem>
    <asp:ListItem Value="32" Text="Add a ticket"></asp:ListItem>
    <asp:ListItem Value="64" Text="Set the ticket"></asp:ListItem>
    <asp:ListItem Value="1024" Text="Send e-mail to the department"></asp:ListItem>
    <asp:ListItem Value="128" Text="Attachments' descriptions in the e-mail"></asp:ListItem>
    <asp:ListItem Value="256" Text="Reserved (256)"></asp:ListItem>
    <asp:ListItem Value="512" Text="Reserved (512)"></asp:ListItem>
  </asp:CheckBoxList>
  <asp:Label ID="LabelDestinationTable" runat="server" Text="Table"></asp:Label>
  <asp:DropDownList ID="DestinationTableList" runat="server"></asp:DropDownList><br />
  <asp:Label ID="LabelDestinationSql" runat="server" Text="Set (SQL)"></asp:Label>
  <asp:TextBox ID="DestinationSql" runat="server" TextMode="MultiLine" Width="400px" Height="60px"></asp:TextBox><br />
  <asp:Label ID="LabelUserList" runat="server" Text="<%$ Resources:Resource, User %>"></asp:Label>
  <asp:DropDownList ID="UserList" runat="server"></asp:DropDownList><br />
  <asp:Label ID="LabelTeamList" runat="server" Text="<%$ Resources:Resource, Team %>"></asp:Label>
  <asp:DropDownList ID="TeamList" runat="server"></asp:DropDownList><br />
  <asp:Label ID="LabelOrgUnitList" runat="server" Text="<%$ Resources:Resource, OrgUnit %>"></asp:Label>
  <asp:DropDownList ID="OrgUnitList" runat="server"></asp:DropDownList><br />
  <asp:Label ID="LabelTemplateList" runat="server" Text="<%$ Resources:Resource, Template %>"></asp:Label>
  <asp:DropDownList ID="TemplateList" runat="server"></asp:DropDownList>
  <asp:Button ID="Button_ShowTemplate" runat="server" Text="<%$ Resources:Resource, Show %>" OnClick="Button_ShowTemplate_Click" /><br />
  <br />
  <asp:Button ID="Button_Save" runat="server" Text="<%$ Resources:Resource, Save %>" OnClick="Button_Save_Click" />
  <asp:Button ID="Button_Delete" runat="server" Visible="False" Text="<%$ Resources:Resource, Delete %>" OnClick="Button_Delete_Click" />
</asp:Content>
