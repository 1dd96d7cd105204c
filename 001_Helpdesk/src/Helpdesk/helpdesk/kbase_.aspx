<%@ Page Language="C#" MasterPageFile="Helpdesk.Master" AutoEventWireup="true" Inherits="Helpdesk.Helpdesk.kbase_" Title="知识库" %>
<asp:Content ID="Content1" ContentPlaceHolderID="ContentPlaceHolder1" runat="server">
    <table width="100%">
        <tr>
            <td valign="top" style="width:220px">
                <h3>知识分类</h3>
                <asp:TreeView ID="tv_nav" runat="server" ExpandDepth="1" />
                <asp:Panel ID="pnl_support" runat="server">
                    <h3>维护</h3>
                    <a href="kbasemgr.aspx" target="themain">知识管理</a><br />
                    <a href="kbase_catlist.aspx" target="themain">知识分类</a><br />
                    <a href="searchlist.aspx" target="themain">搜索统计</a>
                </asp:Panel>
            </td>
            <td valign="top">
                <iframe name="themain" src="Kbase_list.aspx" style="width:100%;height:640px;border:0"></iframe>
            </td>
        </tr>
    </table>
</asp:Content>
