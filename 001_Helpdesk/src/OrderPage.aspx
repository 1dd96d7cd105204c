<%@ Page Language="C#" MasterPageFile="~/Navigation.master" AutoEventWireup="true" Inherits="OrderPage" EnableEventValidation="false" Theme="Basic" ViewStateEncryptionMode="Never" %>

<%@ Register Src="~/ListHeader.ascx" TagName="ListHeader" TagPrefix="uc1" %>
<%@ Register Src="~/Comments.ascx" TagName="Comments" TagPrefix="uc2" %>
<%@ Register Src="~/Attachments.ascx" TagName="Attachments" TagPrefix="uc3" %>
<%@ Register Src="~/Logging.ascx" TagName="Logging" TagPrefix="uc4" %>
<%@ Register Assembly="ClassicWeb" Namespace="AjaxControlToolkit" TagPrefix="ajaxToolkit" %>
<%@ Register Assembly="ClassicWeb" Namespace="FredCK.FCKeditorV2" TagPrefix="FCKeditorV2" %>

<asp:Content ID="Content1" ContentPlaceHolderID="ContentPlaceHolder1" runat="server">
  <uc1:ListHeader ID="ListHeader1" runat="server" />
  <asp:Label ID="Label1" runat="server" EnableTheming="false" ForeColor="Red" Visible="false"></asp:Label><br />
  <asp:Label ID="LabelConfirmation" runat="server" Visible="false" Text="<%$ Resources:Resource, Confirmation %>"></asp:Label>
  <asp:Image ID="Image_Confirm" runat="server" Visible="false" ImageUrl="~/Images/Confirm.gif" /><br />
  <table>
    <tr>
      <td>
        <asp:Label ID="LabelNumber" runat="server" Text="<%$ Resources:Resource, Number %>"></asp:Label>
        <asp:TextBox ID="Number" runat="server" SkinID="ShortTextBox"></asp:TextBox><br />
        <asp:Label ID="LabelDate" runat="server" Text="<%$ Resources:Resource, Date %>"></asp:Label>
        <asp:TextBox ID="Date" runat="server" SkinID="DateTextBox"></asp:TextBox>&nbsp;<asp:ImageButton ID="ImageDate" runat="server" ImageUrl="Images/Calendar.gif" AlternateText="<%$ Resources:Resource, ImageTooltipCalendar %>" /><ajaxToolkit:CalendarExtender ID="CalendarExtenderDate" runat="server" PopupButtonID="ImageDate" TargetControlID="Date" Format="<%$ Resources:Resource, DateFormat %>" /><br />
        <asp:Label ID="LabelDateShipped" runat="server" Text="<%$ Resources:Resource, DateShipped %>"></asp:Label>
        <asp:TextBox ID="DateShipped" runat="server" SkinID="DateTextBox"></asp:TextBox>&nbsp;<asp:ImageButton ID="ImageDateShipped" runat="server" ImageUrl="Images/Calendar.gif" AlternateText="<%$ Resources:Resource, ImageTooltipCalendar %>" /><ajaxToolkit:CalendarExtender ID="CalendarExtenderDateShipped" runat="server" PopupButtonID="ImageDateShipped" TargetControlID="DateShipped" Format="<%$ Resources:Resource, DateFormat %>" /><br />
        <asp:Label ID="LabelSubject" runat="server" Text="<%$ Resources:Resource, Subject %>"></asp:Label>
        <asp:TextBox ID="Subject" runat="server"></asp:TextBox><br />
        <asp:Label ID="LabelAssetType" runat="server" Text="<%$ Resources:Resource, AssetType %>"></asp:Label>&nbsp;<asp:DropDownList ID="AssetTypeList" runat="server"></asp:DropDownList>
        <ajaxToolkit:CascadingDropDown ID="CascadingDropDownAssetType" runat="server" TargetControlID="AssetTypeList" Category="AssetType" PromptText="" ServicePath="CddService.asmx" ServiceMethod="GetAssetTypes" /><br />
        <asp:Label ID="LabelModel" runat="server" Text="<%$ Resources:Resource, Model %>"></asp:Label>&nbsp;<asp:DropDownList ID="ModelList" runat="server"></asp:DropDownList>
        <ajaxToolkit:CascadingDropDown ID="CascadingDropDownModel" runat="server" TargetControlID="ModelList" ParentControlID="AssetTypeList" Category="Model" PromptText="" ServicePath="CddService.asmx" ServiceMethod="GetModels" /><br />
        <asp:CheckBox ID="AktivumRead" runat="server" Visible="false" Text="R" />
        <asp:CheckBox ID="AktivumWrite" runat="server" Visible="false" Text="W" /><br />
        <asp:Label ID="LabelSupplier" runat="server" Text="<%$ Resources:Resource, Supplier %>"></asp:Label>
        <asp:TextBox ID="Supplier" runat="server"></asp:TextBox><br />
        <asp:Label ID="LabelQuantity" runat="server" Text="<%$ Resources:Resource, Quantity %>"></asp:Label>
        <asp:TextBox ID="Quantity" runat="server" SkinID="ShortTextBox"></asp:TextBox><br />
        <asp:Label ID="LabelPrice" runat="server" Text="<%$ Resources:Resource, Price %>"></asp:Label>
        <asp:TextBox ID="Price" runat="server" SkinID="ShortTextBox"></asp:TextBox><br />
        <asp:Label ID="LabelDate1" runat="server" Visible="false"></asp:Label>
        <asp:TextBox ID="Date1" runat="server" SkinID="DateTextBox" Visible="false"></asp:TextBox>&nbsp;<asp:ImageButton ID="ImageDate1" runat="server" Visible="false" ImageUrl="Images/Calendar.gif" /><ajaxToolkit:CalendarExtender ID="CalendarExtenderDate1" runat="server" PopupButtonID="ImageDate1" TargetControlID="Date1" Format="<%$ Resources:Resource, DateFormat %>" /><br />
        <asp:Label ID="LabelDate2" runat="server" Visible="false"></asp:Label>
        <asp:TextBox ID="Date2" runat="server" SkinID="DateTextBox" Visible="false"></asp:TextBox>&nbsp;<asp:ImageButton ID="ImageDate2" runat="server" Visible="false" ImageUrl="Images/Calendar.gif" /><ajaxToolkit:CalendarExtender ID="CalendarExtenderDate2" runat="server" PopupButtonID="ImageDate2" TargetControlID="Date2" Format="<%$ Resources:Resource, DateFormat %>" /><br />
        <asp:Label ID="LabelString1" runat="server" Visible="false"></asp:Label>
        <asp:TextBox ID="String1" runat="server" Visible="false"></asp:TextBox>
        <asp:TextBox ID="String2" runat="server" Visible="false"></asp:TextBox><br />
        <asp:Label ID="LabelFloat1" runat="server" Visible="false"></asp:Label>
        <asp:TextBox ID="Float1" runat="server" Visible="false"></asp:TextBox>
        <asp:TextBox ID="Float2" runat="server" Visible="false"></asp:TextBox>
      </td>
      <td>
        <asp:Label ID="LabelTypeList" runat="server" Text="<%$ Resources:Resource, Type %>"></asp:Label>&nbsp;<asp:DropDownList ID="TypeList" runat="server"></asp:DropDownList><br />
        <asp:Label ID="LabelCategoryList" runat="server" Text="<%$ Resources:Resource, Category %>"></asp:Label>&nbsp;<asp:DropDownList ID="CategoryList" runat="server"></asp:DropDownList><br />
        <asp:Label ID="LabelStatusList" runat="server" Text="<%$ Resources:Resource, Status %>"></asp:Label>&nbsp;<asp:DropDownList ID="StatusList" runat="server"></asp:DropDownList><br />
        <asp:Label ID="LabelUserList" runat="server" Text="<%$ Resources:Resource, User %>"></asp:Label>&nbsp;<asp:DropDownList ID="UserList" runat="server"></asp:DropDownList><br />
        <asp:Label ID="LabelAdminList" runat="server" Text="<%$ Resources:Resource, Assigned_To %>"></asp:Label>&nbsp;<asp:DropDownList ID="AdminList" runat="server"></asp:DropDownList><br />
        <asp:Label ID="LabelCustomerName" runat="server" Text="<%$ Resources:Resource, Customer %>"></asp:Label>
        <asp:TextBox ID="CustomerName" runat="server"></asp:TextBox><br />
        <asp:Label ID="LabelEmail" runat="server" Text="<%$ Resources:Resource, Email %>"></asp:Label>
        <asp:TextBox ID="Email" runat="server"></asp:TextBox>
      </td>
    </tr>
  </table>
  <br />
  <ajaxToolkit:TabContainer ID="TabContainer1" runat="server">
    <ajaxToolkit:TabPanel ID="TabPanelBody" runat="server" HeaderText="<%$ Resources:Resource, Body %>">
    <ContentTemplate>
      <FCKeditorV2:FCKeditor ID="Text" runat="server" Width="600px" BasePath="~/FCKeditor/" ToolbarSet="Basic"></FCKeditorV2:FCKeditor>
    </ContentTemplate>
    </ajaxToolkit:TabPanel>
    <ajaxToolkit:TabPanel ID="TabPanelComments" runat="server" HeaderText="<%$ Resources:Resource, Comments %>">
    <ContentTemplate>
      <uc2:Comments ID="Comments" runat="server" />
    </ContentTemplate>
    </ajaxToolkit:TabPanel>
    <ajaxToolkit:TabPanel ID="TabPanelAttachments" runat="server" HeaderText="<%$ Resources:Resource, Attachments %>">
    <ContentTemplate>
      <uc3:Attachments ID="Attachments" runat="server" />
    </ContentTemplate>
    </ajaxToolkit:TabPanel>
    <ajaxToolkit:TabPanel ID="TabPanelConfirm" runat="server" HeaderText="<%$ Resources:Resource, Confirmation %>">
    <ContentTemplate>
      <asp:Label ID="LabelConfirmNote" runat="server" Text="<%$ Resources:Resource, Note %>"></asp:Label>
      <asp:TextBox ID="ConfirmNote" runat="server"></asp:TextBox>
      <asp:Button ID="Button_Confirm" runat="server" Text="<%$ Resources:Resource, Confirm %>" OnClick="Button_Confirm_Click" />
      <asp:Button ID="Button_Reject" runat="server" Text="<%$ Resources:Resource, Reject %>" OnClick="Button_Reject_Click" />
    </ContentTemplate>
    </ajaxToolkit:TabPanel>
    <ajaxToolkit:TabPanel ID="TabPanelLogging" runat="server" HeaderText="<%$ Resources:Resource, Logging %>">
    <ContentTemplate>
      <uc4:Logging ID="Logging1" runat="server" />
    </ContentTemplate>
    </ajaxToolkit:TabPanel>
  </ajaxToolkit:TabContainer>
  <asp:Button ID="Button_Save" runat="server" Text="<%$ Resources:Resource, Save %>" OnClick="Button_Save_Click" />
</asp:Content>
