<%@ Page Language="C#" AutoEventWireup="true" Inherits="Helpdesk.Helpdesk.pc_login_scan_hardware" %>
<!DOCTYPE html>
<html>
<head runat="server"><meta charset="utf-8" /><title>登录扫描</title><link rel="stylesheet" href="../css/site.css" /></head>
<body>
    <form id="form1" runat="server">
    <h2>登录扫描的硬件</h2>
    <asp:GridView ID="gv_list" runat="server" DataSourceID="SqlDataSource1" AutoGenerateColumns="false" CssClass="list" AllowPaging="true" PageSize="30">
        <Columns>
            <asp:TemplateField><ItemTemplate><input type="checkbox" name="ids" value="<%# Eval("id") %>" /></ItemTemplate></asp:TemplateField>
            <asp:BoundField DataField="pcname" HeaderText="计算机名" />
            <asp:BoundField DataField="loginname" HeaderText="登录名" />
            <asp:BoundField DataField="ip" HeaderText="IP" />
            <asp:BoundField DataField="processor" HeaderText="CPU" />
            <asp:BoundField DataField="os_caption" HeaderText="系统" />
            <asp:BoundField DataField="bios_serialnumber" HeaderText="序列号" />
        </Columns>
        <EmptyDataTemplate>没有扫描数据</EmptyDataTemplate>
    </asp:GridView>
    <p><label><input type="checkbox" name="isname" value="1" /> 同时更新使用人</label>
        <input type="submit" name="btn_import" value="导入PC列表" formaction="ajax_pc/AssetPcAjax_4.aspx" /></p>
    <asp:SqlDataSource ID="SqlDataSource1" runat="server" ConnectionString="<%$ ConnectionStrings:helpdesk_enterpriseConnectionString %>" ProviderName="System.Data.SqlClient"
        SelectCommand="select * from helpdesk_loginscan_hardware order by id desc" />
    </form>
</body>
</html>
