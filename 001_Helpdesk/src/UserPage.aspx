<%@ Page Language="C#" Theme="Basic" EnableEventValidation="false" ViewStateEncryptionMode="Never" MasterPageFile="~/Navigation.master" AutoEventWireup="true" Inherits="UserPage" %>
<%@ Register Assembly="ClassicWeb" Namespace="AjaxControlToolkit" TagPrefix="cc1" %>
<%@ Register Src="ListHeader.ascx" TagName="ListHeader" TagPrefix="uc1" %>
<%@ Register Src="Comments.ascx" TagName="Comments" TagPrefix="uc8" %>
<%@ Register Src="Attachments.ascx" TagName="Attachments" TagPrefix="uc4" %>
<%@ Register Src="Logging.ascx" TagName="Logging" TagPrefix="uc2"%>
<asp:Content ContentPlaceHolderID="ContentPlaceHolder1" ID="Content1" Runat="Server">
  <uc1:ListHeader ID="ListHeader1" runat="server" />
  <asp:Label ID="Label1" runat="server" ForeColor="Red" Visible="False" EnableTheming="false"></asp:Label><br />
  <br />
  <cc1:TabContainer ID="TabContainer1" runat="server">
    <cc1:TabPanel ID="TabPanelUser" runat="server" HeaderText="<%$ Resources:Resource, User %>">
      <ContentTemplate>
      <asp:Label ID="LabelPhoto" runat="server" Text="<%$ Resources:Resource, Photo %>"></asp:Label>
      <asp:Button ID="Button_PhotoInsert" runat="server" Text="<%$ Resources:Resource, Insert %>" OnClick="Button_PhotoInsert_Click" />
      <asp:Button ID="Button_PhotoEdit" runat="server" Visible="False" Text="<%$ Resources:Resource, Update %>" OnClick="Button_PhotoEdit_Click" />
      <asp:Button ID="Button_PhotoDelete" runat="server" Visible="False" Text="<%$ Resources:Resource, Delete %>" OnClick="Button_PhotoDelete_Click" />
      <asp:Image ID="Photo" runat="server" Width="100px" Height="100px" /><br />
      <asp:Label ID="Label_File" runat="server" Visible="False" Text="<%$ Resources:Resource, File %>"></asp:Label><asp:FileUpload ID="FileUpload1" runat="server" Width="350px" Visible="False" /><br />
      <asp:Label ID="Label_FileDescription" runat="server" Visible="False" Text="<%$ Resources:Resource, Description %>"></asp:Label>
      <asp:TextBox ID="FileDescription" runat="server" Width="250px" Visible="False"></asp:TextBox>
      <asp:Button ID="Button_PhotoSave" runat="server" Visible="False" Text="<%$ Resources:Resource, Save %>" OnClick="Button_PhotoSave_Click" /><br />
      <br />
      <asp:CheckBox ID="Active" runat="server" Text="<%$ Resources:Resource, Active %>" /><br />
      <table>
        <tr>
          <td>
            <asp:Label ID="LabelUsername" runat="server" Text="<%$ Resources:Resource, Username %>"></asp:Label>
            <asp:TextBox ID="Username" runat="server" SkinID="MiddleTextBox"></asp:TextBox><br />
            <asp:CustomValidator id="UsernameValidator" runat="server" ControlToValidate="Username" ErrorMessage="<%$ Resources:Resource, Error_UsernameExists %>" OnServerValidate="UsernameValidator_ServerValidate" /><br />
            <asp:Label ID="LabelFirstname" runat="server" Text="<%$ Resources:Resource, Firstname %>"></asp:Label>
            <asp:TextBox ID="Name" runat="server" SkinID="MiddleTextBox"></asp:TextBox><br />
            <asp:Label ID="LabelSurname" runat="server" Text="<%$ Resources:Resource, Surname %>"></asp:Label>
            <asp:TextBox ID="Surname" runat="server" SkinID="MiddleTextBox"></asp:TextBox><br />
            <asp:Label ID="LabelEmail" runat="server" Text="<%$ Resources:Resource, Email %>"></asp:Label>
            <asp:TextBox ID="Email" runat="server" SkinID="MiddleTextBox"></asp:TextBox><br />
            <asp:Label ID="LabelNumber" runat="server" Text="<%$ Resources:Resource, Number %>"></asp:Label>
            <asp:TextBox ID="Number" runat="server" SkinID="MiddleTextBox"></asp:TextBox><br />
            <asp:Label ID="LabelPassword" runat="server" Text="<%$ Resources:Resource, Password %>"></asp:Label>
            <asp:TextBox ID="Password" runat="server" SkinID="ShortTextBox" TextMode="Password"></asp:TextBox><br />
            <asp:Label ID="LabelPassword2" runat="server" Text="<%$ Resources:Resource, Confirm password %>"></asp:Label>
            <asp:TextBox ID="Password2" runat="server" SkinID="ShortTextBox" TextMode="Password"></asp:TextBox><br />
            <asp:Panel ID="Panel0" runat="server">
            <asp:UpdatePanel ID="UpdatePanel0" runat="server">
              <ContentTemplate>
              <asp:Label ID="Label11" runat="server" Text="<%$ Resources:Resource, Customer %>"></asp:Label>&nbsp;<asp:TextBox ID="CustomerName" runat="server" SkinID="MiddleTextBox" Enabled="False"></asp:TextBox>
              <asp:Image ID="ImageBrowseCustomer" runat="server" ImageUrl="~/Images/insert.gif" AlternateText="<%$ Resources:Resource, Insert %>" />
              <asp:ImageButton ID="ButtonClearCustomer" runat="server" ImageUrl="images/delete.gif" AlternateText="<%$ Resources:Resource, Clear %>" OnClick="ButtonClearCustomer_Click" />
              <asp:Panel ID="pnlSearch" runat="server" BackColor="Gray" BorderWidth="1px" style="display:none">
              <asp:UpdatePanel ID="UpdatePanel1" runat="server">
                <ContentTemplate>
              <asp:ObjectDataSource ID="ObjectDataSourceCustomers" runat="server" TypeName="GLOBAL" SelectMethod="GetCustomerList2">
                <SelectParameters>
                  <asp:ControlParameter ControlID="CustomerFilter" DefaultValue="" Name="sSearchText" PropertyName="Text" Type="String" />
                </SelectParameters>
              </asp:ObjectDataSource>
              <asp:GridView ID="GridViewCustomers" runat="server" AllowSorting="True" AllowPaging="True" DataSourceID="ObjectDataSourceCustomers" DataKeyNames="CUSTOMER_ID" ShowFooter="True" AutoGenerateColumns="False" OnRowDataBound="GridViewCustomers_RowDataBound">
                <Columns>
                  <asp:TemplateField HeaderText="<%$ Resources:Resource, Name %>" SortExpression="CUSTOMER_NAME">
                    <ItemTemplate><%# HttpUtility.HtmlEncode(Convert.ToString(DataBinder.Eval(Container.DataItem, "CUSTOMER_NAME"))) %></ItemTemplate>
                  </asp:TemplateField>
                  <asp:TemplateField HeaderText="<%$ Resources:Resource, Select %>">
                    <ItemTemplate><asp:CheckBox ID="chkSelect" runat="server" ToolTip="<%$ Resources:Resource, Select %>" /></ItemTemplate>
                  </asp:TemplateField>
                </Columns>
              </asp:GridView>
                <asp:TextBox ID="CustomerFilter" runat="server" EnableTheming="false"></asp:TextBox>
                <asp:Button ID="Button_Search" runat="server" UseSubmitBehavior="false" Text="<%$ Resources:Resource, Search %>" />
                <asp:Button ID="Button_SetCustomer" runat="server" UseSubmitBehavior="false" Text="<%$ Resources:Resource, OK %>" OnClick="Button_SetCustomer_Click" />
              </ContentTemplate>
              </asp:UpdatePanel>
              </asp:Panel>
              <cc1:PopupControlExtender ID="popupextCustomers" runat="server" TargetControlID="ImageBrowseCustomer" PopupControlID="pnlSearch" Position="Bottom" CommitProperty="value" />
            </ContentTemplate>
            </asp:UpdatePanel>
            </asp:Panel>
            <asp:Label ID="LabelAwayUntil" runat="server" Text="<%$ Resources:Resource, Away until %>"></asp:Label>
            <asp:TextBox ID="AwayUntilDate" runat="server" SkinID="DateTextBox"></asp:TextBox>
            <asp:ImageButton ID="ImageDate" runat="server" AlternateText="<%$ Resources:Resource, ImageTooltipCalendar %>" ImageUrl="Images/Calendar.gif" /><br />
            <cc1:CalendarExtender ID="CalendarExtender1" runat="server" PopupButtonID="ImageDate" TargetControlID="AwayUntilDate" Format="<%$ Resources:Resource, DateFormat %>" />
          </td>
          <td>
            <asp:Label ID="LabelRoleList" runat="server" Text="<%$ Resources:Resource, Role %>"></asp:Label>&nbsp;<asp:DropDownList ID="RoleList" runat="server">
              </asp:DropDownList><br />
            <asp:Label ID="LabelTypeList" runat="server" Text="<%$ Resources:Resource, Type %>"></asp:Label>&nbsp;<asp:DropDownList ID="TypeList" runat="server">
              </asp:DropDownList><br />
            <asp:Label ID="LabelOrgUnitList" runat="server" Text="<%$ Resources:Resource, OrgUnit %>"></asp:Label>&nbsp;<asp:DropDownList ID="OrgUnitList" runat="server">
              </asp:DropDownList><br />
            <asp:Label ID="LabelLanguage" runat="server" Text="<%$ Resources:Resource, Language %>"></asp:Label>&nbsp;<asp:DropDownList ID="Language" runat="server" SkinID="ShortDropDownList">
                <asp:ListItem Value="en-US" Text="<%$ Resources:Resource, Language_EN %>"></asp:ListItem>
                <asp:ListItem Value="cs-CZ" Text="<%$ Resources:Resource, Language_CZ %>"></asp:ListItem>
                <asp:ListItem Value="pl-PL" Text="<%$ Resources:Resource, Language_PL %>"></asp:ListItem>
                <asp:ListItem Value="ru-RU" Text="<%$ Resources:Resource, Language_RU %>"></asp:ListItem>
                <asp:ListItem Value="hu-HU" Text="<%$ Resources:Resource, Language_HU %>"></asp:ListItem>
              </asp:DropDownList><br />
            <asp:Label ID="LabelDepartment" runat="server" Text="<%$ Resources:Resource, Department %>"></asp:Label>
            <asp:TextBox ID="Department" runat="server" SkinID="MiddleTextBox"></asp:TextBox><br />
            <asp:Label ID="LabelPhone" runat="server" Text="<%$ Resources:Resource, Phone %>"></asp:Label>
            <asp:TextBox ID="Phone" runat="server" SkinID="MiddleTextBox"></asp:TextBox><br />
            <asp:Label ID="LabelProfession" runat="server" Text="<%$ Resources:Resource, Profession %>"></asp:Label>
            <asp:TextBox ID="Profession" runat="server" SkinID="MiddleTextBox"></asp:TextBox><br />
            <asp:Label ID="LabelItem1" runat="server" Text="<%$ Resources:Resource, Item1 %>"></asp:Label>
            <asp:TextBox ID="Item1" runat="server" SkinID="MiddleTextBox"></asp:TextBox><br />
            <asp:Label ID="LabelItem2" runat="server" Text="<%$ Resources:Resource, Item2 %>"></asp:Label>
            <asp:TextBox ID="Item2" runat="server" SkinID="MiddleTextBox"></asp:TextBox><br />
            <asp:Label ID="LabelItem3" runat="server" Text="<%$ Resources:Resource, Item3 %>"></asp:Label>
            <asp:TextBox ID="Item3" runat="server" SkinID="MiddleTextBox"></asp:TextBox><br />
            <asp:Label ID="LabelItem4" runat="server" Text="<%$ Resources:Resource, Item4 %>"></asp:Label>
            <asp:TextBox ID="Item4" runat="server" SkinID="MiddleTextBox"></asp:TextBox><br />
          </td>
        </tr>
      </table>
      <asp:Label ID="LabelNote" runat="server" Text="<%$ Resources:Resource, Note %>"></asp:Label>
      <asp:TextBox ID="Note" runat="server" Width="600px" Height="60px" TextMode="MultiLine"></asp:TextBox><br />

    </ContentTemplate>
    </cc1:TabPanel>

    <cc1:TabPanel ID="TabPanelDepartments" runat="server" HeaderText="<%$ Resources:Resource, Departments %>">
    <ContentTemplate>
    <asp:UpdatePanel ID="UpdatePanelDepartments" runat="server">
    <ContentTemplate>
      <table>
        <tr>
          <td style="width: 100px">
            <asp:ObjectDataSource ID="ObjectDataSourceUserDepartments" runat="server" SelectMethod="GetDepartments2" TypeName="GLOBAL">
              <SelectParameters>
                <asp:QueryStringParameter DefaultValue="0" Name="USER_ID" QueryStringField="ID" Type="Int32" />
                <asp:Parameter DefaultValue="1" Name="nMember" />
              </SelectParameters>
            </asp:ObjectDataSource>
            <asp:Label ID="LabelMembers" runat="server" Text="<%$ Resources:Resource, Departments %>" SkinID="LeftLabel"></asp:Label><br />

            <asp:GridView ID="GridView_UserDepartments" runat="server" PageSize="15" AutoGenerateColumns="False" DataKeyNames="DEPARTMENT_ID" ShowFooter="True" DataSourceID="ObjectDataSourceUserDepartments" AllowPaging="True" AllowSorting="True" OnRowDataBound="GridView_UserDepartments_RowDataBound">
              <Columns>
                <asp:TemplateField HeaderText="<%$ Resources:Resource, Name %>" SortExpression="DEPARTMENT_NAME">
                  <ItemTemplate><a id="PageLink" runat="server" href='<%# "DepartmentPage.aspx?ID=" + DataBinder.Eval(Container.DataItem, "DEPARTMENT_ID") %>'><%# HttpUtility.HtmlEncode(Convert.ToString(DataBinder.Eval(Container.DataItem, "DEPARTMENT_NAME"))) %></a></ItemTemplate>
                </asp:TemplateField>
                <asp:TemplateField HeaderText="<%$ Resources:Resource, Description %>" SortExpression="DEPARTMENT_DESCRIPTION">
                  <ItemTemplate><%# HttpUtility.HtmlEncode(Convert.ToString(DataBinder.Eval(Container.DataItem, "DEPARTMENT_DESCRIPTION"))) %></ItemTemplate>
                </asp:TemplateField>
                <asp:TemplateField HeaderText="<%$ Resources:Resource, Leader %>">
                  <ItemTemplate><%# GLOBAL.GetDepartmentLeaders(Convert.ToInt32(DataBinder.Eval(Container.DataItem, "DEPARTMENT_ID")), Convert.ToInt32(DataBinder.Eval(Container.DataItem, "LEADERSCOUNT"))) %></ItemTemplate>
                </asp:TemplateField>
                <asp:TemplateField HeaderText="<%$ Resources:Resource, Users %>" SortExpression="USERS">
                  <ItemTemplate><%# HttpUtility.HtmlEncode(Convert.ToString(DataBinder.Eval(Container.DataItem, "USERS"))) %></ItemTemplate>
                </asp:TemplateField>
                <asp:TemplateField HeaderText="<%$ Resources:Resource, OrgUnit %>" SortExpression="ORGUNIT_NAME">
                  <ItemTemplate><%# HttpUtility.HtmlEncode(Convert.ToString(DataBinder.Eval(Container.DataItem, "ORGUNIT_NAME"))) %></ItemTemplate>
                </asp:TemplateField>
                <asp:TemplateField HeaderText="<%$ Resources:Resource, Select %>">
                  <ItemTemplate><asp:CheckBox ID="chkSelect" runat="server" ToolTip="<%$ Resources:Resource, Select %>" /></ItemTemplate>
                  <FooterTemplate><asp:Label ID="LabelTotal" runat="server" Font-Bold="True" ForeColor="#810000" EnableTheming="false" /></FooterTemplate>
                </asp:TemplateField>
              </Columns>
            </asp:GridView>

          </td>
          <td style="width: 60px;">
            <asp:Button ID="Button_DepartmentAdd" runat="server" Width="50px" Text="<<" OnClick="Button_DepartmentAdd_Click" /><br /><br />
            <asp:Button ID="Button_DepartmentRemove" runat="server" Width="50px" Text=">>" OnClick="Button_DepartmentRemove_Click" /><br />
          </td>
          <td style="width: 100px">
            <asp:ObjectDataSource ID="ObjectDataSourceDepartments2" runat="server" SelectMethod="GetDepartments2" TypeName="GLOBAL">
              <SelectParameters>
                <asp:QueryStringParameter DefaultValue="0" Name="USER_ID" QueryStringField="ID" Type="Int32" />
                <asp:Parameter DefaultValue="0" Name="nMember" />
              </SelectParameters>
            </asp:ObjectDataSource>
            <asp:Label ID="LabelUsers" runat="server" Text="<%$ Resources:Resource, Departments %>" SkinID="LeftLabel"></asp:Label><br />

            <asp:GridView ID="GridView_UserDepartments2" runat="server" PageSize="15" AutoGenerateColumns="False" DataKeyNames="DEPARTMENT_ID" ShowFooter="True" DataSourceID="ObjectDataSourceDepartments2" AllowPaging="True" AllowSorting="True" OnRowDataBound="GridView_UserDepartments2_RowDataBound">
              <Columns>
                <asp:TemplateField HeaderText="<%$ Resources:Resource, Name %>" SortExpression="DEPARTMENT_NAME">
                  <ItemTemplate><a id="PageLink" runat="server" href='<%# "DepartmentPage.aspx?ID=" + DataBinder.Eval(Container.DataItem, "DEPARTMENT_ID") %>'><%# HttpUtility.HtmlEncode(Convert.ToString(DataBinder.Eval(Container.DataItem, "DEPARTMENT_NAME"))) %></a></ItemTemplate>
                </asp:TemplateField>
                <asp:TemplateField HeaderText="<%$ Resources:Resource, Description %>" SortExpression="DEPARTMENT_DESCRIPTION">
                  <ItemTemplate><%# HttpUtility.HtmlEncode(Convert.ToString(DataBinder.Eval(Container.DataItem, "DEPARTMENT_DESCRIPTION"))) %></ItemTemplate>
                </asp:TemplateField>
                <asp:TemplateField HeaderText="<%$ Resources:Resource, Leader %>">
                  <ItemTemplate><%# GLOBAL.GetDepartmentLeaders(Convert.ToInt32(DataBinder.Eval(Container.DataItem, "DEPARTMENT_ID")), Convert.ToInt32(DataBinder.Eval(Container.DataItem, "LEADERSCOUNT"))) %></ItemTemplate>
                </asp:TemplateField>
                <asp:TemplateField HeaderText="<%$ Resources:Resource, Users %>" SortExpression="USERS">
                  <ItemTemplate><%# HttpUtility.HtmlEncode(Convert.ToString(DataBinder.Eval(Container.DataItem, "USERS"))) %></ItemTemplate>
                </asp:TemplateField>
                <asp:TemplateField HeaderText="<%$ Resources:Resource, OrgUnit %>" SortExpression="ORGUNIT_NAME">
                  <ItemTemplate><%# HttpUtility.HtmlEncode(Convert.ToString(DataBinder.Eval(Container.DataItem, "ORGUNIT_NAME"))) %></ItemTemplate>
                </asp:TemplateField>
                <asp:TemplateField HeaderText="<%$ Resources:Resource, Select %>">
                  <ItemTemplate><asp:CheckBox ID="chkSelect" runat="server" ToolTip="<%$ Resources:Resource, Select %>" /></ItemTemplate>
                  <FooterTemplate><asp:Label ID="LabelTotal" runat="server" Font-Bold="True" ForeColor="#810000" EnableTheming="false" /></FooterTemplate>
                </asp:TemplateField>
              </Columns>
            </asp:GridView>
        </tr>
      </table>
    </ContentTemplate>
    </asp:UpdatePanel>
    </ContentTemplate>
    </cc1:TabPanel>

    <cc1:TabPanel ID="TabPanelTeams" runat="server" HeaderText="<%$ Resources:Resource, Teams %>">
    <ContentTemplate>
    <asp:UpdatePanel ID="UpdatePanelTeams" runat="server">
    <ContentTemplate>
      <table>
        <tr>
          <td style="width: 100px">
            <asp:ObjectDataSource ID="ObjectDataSource3" runat="server" SelectMethod="GetTeams2" TypeName="GLOBAL">
              <SelectParameters>
                <asp:QueryStringParameter DefaultValue="0" Name="USER_ID" QueryStringField="ID" Type="Int32" />
                <asp:Parameter DefaultValue="1" Name="nMember" />
              </SelectParameters>
            </asp:ObjectDataSource>
            <asp:Label ID="LabelTeams" runat="server" Text="<%$ Resources:Resource, Teams %>" SkinID="LeftLabel"></asp:Label><br />

            <asp:GridView ID="GridView_UserTeams" runat="server" PageSize="15" AutoGenerateColumns="False" DataKeyNames="TEAM_ID" ShowFooter="True" DataSourceID="ObjectDataSource3" AllowPaging="True" AllowSorting="True" OnRowDataBound="GridView_UserTeams_RowDataBound">
              <Columns>
                <asp:TemplateField HeaderText="<%$ Resources:Resource, Name %>" SortExpression="TEAM_NAME">
                  <ItemTemplate><a id="PageLink" runat="server" href='<%# "TeamPage.aspx?ID=" + DataBinder.Eval(Container.DataItem, "TEAM_ID") %>'><%# HttpUtility.HtmlEncode(Convert.ToString(DataBinder.Eval(Container.DataItem, "TEAM_NAME"))) %></a></ItemTemplate>
                </asp:TemplateField>
                <asp:TemplateField HeaderText="<%$ Resources:Resource, Description %>" SortExpression="TEAM_DESCRIPTION">
                  <ItemTemplate><%# HttpUtility.HtmlEncode(Convert.ToString(DataBinder.Eval(Container.DataItem, "TEAM_DESCRIPTION"))) %></ItemTemplate>
                </asp:TemplateField>
                <asp:TemplateField HeaderText="<%$ Resources:Resource, OrgUnit %>" SortExpression="ORGUNIT_NAME">
                  <ItemTemplate><%# HttpUtility.HtmlEncode(Convert.ToString(DataBinder.Eval(Container.DataItem, "ORGUNIT_NAME"))) %></ItemTemplate>
                </asp:TemplateField>
                <asp:TemplateField HeaderText="<%$ Resources:Resource, Select %>">
                  <ItemTemplate><asp:CheckBox ID="chkSelect" runat="server" ToolTip="<%$ Resources:Resource, Select %>" /></ItemTemplate>
                  <FooterTemplate><asp:Label ID="LabelTotal" runat="server" Font-Bold="True" ForeColor="#810000" EnableTheming="false" /></FooterTemplate>
                </asp:TemplateField>
              </Columns>
            </asp:GridView>

          </td>
          <td style="width: 60px;">
            <asp:Button ID="Button_TeamAdd" runat="server" Width="50px" Text="<<" OnClick="Button_TeamAdd_Click" /><br /><br />
            <asp:Button ID="Button_TeamRemove" runat="server" Width="50px" Text=">>" OnClick="Button_TeamRemove_Click" /><br />
          </td>
          <td style="width: 100px">
            <asp:ObjectDataSource ID="ObjectDataSource4" runat="server" SelectMethod="GetTeams2" TypeName="GLOBAL">
              <SelectParameters>
                <asp:QueryStringParameter DefaultValue="0" Name="USER_ID" QueryStringField="ID" Type="Int32" />
                <asp:Parameter DefaultValue="0" Name="nMember" />
              </SelectParameters>
            </asp:ObjectDataSource>
            <asp:Label ID="LabelTeams2" runat="server" Text="<%$ Resources:Resource, Teams %>" SkinID="LeftLabel"></asp:Label><br />

            <asp:GridView ID="GridView_UserTeams2" runat="server" PageSize="15" AutoGenerateColumns="False" DataKeyNames="TEAM_ID" ShowFooter="True" DataSourceID="ObjectDataSource4" AllowPaging="True" AllowSorting="True" OnRowDataBound="GridView_UserTeams2_RowDataBound">
              <Columns>
                <asp:TemplateField HeaderText="<%$ Resources:Resource, Name %>" SortExpression="TEAM_NAME">
                  <ItemTemplate><a id="PageLink" runat="server" href='<%# "TeamPage.aspx?ID=" + DataBinder.Eval(Container.DataItem, "TEAM_ID") %>'><%# HttpUtility.HtmlEncode(Convert.ToString(DataBinder.Eval(Container.DataItem, "TEAM_NAME"))) %></a></ItemTemplate>
                </asp:TemplateField>
                <asp:TemplateField HeaderText="<%$ Resources:Resource, Description %>" SortExpression="TEAM_DESCRIPTION">
                  <ItemTemplate><%# HttpUtility.HtmlEncode(Convert.ToString(DataBinder.Eval(Container.DataItem, "TEAM_DESCRIPTION"))) %></ItemTemplate>
                </asp:TemplateField>
                <asp:TemplateField HeaderText="<%$ Resources:Resource, OrgUnit %>" SortExpression="ORGUNIT_NAME">
                  <ItemTemplate><%# HttpUtility.HtmlEncode(Convert.ToString(DataBinder.Eval(Container.DataItem, "ORGUNIT_NAME"))) %></ItemTemplate>
                </asp:TemplateField>
                <asp:TemplateField HeaderText="<%$ Resources:Resource, Select %>">
                  <ItemTemplate><asp:CheckBox ID="chkSelect" runat="server" ToolTip="<%$ Resources:Resource, Select %>" /></ItemTemplate>
                  <FooterTemplate><asp:Label ID="LabelTotal" runat="server" Font-Bold="True" ForeColor="#810000" EnableTheming="false" /></FooterTemplate>
                </asp:TemplateField>
              </Columns>
            </asp:GridView>
        </tr>
      </table>
    </ContentTemplate>
    </asp:UpdatePanel>
    </ContentTemplate>
    </cc1:TabPanel>

    <cc1:TabPanel ID="TabPanelComments" runat="server" HeaderText="<%$ Resources:Resource, Comments %>">
    <ContentTemplate>
      <uc8:Comments id="Comments" runat="server" />
    </ContentTemplate>
    </cc1:TabPanel>
    <cc1:TabPanel ID="TabPanelAttachments" runat="server" HeaderText="<%$ Resources:Resource, Attachments %>">
    <ContentTemplate>
      <uc4:Attachments id="Attachments" runat="server" />
    </ContentTemplate>
    </cc1:TabPanel>
    <cc1:TabPanel ID="TabPanelLogging" runat="server" HeaderText="<%$ Resources:Resource, Logging %>">
    <ContentTemplate>
      <uc2:Logging ID="Logging1" runat="server" />
    </ContentTemplate>
    </cc1:TabPanel>
  </cc1:TabContainer>
  <br />
  <asp:Button ID="Button_Save" runat="server" Text="<%$ Resources:Resource, Save %>" OnClientClick="this.disabled=true" UseSubmitBehavior="false" OnClick="Button_Save_Click" />
</asp:Content>
