<%@ Page Language="C#" AutoEventWireup="true" Inherits="helpdesk.helpdesk.Asset_Scan_Detail" %>
<!DOCTYPE html>
<html>
<head runat="server"><meta charset="utf-8" /><title>扫描明细</title><link rel="stylesheet" href="../css/site.css" /></head>
<body>
    <form id="form1" runat="server">
    <h2>扫描明细</h2>
    <asp:Panel ID="pnl1" runat="server">
    <table class="form">
        <tr><td>计算机名</td><td><asp:TextBox ID="pcname" runat="server" /> 登录名 <asp:TextBox ID="loginname" runat="server" /></td></tr>
        <tr><td>IP</td><td><asp:TextBox ID="ip" runat="server" /> MAC <asp:TextBox ID="mac" runat="server" /></td></tr>
        <tr><td>系统</td><td><asp:TextBox ID="os_caption" runat="server" /> <asp:TextBox ID="os_serialnumber" runat="server" /> <asp:TextBox ID="os_installdate" runat="server" /></td></tr>
        <tr><td>内存</td><td><asp:TextBox ID="os_totalvirtualmemorysize" runat="server" /> 目录 <asp:TextBox ID="os_windowsdirectory" runat="server" /> 64位 <asp:TextBox ID="is64" runat="server" /></td></tr>
        <tr><td>CPU</td><td><asp:TextBox ID="processor" runat="server" /> x <asp:TextBox ID="processorcount" runat="server" /></td></tr>
        <tr><td>磁盘</td><td><asp:TextBox ID="disks" runat="server" /></td></tr>
        <tr><td>BIOS</td><td><asp:TextBox ID="bios_caption" runat="server" /> <asp:TextBox ID="bios_manufacturer" runat="server" /> <asp:TextBox ID="bios_serialnumber" runat="server" />
            <asp:TextBox ID="bios_version" runat="server" /> <asp:TextBox ID="bios_smbiosbiosversion" runat="server" /></td></tr>
        <tr><td>主板</td><td><asp:TextBox ID="board_caption" runat="server" /> <asp:TextBox ID="board_serialnumber" runat="server" /></td></tr>
    </table>
    </asp:Panel>
    </form>
</body>
</html>
