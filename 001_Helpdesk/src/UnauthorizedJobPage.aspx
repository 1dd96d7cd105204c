<%@ Page Language="C#" MasterPageFile="~/Navigation.master" AutoEventWireup="true" Inherits="BasePage" Theme="Basic" ViewStateEncryptionMode="Never" %>
<asp:Content ID="Content1" ContentPlaceHolderID="ContentPlaceHolder1" runat="Server">
  <asp:Label ID="Label1" runat="server" EnableTheming="False" ForeColor="Red" Text="<%$ Resources:Resource, NotAuthorized %>"></asp:Label>
</asp:Content>
