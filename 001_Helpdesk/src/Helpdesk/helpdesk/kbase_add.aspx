<%@ Page Language="C#" MasterPageFile="kbase.master" AutoEventWireup="true" Inherits="Helpdesk.Helpdesk.kbase_add" Title="添加知识" %>
<asp:Content ID="Content1" ContentPlaceHolderID="ContentPlaceHolder1" runat="server">
    <h3>添加知识</h3>
    <table class="form">
        <tr><td>分类</td><td><asp:DropDownList ID="ddl_cat" runat="server" /></td></tr>
        <tr><td>标题</td><td><asp:TextBox ID="txt_title" runat="server" Width="500" /></td></tr>
        <tr><td>关键字</td><td><asp:TextBox ID="txt_keyword" runat="server" Width="500" /></td></tr>
        <tr><td>摘要</td><td><asp:TextBox ID="txt_intro" runat="server" TextMode="MultiLine" Rows="3" Width="500" /></td></tr>
        <tr><td>内容</td><td><asp:TextBox ID="txt_contents" runat="server" TextMode="MultiLine" Rows="12" Width="500" /></td></tr>
        <tr><td></td><td><asp:Button ID="btn_save" runat="server" Text="保存" OnClick="btn_save_Click" /></td></tr>
    </table>
</asp:Content>
