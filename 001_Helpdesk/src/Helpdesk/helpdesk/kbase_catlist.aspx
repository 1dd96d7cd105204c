<%@ Page Language="C#" MasterPageFile="kbase.master" AutoEventWireup="true" Inherits="Helpdesk.Helpdesk.kbase_catlist" Title="知识分类" %>
<asp:Content ID="Content1" ContentPlaceHolderID="ContentPlaceHolder1" runat="server">
    <h3>知识分类</h3>
    <asp:TreeView ID="TreeView1" runat="server" ExpandDepth="2" />
</asp:Content>
