<%@ Page Language="C#" MasterPageFile="~/Navigation.master" AutoEventWireup="true" Inherits="JobPage" EnableEventValidation="false" Theme="Basic" ViewStateEncryptionMode="Never" %>

<%@ Register Src="~/ListHeader.ascx" TagName="ListHeader" TagPrefix="uc1" %>
<%@ Register Src="~/Comments.ascx" TagName="Comments" TagPrefix="uc2" %>
<%@ Register Src="~/Attachments.ascx" TagName="Attachments" TagPrefix="uc3" %>
<%@ Register Src="~/Logging.ascx" TagName="Logging" TagPrefix="uc4" %>
<%@ Register Assembly="ClassicWeb" Namespace="AjaxControlToolkit" TagPrefix="ajaxToolkit" %>
<%@ Register Assembly="ClassicWeb" Namespace="FredCK.FCKeditorV2" TagPrefix="FCKeditorV2" %>

<asp:Content ID="Content1" ContentPlaceHolderID="ContentPlaceHolder1" runat="server">
  <uc1:ListHeader ID="ListHeader1" runat="server" />
  <asp:Label ID="Label1" runat="server" EnableTheming="false" ForeColor="Red" Visible="false"></asp:Label><br />
  <asp:Label ID="LabelLoggedByName" runat="server"></asp:Label>&nbsp;<asp:Label ID="LabelCreated" runat="server"></asp:Label>
  <asp:HiddenField ID="HiddenBodyData" runat="server" /><asp:HiddenField ID="LabelHiddenFieldJobNumber" runat="server" Value="New Ticket" /><br />
  <br />
  <asp:Label ID="LabelName" runat="server" Text="<%$ Resources:Resource, Name %>"></asp:Label>
  <asp:TextBox ID="Name" runat="server"></asp:TextBox><br />
  <asp:Label ID="LabelSubject" runat="server" Text="<%$ Resources:Resource, Subject %>"></asp:Label>
  <asp:TextBox ID="Subject" runat="server"></asp:TextBox><br />
  <table>
    <tr>
      <td>
        <asp:Label ID="LabelNumber" runat="server" Text="<%$ Resources:Resource, Number %>"></asp:Label>
        <asp:TextBox ID="Number" runat="server" SkinID="ShortTextBox" onkeypress="return NumericOnlyKeyCheck(event);"></asp:TextBox><br />
        <asp:Label ID="LabelDate" runat="server" Text="<%$ Resources:Resource, Date %>"></asp:Label>
        <asp:TextBox ID="Date" runat="server" SkinID="DateTextBox"></asp:TextBox>&nbsp;<asp:ImageButton ID="ImageDate" runat="server" ImageUrl="Images/Calendar.gif" AlternateText="<%$ Resources:Resource, ImageTooltipCalendar %>" /><ajaxToolkit:CalendarExtender ID="CalendarExtenderDate" runat="server" PopupButtonID="ImageDate" TargetControlID="Date" Format="<%$ Resources:Resource, DateFormat %>" />
        <br />
        <asp:Label ID="LabelStartDate" runat="server" Text="<%$ Resources:Resource, DateStart %>"></asp:Label>
        <asp:TextBox ID="StartDate" runat="server" SkinID="DateTextBox"></asp:TextBox>&nbsp;<asp:ImageButton ID="ImageStartDate" runat="server" ImageUrl="Images/Calendar.gif" AlternateText="<%$ Resources:Resource, ImageTooltipCalendar %>" /><ajaxToolkit:CalendarExtender ID="calendarExtender1" runat="server" PopupButtonID="ImageStartDate" TargetControlID="StartDate" Format="<%$ Resources:Resource, DateFormat %>" />
        <br />
        <asp:Label ID="LabelEndDate" runat="server" Text="<%$ Resources:Resource, DateEnd %>"></asp:Label>
        <asp:TextBox ID="EndDate" runat="server" SkinID="DateTextBox"></asp:TextBox>&nbsp;<asp:ImageButton ID="ImageEndDate" runat="server" ImageUrl="Images/Calendar.gif" AlternateText="<%$ Resources:Resource, ImageTooltipCalendar %>" /><ajaxToolkit:CalendarExtender ID="CalendarExtender2" runat="server" PopupButtonID="ImageEndDate" TargetControlID="EndDate" Format="<%$ Resources:Resource, DateFormat %>" />
        <br />
        <asp:Label ID="LabelDateDue" runat="server" Text="<%$ Resources:Resource, DateDue %>"></asp:Label>
        <asp:TextBox ID="DateDue" runat="server" SkinID="DateTextBox"></asp:TextBox>&nbsp;<asp:ImageButton ID="ImageDateDue" runat="server" ImageUrl="Images/Calendar.gif" AlternateText="<%$ Resources:Resource, ImageTooltipCalendar %>" /><ajaxToolkit:CalendarExtender ID="calendarExtender3" runat="server" PopupButtonID="ImageDateDue" TargetControlID="DateDue" Format="<%$ Resources:Resource, DateFormat %>" />
        <br />
        <asp:Label ID="LabelDateFinished" runat="server" Text="<%$ Resources:Resource, DateFinished %>"></asp:Label>
        <asp:TextBox ID="DateFinished" runat="server" SkinID="DateTextBox"></asp:TextBox>&nbsp;<asp:ImageButton ID="ImageDateFinished" runat="server" ImageUrl="Images/Calendar.gif" AlternateText="<%$ Resources:Resource, ImageTooltipCalendar %>" /><ajaxToolkit:CalendarExtender ID="CalendarExtender4" runat="server" PopupButtonID="ImageDateFinished" TargetControlID="DateFinished" Format="<%$ Resources:Resource, DateFormat %>" />
      </td>
      <td>
        <asp:Label ID="LabelTypeList" runat="server" Text="<%$ Resources:Resource, Type %>"></asp:Label>&nbsp;<asp:DropDownList ID="TypeList" runat="server"></asp:DropDownList><br />
        <asp:Label ID="LabelPriorityList" runat="server" Text="<%$ Resources:Resource, Priority %>"></asp:Label>&nbsp;<asp:DropDownList ID="PriorityList" runat="server"></asp:DropDownList><br />
        <asp:Label ID="LabelCategoryList" runat="server" Text="<%$ Resources:Resource, Category %>"></asp:Label>&nbsp;<asp:DropDownList ID="CategoryList" runat="server"></asp:DropDownList><br />
        <asp:Label ID="LabelStatusList" runat="server" Text="<%$ Resources:Resource, Status %>"></asp:Label>&nbsp;<asp:DropDownList ID="StatusList" runat="server"></asp:DropDownList><br />
        <asp:Label ID="LabelUserList" runat="server" Text="<%$ Resources:Resource, User %>"></asp:Label>&nbsp;<asp:DropDownList ID="UserList" runat="server"></asp:DropDownList><br />
        <asp:Label ID="LabelAdminList" runat="server" Text="<%$ Resources:Resource, Assigned_To %>"></asp:Label>&nbsp;<asp:DropDownList ID="AdminList" runat="server"></asp:DropDownList><br />
        <asp:Label ID="LabelTeamList" runat="server" Text="<%$ Resources:Resource, Team %>"></asp:Label>&nbsp;<asp:DropDownList ID="TeamList" runat="server"></asp:DropDownList><br />

        <asp:Panel ID="Panel0" runat="server">
        <asp:UpdatePanel ID="UpdatePanel0" runat="server">
          <ContentTemplate>
          <asp:Label ID="LabelCustomer" runat="server" Text="<%$ Resources:Resource, Customer %>"></asp:Label>&nbsp;
          <asp:TextBox ID="CustomerName" runat="server" SkinID="MiddleTextBox" Enabled="false"></asp:TextBox>
          <asp:Image ID="ImageBrowseCustomer" runat="server" ImageUrl="~/Images/insert.gif" AlternateText="<%$ Resources:Resource, Insert %>" />&nbsp;
          <asp:ImageButton ID="ButtonClearCustomer" runat="server" ImageUrl="images/delete.gif" AlternateText="<%$ Resources:Resource, Clear %>" OnClick="ButtonClearCustomer_Click" />
          <asp:Panel ID="pnlSearch" runat="server" style="DISPLAY: none" BorderWidth="1px" BackColor="Gray">
          <asp:UpdatePanel ID="UpdatePanel1" runat="server">
            <ContentTemplate>
          <asp:ObjectDataSource ID="ObjectDataSourceCustomers" runat="server" TypeName="GLOBAL" SelectMethod="GetCustomerList2">
            <SelectParameters>
              <asp:ControlParameter ControlID="CustomerFilter" DefaultValue="" Name="sSearchText" PropertyName="Text" Type="String" />
            </SelectParameters>
          </asp:ObjectDataSource>
          <asp:GridView ID="GridViewCustomers" runat="server" AllowSorting="True" AllowPaging="True" DataSourceID="ObjectDataSourceCustomers" DataKeyNames="CUSTOMER_ID" ShowFooter="True" AutoGenerateColumns="False" OnRowDataBound="GridViewCustomers_RowDataBound">
            <Columns>
              <asp:TemplateField SortExpression="CUSTOMER_NAME" HeaderText="<%$ Resources:Resource, Name %>">
                <ItemTemplate><%# HttpUtility.HtmlEncode(Convert.ToString(Eval("CUSTOMER_NAME"))) %></ItemTemplate>
              </asp:TemplateField>
              <asp:TemplateField HeaderText="<%$ Resources:Resource, Select %>">
                <ItemTemplate><asp:CheckBox ID="chkSelect" runat="server" ToolTip="<%$ Resources:Resource, Select %>" /></ItemTemplate>
              </asp:TemplateField>
            </Columns>
          </asp:GridView>
          <asp:TextBox ID="CustomerFilter" runat="server" EnableTheming="false"></asp:TextBox>
          <asp:Button ID="Button_Search" runat="server" UseSubmitBehavior="false" Text="<%$ Resources:Resource, Search %>" />
          <asp:Button ID="Button_SetCustomer" runat="server" UseSubmitBehavior="false" Text="OK" OnClick="Button_SetCustomer_Click" />
            </ContentTemplate>
          </asp:UpdatePanel>
          </asp:Panel> <ajaxToolkit:PopupControlExtender ID="popupextCustomers" runat="server" TargetControlID="ImageBrowseCustomer" CommitProperty="value" Position="Bottom" PopupControlID="pnlSearch" /> 
          </ContentTemplate>
        </asp:UpdatePanel>
        </asp:Panel>
      </td>
    </tr>
  </table>
  <br />
  <ajaxToolkit:TabContainer ID="TabContainer1" runat="server">
    <ajaxToolkit:TabPanel ID="TabPanelBody" runat="server" HeaderText="<%$ Resources:Resource, Body %>">
    <ContentTemplate>
      <FCKeditorV2:FCKeditor ID="Body" runat="server" Width="600px" BasePath="~/FCKeditor/" ToolbarSet="Basic"></FCKeditorV2:FCKeditor>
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
    <ajaxToolkit:TabPanel ID="TabPanelLogging" runat="server" HeaderText="<%$ Resources:Resource, Logging %>">
    <ContentTemplate>
      <uc4:Logging ID="Logging1" runat="server" />
    </ContentTemplate>
    </ajaxToolkit:TabPanel>
  </ajaxToolkit:TabContainer>
  <asp:Button ID="Button_Save" runat="server" OnClientClick="this.disabled=true" UseSubmitBehavior="false" Text="<%$ Resources:Resource, Save %>" OnClick="Button_Save_Click" />
  <asp:Button ID="Button_InsertChild" runat="server" Text="<%$ Resources:Resource, Insert_ChildJob %>" OnClick="Button_InsertChild_Click" /><br />
  <asp:CheckBox ID="chkDeleteOriginalTicket" runat="server" Visible="false" Checked="true" Text="<%$ Resources:Resource, DeleteOriginalTicket %>" />
</asp:Content>
