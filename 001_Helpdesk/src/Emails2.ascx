<%@ Control Language="C#" AutoEventWireup="true" Inherits="Emails2" %>
<%@ Register Assembly="ClassicWeb" Namespace="FredCK.FCKeditorV2" TagPrefix="FCKeditorV2" %>
<asp:ObjectDataSource ID="ObjectDataSource2" runat="server" SelectMethod="GetEmails" TypeName="GLOBAL" DeleteMethod="DeleteEmail">
  <DeleteParameters>
    <asp:Parameter Name="EMAIL_ID" Type="Int32" />
  </DeleteParameters>
</asp:ObjectDataSource>

  <asp:DataList ID="DataListEmails2" runat="server" DataKeyField="EMAIL_ID" DataSourceID="ObjectDataSource2" RepeatLayout="Flow">
  <ItemTemplate>
    <br />
    <asp:Label ID="LabelBody" runat="server" Text="<%$ Resources:Resource, Body %>"></asp:Label>&nbsp;<br />
    <FCKeditorV2:FCKeditor ID="Body" runat="server" Width="600px" BasePath="~/FCKeditor/" ToolbarSet="Basic" Value='<%# GLOBAL.GetObjectDataText(Eval("EMAIL_BODY")) %>' />
    <br />
    <hr noshade>
  </ItemTemplate>
  </asp:DataList>
