<%@ Page Language="C#" AutoEventWireup="true" Inherits="helpdesk.helpdesk.Asset_New_Scan" %>
<!DOCTYPE html>
<html>
<head runat="server"><meta charset="utf-8" /><title>扫描信息</title><link rel="stylesheet" href="../css/site.css" /></head>
<body>
    <form id="form1" runat="server">
    <h2>扫描信息</h2>
    <asp:Panel ID="pnl1" runat="server">
    <table class="form">
        <tr><td>系统</td><td><asp:Label ID="os_name" runat="server" /> <asp:Label ID="os_version" runat="server" /> 安装于 <asp:Label ID="os_installdate" runat="server" /> <asp:Label ID="os_serial" runat="server" /></td></tr>
        <tr><td>内存</td><td><asp:Label ID="os_mem" runat="server" /> 目录 <asp:Label ID="os_windir" runat="server" /></td></tr>
        <tr><td>磁盘</td><td><asp:Label ID="os_disk" runat="server" /> 可用 <asp:Label ID="os_diskfree" runat="server" /></td></tr>
        <tr><td>CPU</td><td><asp:Label ID="cpu_name" runat="server" /> <asp:Label ID="cpu_maker" runat="server" /> x <asp:Label ID="cpu_num" runat="server" /></td></tr>
        <tr><td>整机</td><td><asp:Label ID="cs_maker" runat="server" /> <asp:Label ID="cs_model" runat="server" /></td></tr>
        <tr><td>BIOS</td><td><asp:Label ID="bios_maker" runat="server" /> <asp:Label ID="bios_name" runat="server" /> <asp:Label ID="bios_serial" runat="server" /> <asp:Label ID="bios_smversion" runat="server" /></td></tr>
        <tr><td>主板</td><td><asp:Label ID="board_maker" runat="server" /> <asp:Label ID="board_name" runat="server" /> <asp:Label ID="board_version" runat="server" /> <asp:Label ID="board_serial" runat="server" /></td></tr>
        <tr><td>扫描时间</td><td><asp:Label ID="scandate" runat="server" /></td></tr>
    </table>
    </asp:Panel>
    </form>
</body>
</html>
