<%@ Page Language="C#" MasterPageFile="~/Navigation.master" AutoEventWireup="true" Inherits="ReportKP1" Title="" EnableEventValidation="false" Theme="Basic" ViewStateEncryptionMode="Never" %>
<%@ Register src="ListHeader.ascx" tagname="ListHeader" tagprefix="uc1" %>

<asp:Content ID="Content1" ContentPlaceHolderID="ContentPlaceHolder1" runat="Server">
  <uc1:ListHeader ID="ListHeader1" runat="server" />
  <br />
  <br />
  <asp:DropDownList ID="SystemList" EnableTheming="false" runat="server"></asp:DropDownList><br />
  <asp:DropDownList ID="RoleList" EnableTheming="false" runat="server" AutoPostBack="true"></asp:DropDownList><br />
  <asp:CascadingDropDown ID="CascadingDropDownSystemList" runat="server" 
    TargetControlID="SystemList" Category="KP_System" PromptText=" " 
    ServicePath="CddService.asmx" ServiceMethod="KP_GetSystems" 
    LoadingText='<%# Convert.ToString(GetGlobalResourceObject("Resource","LoadingItems")) %>'></asp:CascadingDropDown>
  <asp:CascadingDropDown ID="CascadingDropDownRoleList" runat="server" 
    TargetControlID="RoleList" ParentControlID="SystemList" 
    Category="KP_Role" PromptText=" " ServicePath="CddService.asmx" 
    ServiceMethod="KP_GetRoles" LoadingText='<%# Convert.ToString(GetGlobalResourceObject("Resource","LoadingItems")) %>'></asp:CascadingDropDown>

  <br />
  <asp:ListBox ID="RoleList2" runat="server" SelectionMode="Multiple" 
    Height="200px"></asp:ListBox>
  <asp:Button ID="Button_OK" runat="server" Text="OK" onclick="Button_OK_Click" />
  <asp:Button ID="Button_Export" runat="server" 
    Text='<%# Convert.ToString(GetGlobalResourceObject("Resource","Export")) %>' 
    style="width: 56px" onclick="Button_Export_Click" />
  <br />

  <asp:ObjectDataSource ID="ObjectDataSource1" runat="server" 
    SelectMethod="KP_GetRoleUsers2" TypeName="GLOBAL" 
    onselecting="ObjectDataSource1_Selecting"></asp:ObjectDataSource>
  <asp:UpdatePanel ID="UpdatePanel1" runat="server">
    <ContentTemplate>
    
    <asp:GridView ID="GridView1" runat="server" AutoGenerateColumns="False" 
      DataKeyNames="USER_ID" DataSourceID="ObjectDataSource1" ShowFooter="True" 
      AllowPaging="True" AllowSorting="True">
      <Columns>
        <asp:TemplateField HeaderText="<%$ Resources:Resource, Name %>" 
          SortExpression="NAME1">
          <ItemTemplate>
            <%# DataBinder.Eval(Container.DataItem, "NAME1") %>
          </ItemTemplate>
        </asp:TemplateField>
        <asp:TemplateField HeaderText="<%$ Resources:Resource, Username %>" 
          SortExpression="USER_USERNAME">
          <ItemTemplate>
            <%# DataBinder.Eval(Container.DataItem, "USER_USERNAME") %>
          </ItemTemplate>
        </asp:TemplateField>
        <asp:TemplateField HeaderText="<%$ Resources:Resource, User %>" SortExpression="USER1">
          <ItemTemplate>
            <%# DataBinder.Eval(Container.DataItem, "USER1") %>
          </ItemTemplate>
        </asp:TemplateField>
        <asp:TemplateField HeaderText="Čtení" SortExpression="READ1">
          <ItemTemplate>
            <%# GetYesNoString(DataBinder.Eval(Container.DataItem, "READ1")) %>
          </ItemTemplate>
        </asp:TemplateField>
        <asp:TemplateField HeaderText="Zápis" SortExpression="WRITE1">
          <ItemTemplate>
            <%# GetYesNoString(DataBinder.Eval(Container.DataItem, "WRITE1")) %>
          </ItemTemplate>
        </asp:TemplateField>
        <asp:TemplateField HeaderText="Číslo požadavku" SortExpression="CISLO1">
          <ItemTemplate>
            <%# DataBinder.Eval(Container.DataItem, "CISLO1") %>
          </ItemTemplate>
        </asp:TemplateField>
        <asp:TemplateField HeaderText="<%$ Resources:Resource, Date %>" SortExpression="DATUM1">
          <ItemTemplate>
            <%# GLOBAL.GetObjectDate(DataBinder.Eval(Container.DataItem, "DATUM1")) %>
          </ItemTemplate>
        </asp:TemplateField>
      </Columns>
    </asp:GridView>
    
  </ContentTemplate>
    <Triggers>
      <asp:AsyncPostBackTrigger ControlID="RoleList" EventName="SelectedIndexChanged" />
    </Triggers>
  </asp:UpdatePanel>
  <asp:UpdateProgress ID="UpdateProgress1" runat="server" DisplayAfter="1">
    <ProgressTemplate>
      <asp:Image ID="ProgressImage" runat="server" 
        ImageUrl="~/images/ProgressIndicator.gif" />
    </ProgressTemplate>
  </asp:UpdateProgress> 
</asp:Content>
