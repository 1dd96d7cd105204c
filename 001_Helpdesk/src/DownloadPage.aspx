<%@ Page Language="C#" MasterPageFile="~/Navigation.master" Inherits="DownloadPage" EnableEventValidation="false" Theme="Basic" ViewStateEncryptionMode="Never" %>
<%@ Register Src="~/ListHeader.ascx" TagName="ListHeader" TagPrefix="uc1" %>
<%@ Register Assembly="ClassicWeb" Namespace="AjaxControlToolkit" TagPrefix="cc1" %>
<asp:Content ID="Content1" ContentPlaceHolderID="ContentPlaceHolder1" runat="server">
  <uc1:ListHeader ID="ListHeader1" runat="server" />
  <asp:Label ID="Label1" runat="server" EnableTheming="False" ForeColor="Red" Visible="False"></asp:Label><br />
  <asp:Label ID="Label_Date" runat="server" Text="<%$ Resources:Resource, Date %>"></asp:Label>
  <asp:TextBox ID="Date" runat="server" SkinID="DateTextBox"></asp:TextBox>&nbsp;<asp:ImageButton ID="ImageDate" runat="server" ImageUrl="Images/Calendar.gif" AlternateText="<%$ Resources:Resource, ImageTooltipCalendar %>" /><cc1:CalendarExtender ID="calendarExtender1" runat="server" PopupButtonID="ImageDate" TargetControlID="Date" Format="<%$ Resources:Resource, DateFormat %>"></cc1:CalendarExtender>
  <br />
  <asp:Label ID="LabelName" runat="server" Text="<%$ Resources:Resource, Name %>"></asp:Label>
  <asp:TextBox ID="Name" runat="server"></asp:TextBox><br />
  <asp:Label ID="LabelTypeList" runat="server" Text="<%$ Resources:Resource, Type %>"></asp:Label>&nbsp;<asp:DropDownList ID="TypeList" runat="server"></asp:DropDownList><br />
  <asp:Label ID="LabelCategoryList" runat="server" Text="<%$ Resources:Resource, Category %>"></asp:Label>&nbsp;<asp:DropDownList ID="CategoryList" runat="server"></asp:DropDownList><br />
  <br />
  <asp:CheckBox ID="CheckBox_Link" runat="server" AutoPostBack="True" Text="<%$ Resources:Resource, Link %>" OnCheckedChanged="CheckBox_Link_CheckedChanged" /><br />
  <br />
  <asp:Label ID="Label_Link" runat="server" Text="<%$ Resources:Resource, Link %>"></asp:Label>
  <asp:TextBox ID="Link" runat="server"></asp:TextBox><br />
  <br />
  <asp:Label ID="Label_FileUpload1" runat="server" Text="<%$ Resources:Resource, File %>"></asp:Label>
  <asp:FileUpload ID="FileUpload1" runat="server" />
  <asp:TextBox ID="FilePath" runat="server" Visible="False"></asp:TextBox><br />
  <asp:Label ID="LabelDescription" runat="server" Text="<%$ Resources:Resource, Description %>"></asp:Label>&nbsp;
  <asp:TextBox ID="Description" runat="server" Height="100px" TextMode="MultiLine" Width="400px"></asp:TextBox>
  <br />
  <asp:Label ID="LabelCustomer" runat="server" Visible="False" Text="<%$ Resources:Resource, Customer %>"></asp:Label>&nbsp;<asp:TextBox ID="CustomerName" runat="server" SkinID="MiddleTextBox" Visible="False"></asp:TextBox>
  <br />
  <asp:Label ID="LabelEmail" runat="server" Visible="False" Text="<%$ Resources:Resource, Email %>"></asp:Label>
  <asp:TextBox ID="Email" runat="server" SkinID="MiddleTextBox" Visible="False"></asp:TextBox><br />
  <asp:Label ID="LabelRating" runat="server" Text="<%$ Resources:Resource, Rating %>"></asp:Label>&nbsp;<cc1:Rating ID="Rating" runat="server" AutoPostBack="True" CurrentRating="0" EmptyStarCssClass="emptyRatingStar" FilledStarCssClass="filledRatingStar" MaxRating="5" StarCssClass="ratingStar" WaitingStarCssClass="savedRatingStar" OnChanged="Rating_Changed">
  </cc1:Rating>
  <br />
  <asp:Button ID="Button_Save" runat="server" OnClientClick="this.disabled=true" UseSubmitBehavior="False" Text="<%$ Resources:Resource, Save %>" OnClick="Button_Save_Click" />
  <asp:Button ID="Button_Download" runat="server" Visible="False" Text="<%$ Resources:Resource, Download %>" OnClick="Button_Download_Click" /><br />
</asp:Content>
