<%@ Control Language="C#" AutoEventWireup="true" CodeFile="ListHeader.ascx.cs" Inherits="ListHeader" %>
<asp:UpdatePanel ID="UpdatePanel1" runat="server">
  <ContentTemplate>
  <asp:Label ID="Label_ListHeader" runat="server" Text=""></asp:Label><asp:Label 
      ID="Label_ListHeaderMinor" runat="server" Text=""></asp:Label><br />
  </ContentTemplate>
</asp:UpdatePanel>
