<%@ Page Language="C#" MasterPageFile="~/Navigation.master" AutoEventWireup="true" Inherits="TemplateList2" EnableEventValidation="false" Theme="Basic" ViewStateEncryptionMode="Never" Debug="true" %>
<%@ Register Src="ListHeader.ascx" TagName="ListHeader" TagPrefix="uc1" %>
<%@ Register Assembly="ClassicWeb" Namespace="FredCK.FCKeditorV2" TagPrefix="FCKeditorV2" %>
<asp:Content ID="Content1" ContentPlaceHolderID="ContentPlaceHolder1" runat="Server">
  <uc1:ListHeader ID="ListHeader1" runat="server" />
  <asp:Label ID="Label1" runat="server" EnableTheming="False" ForeColor="Red" Visible="False"></asp:Label>

  <asp:ObjectDataSource ID="ObjectDataSource1" runat="server" SelectMethod="GetTemplateList" TypeName="GLOBAL" DeleteMethod="DeleteTemplate">
    <DeleteParameters>
      <asp:Parameter Name="TEMPLATE_ID" Type="Int32" />
    </DeleteParameters>
  </asp:ObjectDataSource>

  <asp:DataList ID="DataListTemplates2" runat="server" DataKeyField="TEMPLATE_ID" DataSourceID="ObjectDataSource1" RepeatLayout="Flow">
    <ItemTemplate>
    <br />
    <asp:Label ID="LabelName" runat="server" Text="<%$ Resources:Resource, Name %>"></asp:Label>
    <asp:TextBox ID="Name" runat="server" Text='<%# DataBinder.Eval(Container.DataItem, "TEMPLATE_NAME") %>'></asp:TextBox>
    <br />
    <asp:Label ID="LabelDescription" runat="server" Text="<%$ Resources:Resource, Description %>"></asp:Label>
    <asp:TextBox ID="Description" runat="server" Text='<%# DataBinder.Eval(Container.DataItem, "TEMPLATE_DESCRIPTION") %>'></asp:TextBox>
    <br />
    <asp:Label ID="LabelSubject" runat="server" Text="<%$ Resources:Resource, Subject %>"></asp:Label>
    <asp:TextBox ID="Subject" runat="server" Text='<%# DataBinder.Eval(Container.DataItem, "TEMPLATE_SUBJECT") %>'></asp:TextBox>
    <br />
    <asp:Label ID="LabelBody" runat="server" Text="<%$ Resources:Resource, Body %>"></asp:Label>&nbsp;<br />
    <FCKeditorV2:FCKeditor ID="Body" runat="server" BasePath="~/FCKeditor/" ToolbarSet="Basic" Value='<%# GLOBAL.GetObjectDataText(DataBinder.Eval(Container.DataItem, "TEMPLATE_BODY")) %>'></FCKeditorV2:FCKeditor>
    <br />
    <asp:CheckBox ID="chkSelect" runat="server" Text="<%$ Resources:Resource, Save %>" /><br />
    <hr noshade>
  </ItemTemplate>
  </asp:DataList>
  <br />
  <asp:Button ID="Button_Save" runat="server" OnClientClick="this.disabled=true" UseSubmitBehavior="False" Text="<%$ Resources:Resource, Save %>" OnClick="Button_Save_Click" />
  <br />
</asp:Content>
