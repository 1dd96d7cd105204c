<%@ Page Language="C#" AutoEventWireup="true"  MasterPageFile="~/Navigation.master"
    Inherits="DepartmentPage"
    EnableEventValidation="false" Theme="Basic" ViewStateEncryptionMode="Never" %>

<%@ Register Assembly="ClassicWeb" Namespace="AjaxControlToolkit" TagPrefix="ajaxToolkit" %>
<%@ Register TagPrefix="uc1" TagName="ListHeader" Src="ListHeader.ascx" %>
<%@ Register TagPrefix="uc1" TagName="Comments" Src="Comments.ascx" %>
<%@ Register TagPrefix="uc1" TagName="ListFilter" Src="ListFilter.ascx" %>
<asp:Content ID="Content1" ContentPlaceHolderID="ContentPlaceHolder1" runat="server">
  <uc1:ListHeader id="ListHeader1" runat="server">
  </uc1:ListHeader>
  <asp:Label ID="Label1" runat="server" EnableTheming="false" ForeColor="Red" Text="Label" Visible="false"></asp:Label><br />
  <ajaxToolkit:TabContainer ID="TabContainer1" runat="server">
    <ajaxToolkit:TabPanel ID="TabPanelDepartment" runat="server" HeaderText="<%$ Resources:Resource, Department %>">
      <ContentTemplate>
      <asp:Label ID="LabelName" runat="server" Text="<%$ Resources:Resource, Name %>"></asp:Label>
      <asp:TextBox ID="Name" runat="server"></asp:TextBox><br />
      <asp:Label ID="LabelDescription" runat="server" Text="<%$ Resources:Resource, Description %>"></asp:Label>
      <asp:TextBox ID="Description" runat="server" Height="100px" 
        TextMode="MultiLine" Width="400px"></asp:TextBox><br />
      <asp:Label ID="LabelEmail" runat="server" Text="<%$ Resources:Resource, Email %>"></asp:Label>
      <asp:TextBox ID="Email" runat="server"></asp:TextBox><br />
      <asp:Label ID="LabelNumber" runat="server" Text="<%$ Resources:Resource, Number %>"></asp:Label>
      <asp:TextBox ID="Number" runat="server"></asp:TextBox><br />
      <asp:Label ID="LabelOrgUnit" runat="server" Text="<%$ Resources:Resource, OrgUnit %>"></asp:Label>&nbsp;<asp:DropDownList 
        ID="OrgUnitList" runat="server">
      </asp:DropDownList><br />
      <asp:Label ID="Label" runat="server" Visible="False" Text="Leader:"></asp:Label>&nbsp;
      <asp:DropDownList ID="LeaderList" runat="server" Visible="False">
      </asp:DropDownList><br />
    </ContentTemplate>
    </ajaxToolkit:TabPanel>
    <ajaxToolkit:TabPanel ID="TabPanelMembers" runat="server" HeaderText="<%$ Resources:Resource, Members %>">
      <ContentTemplate>

    <asp:UpdatePanel ID="UpdatePanel1" runat="server">
      <ContentTemplate>
    <uc1:ListFilter id="ListFilter" runat="server">
    </uc1:ListFilter>
      <table>
        <tr>
          <td style="width: 100px">
            <asp:ObjectDataSource ID="ObjectDataSource1" runat="server" 
              TypeName="GLOBAL" SelectMethod="GetDepartmentUsers">
              <SelectParameters>
                <asp:QueryStringParameter DefaultValue="0" type="int32" 
                  QueryStringField="ID" Name="DEPARTMENT_ID" />
              </SelectParameters>
            </asp:ObjectDataSource>
            <asp:Label ID="LabelMembers" runat="server" 
              Text="<%$ Resources:Resource, Members %>" SkinID="LeftLabel">
            </asp:Label><br />

            <asp:GridView ID="GridView_Members" runat="server" PageSize="15" 
              AutoGenerateColumns="False" DataKeyNames="USER_ID" 
              ShowFooter="True" 
              DataSourceID="ObjectDataSource1" AllowPaging="True" AllowSorting="True" 
              onrowdatabound="GridView_Members_RowDataBound">
              <Columns>
                <asp:TemplateField HeaderText="<%$ Resources:Resource, Username %>" SortExpression="USER_USERNAME">
                  <ItemTemplate>
                    <a id="UserPageLink" runat="server" href='<%#Convert.ToString("UserPage.aspx?ID=" + Eval("USER_ID")) %>'><%#Eval("USER_USERNAME")%></a>
                  </ItemTemplate>
                </asp:TemplateField>
                <asp:TemplateField HeaderText="<%$ Resources:Resource, Firstname %>" SortExpression="USER_NAME">
                  <ItemTemplate>
                    <%#Eval("USER_NAME")%> 
                  </ItemTemplate>
                </asp:TemplateField>
                <asp:TemplateField HeaderText="<%$ Resources:Resource, Surname %>" SortExpression="USER_SURNAME">
                  <ItemTemplate>
                    <%#Eval("USER_SURNAME")%> 
                  </ItemTemplate>
                </asp:TemplateField>
                <asp:TemplateField HeaderText="<%$ Resources:Resource, Email %>" SortExpression="USER_EMAIL">
                  <ItemTemplate>
  			          <a id="UserEmailLink" runat="server" href='<%#Convert.ToString("mailto:" + Eval("USER_EMAIL")) %>'><%#Eval("USER_EMAIL")%></a>
                </ItemTemplate>
              </asp:TemplateField>
              <asp:TemplateField HeaderText="<%$ Resources:Resource, Leader %>" SortExpression="DEPARTMENTMEMBER_FLAGS">
                <ItemTemplate>
                  <%#(Convert.ToBoolean(GLOBAL.GetObjectInt(Eval("DEPARTMENTMEMBER_FLAGS")) & 1) ? Resources.Resource.Yes : Resources.Resource.No)%>
                </ItemTemplate>
              </asp:TemplateField>
              <asp:TemplateField HeaderText="<%$ Resources:Resource, Select %>">
                <ItemTemplate>
                  <asp:CheckBox id="chkSelect" runat="server" 
                    ToolTip="<%$ Resources:Resource, Select %>" />
                </ItemTemplate>
				        <FooterTemplate><asp:Label id="LabelTotal" runat="server" Font-Bold="True" ForeColor="#810000" EnableTheming="false"></asp:Label></FooterTemplate>
              </asp:TemplateField>
            </Columns>
          </asp:GridView>

            <asp:CheckBox ID="CheckBox_Leader" runat="server" AutoPostBack="True" 
            oncheckedchanged="CheckBox_Leader_CheckedChanged" 
            Text="<%$ Resources:Resource, Leader %>" />

          </td>
          <td style="width: 60px;">
            <asp:Button ID="Button_Add" runat="server" Text="<<" Width="50px" 
              onclick="Button_Add_Click" /><br /><br />
            <asp:Button ID="Button_Remove" runat="server" Text=">>" Width="50px" 
              onclick="Button_Remove_Click" /><br />
          </td>
          <td style="width: 100px">
            <asp:ObjectDataSource ID="ObjectDataSource2" runat="server" 
              TypeName="GLOBAL" SelectMethod="GetNonDepartmentUsers">
              <SelectParameters>
                <asp:QueryStringParameter DefaultValue="0" type="int32" 
                  QueryStringField="ID" Name="DEPARTMENT_ID" />
              </SelectParameters>
            </asp:ObjectDataSource>
            <asp:Label ID="LabelUsers" runat="server" 
              Text="<%$ Resources:Resource, Users %>" SkinID="LeftLabel">
            </asp:Label><br />

            <asp:GridView ID="GridView_NonMembers" runat="server" PageSize="15" 
              AutoGenerateColumns="False" DataKeyNames="USER_ID" 
              ShowFooter="True" 
              DataSourceID="ObjectDataSource2" AllowPaging="True" AllowSorting="True" 
              onrowdatabound="GridView_NonMembers_RowDataBound">
              <Columns>
                <asp:TemplateField HeaderText="<%$ Resources:Resource, Username %>" SortExpression="USER_USERNAME">
                  <ItemTemplate>
                    <a id="UserPageLink" runat="server" href='<%#Convert.ToString("UserPage.aspx?ID=" + Eval("USER_ID")) %>'><%#Eval("USER_USERNAME")%></a>
                  </ItemTemplate>
                </asp:TemplateField>
                <asp:TemplateField HeaderText="<%$ Resources:Resource, Firstname %>" SortExpression="USER_NAME">
                  <ItemTemplate>
                    <%#Eval("USER_NAME")%> 
                  </ItemTemplate>
                </asp:TemplateField>
                <asp:TemplateField HeaderText="<%$ Resources:Resource, Surname %>" SortExpression="USER_SURNAME">
                  <ItemTemplate>
                    <%#Eval("USER_SURNAME")%> 
                  </ItemTemplate>
                </asp:TemplateField>
                <asp:TemplateField HeaderText="<%$ Resources:Resource, Email %>" SortExpression="USER_EMAIL">
                  <ItemTemplate>
  			          <a id="UserEmailLink" runat="server" href='<%#Convert.ToString("mailto:" + Eval("USER_EMAIL")) %>'><%#Eval("USER_EMAIL")%></a>
                </ItemTemplate>
              </asp:TemplateField>
              <asp:TemplateField HeaderText="<%$ Resources:Resource, Select %>">
                <ItemTemplate>
                  <asp:CheckBox id="chkSelect" runat="server" 
                    ToolTip="<%$ Resources:Resource, Select %>" />
                </ItemTemplate>
<FooterTemplate><asp:Label id="LabelTotal" runat="server" Font-Bold="True" ForeColor="#810000" EnableTheming="false"></asp:Label></FooterTemplate>
              </asp:TemplateField>
            </Columns>
          </asp:GridView>
        </tr>
      </table>
    </ContentTemplate>
    </asp:UpdatePanel>
    </ContentTemplate>
    </ajaxToolkit:TabPanel>
    <ajaxToolkit:TabPanel ID="TabPanelComments" runat="server" HeaderText="<%$ Resources:Resource, Comments %>">
      <ContentTemplate>
      <uc1:Comments id="Comments" runat="server">
      </uc1:Comments>
    </ContentTemplate>
    </ajaxToolkit:TabPanel>
  </ajaxToolkit:TabContainer>
  <br />
  <asp:Button ID="Button_Save" runat="server" 
            Text="<%$ Resources:Resource, Save %>" OnClick="Button_Save_Click" 
            OnClientClick="this.disabled=true" UseSubmitBehavior="False" /><br />
  <br />
</asp:Content>
