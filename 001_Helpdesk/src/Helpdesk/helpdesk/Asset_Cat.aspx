<%@ Page Language="C#" MasterPageFile="Asset.Master" AutoEventWireup="true" Inherits="helpdesk.helpdesk.Asset_Cat" Title="资产分类" %>
<asp:Content ID="Content1" ContentPlaceHolderID="ContentPlaceHolder2" runat="server">
    <h2>资产分类</h2>
    <asp:HiddenField ID="hf_types" runat="server" />
    <p><a href="Asset_Setting.aspx">列表参数</a></p>
</asp:Content>
