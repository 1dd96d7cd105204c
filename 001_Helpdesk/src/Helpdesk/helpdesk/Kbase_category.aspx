<%@ Page Language="C#" MasterPageFile="kbase.master" AutoEventWireup="true" Inherits="Helpdesk.Helpdesk.Kbase_category" Title="知识分类" %>
<asp:Content ID="Content1" ContentPlaceHolderID="ContentPlaceHolder1" runat="server">
    <h3>知识分类</h3>
    <table class="form">
        <tr><td>名称</td><td><asp:TextBox ID="catname" runat="server" Width="300" /></td></tr>
        <tr><td>上级分类</td><td><asp:DropDownList ID="parentid" runat="server" /></td></tr>
        <tr><td>排序</td><td><asp:TextBox ID="orderid" runat="server" Width="60" /></td></tr>
        <tr><td>权限</td><td><asp:TextBox ID="note" runat="server" Width="300" /> 可阅读的角色, 每个以 ; 结尾, 如 supporter;manager; 所有角色: all roles;</td></tr>
    </table>
    <asp:Button ID="btn_save" runat="server" Text="保存" OnClick="btn_save_Click" />
    <a href="kbase_catlist.aspx">返回</a>
</asp:Content>
