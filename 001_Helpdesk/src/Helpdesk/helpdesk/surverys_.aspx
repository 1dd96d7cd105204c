<%@ Page Language="C#" MasterPageFile="Helpdesk.Master" AutoEventWireup="true" Inherits="Helpdesk.Helpdesk.surverys_" Title="调查" %>
<asp:Content ID="Content1" ContentPlaceHolderID="ContentPlaceHolder1" runat="server">
    <table width="100%">
        <tr>
            <td valign="top" style="width:200px">
                <a href="Survery.aspx" target="themain">全部调查</a>
                <asp:TreeView ID="tv_nav" runat="server" />
            </td>
            <td valign="top"><iframe name="themain" src="Survery.aspx" style="width:100%;height:640px;border:0"></iframe></td>
        </tr>
    </table>
</asp:Content>
