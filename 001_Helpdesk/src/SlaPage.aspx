<%@ Page Language="C#" MasterPageFile="~/Navigation.master" AutoEventWireup="true" Inherits="SlaPage" EnableEventValidation="false" Theme="Basic" ViewStateEncryptionMode="Never" %>
<%@ Register Src="ListHeader.ascx" TagName="ListHeader" TagPrefix="uc1" %>
<%@ Register Assembly="ClassicWeb" Namespace="AjaxControlToolkit" TagPrefix="cc1" %>

<asp:Content ID="Content1" ContentPlaceHolderID="ContentPlaceHolder1" runat="server">
  <uc1:ListHeader ID="ListHeader1" runat="server" /><br />
  <asp:Label ID="Label1" runat="server" EnableTheming="false" ForeColor="Red" Visible="false"></asp:Label><br />
  <asp:CheckBox ID="Active" runat="server" Text="<%$ Resources:Resource, Active %>" />
  <asp:CheckBox ID="Basic" runat="server" Text="<%$ Resources:Resource, Basic %>" />
  <asp:CheckBox ID="OnlyByDate" runat="server" Text="<%$ Resources:Resource, OnlyByDate %>" /><br />

  <asp:Label ID="LabelName" runat="server" Text="<%$ Resources:Resource, Name %>"></asp:Label>
  <asp:TextBox ID="Name" runat="server"></asp:TextBox><br />
  <asp:Label ID="LabelDescription" runat="server" Text="<%$ Resources:Resource, Description %>"></asp:Label>
  <asp:TextBox ID="Description" runat="server" Height="100px" TextMode="MultiLine" Width="400px"></asp:TextBox><br />

  <table>
    <tr>
      <td>
      <asp:Label ID="LabelStartDate" runat="server" Text="<%$ Resources:Resource, DateStart %>"></asp:Label>
      <asp:TextBox ID="StartDate" runat="server" SkinID="DateTextBox"></asp:TextBox>
      <asp:ImageButton ID="ImageStartDate" runat="server" ImageUrl="Images/Calendar.gif" AlternateText="<%$ Resources:Resource, ImageTooltipCalendar %>" /><cc1:CalendarExtender ID="calendarExtender1" runat="server" PopupButtonID="ImageStartDate" TargetControlID="StartDate" Format="<%$ Resources:Resource, DateFormat %>"></cc1:CalendarExtender>
      </td>
      <td>
      <asp:Label ID="LabelEndDate" runat="server" Text="<%$ Resources:Resource, DateEnd %>"></asp:Label>
      <asp:TextBox ID="EndDate" runat="server" SkinID="DateTextBox"></asp:TextBox>
      <asp:ImageButton ID="ImageEndDate" runat="server" ImageUrl="Images/Calendar.gif" AlternateText="<%$ Resources:Resource, ImageTooltipCalendar %>" /><cc1:CalendarExtender ID="CalendarExtender2" runat="server" PopupButtonID="ImageEndDate" TargetControlID="EndDate" Format="<%$ Resources:Resource, DateFormat %>"></cc1:CalendarExtender>
      </td>
    </tr>
    <tr>
      <td>
        <asp:Label ID="LabelTypeList" runat="server" Text="<%$ Resources:Resource, Type %>"></asp:Label>&nbsp;<asp:DropDownList ID="TypeList" runat="server"></asp:DropDownList>
      </td>
      <td>
        <asp:Label ID="LabelCategoryList" runat="server" Text="<%$ Resources:Resource, Category %>"></asp:Label>&nbsp;<asp:DropDownList ID="CategoryList" runat="server"></asp:DropDownList>
      </td>
    </tr>
    <tr>
      <td>
      <asp:Label ID="LabelResponseTime" runat="server" Text="<%$ Resources:Resource, Response time %>"></asp:Label>
      <asp:TextBox ID="ResolutionTime" runat="server" SkinID="ShortTextBox" onkeypress="return NumericOnlyKeyCheck(event);"></asp:TextBox>
      <asp:Label ID="LabelHours" runat="server" EnableTheming="false" Text="<%$ Resources:Resource, Hours %>"></asp:Label>
      </td>
      <td>
      </td>
    </tr>
  </table>
  <br />
  <asp:Button ID="Button_Save" runat="server" OnClientClick="this.disabled=true" UseSubmitBehavior="false" Text="<%$ Resources:Resource, Save %>" OnClick="Button_Save_Click" /><br />
</asp:Content>
