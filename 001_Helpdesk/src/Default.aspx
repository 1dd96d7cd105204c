<%@ Page Language="C#" MasterPageFile="~/Navigation.master" AutoEventWireup="true" Inherits="_Default" Title="SelriRo Helpdesk" EnableEventValidation="false" Theme="Basic" ViewStateEncryptionMode="Never" %>
<%@ Register Src="ListHeader.ascx" TagName="ListHeader" TagPrefix="uc1" %>
<%@ Register Src="News.ascx" TagName="News" TagPrefix="uc2" %>
<asp:Content ID="Content1" ContentPlaceHolderID="ContentPlaceHolder1" runat="Server">
  <asp:Label ID="Label1" runat="server" EnableTheming="False" ForeColor="Red" Visible="False"></asp:Label><br />
  <uc1:ListHeader ID="ListHeaderNews" runat="server" /><br />
  <uc2:News ID="News" runat="server" />
  <br />

  <uc1:ListHeader ID="ListHeaderOnlineUsers" runat="server" /><br />
  <asp:Table ID="Table_OnlineUsers" runat="server">
    <asp:TableRow ID="Header2" runat="server">
      <asp:TableCell ID="Image" runat="server"></asp:TableCell>
      <asp:TableCell ID="Username" runat="server" Font-Bold="True"></asp:TableCell>
      <asp:TableCell ID="Time" runat="server" Font-Bold="True"></asp:TableCell>
    </asp:TableRow>
  </asp:Table>

</asp:Content>
