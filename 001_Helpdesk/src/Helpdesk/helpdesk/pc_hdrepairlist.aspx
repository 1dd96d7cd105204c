<%@ Page Language="C#" AutoEventWireup="true" Inherits="Helpdesk.Helpdesk.pc_hdrepairlist" %>
<!DOCTYPE html>
<html>
<head runat="server"><meta charset="utf-8" /><title>维修记录</title><link rel="stylesheet" href="../css/site.css" /></head>
<body>
    <form id="form1" runat="server">
    <h2>维修记录</h2>
    <asp:GridView ID="gv_list" runat="server" DataSourceID="SqlDataSource1" AutoGenerateColumns="false" CssClass="list">
        <Columns>
            <asp:BoundField DataField="opdate" HeaderText="日期" />
            <asp:BoundField DataField="assettype" HeaderText="类型" />
            <asp:BoundField DataField="assetname" HeaderText="设备" />
            <asp:BoundField DataField="repairmethod" HeaderText="处理" />
            <asp:BoundField DataField="note" HeaderText="备注" />
            <asp:BoundField DataField="opuser" HeaderText="操作人" />
        </Columns>
        <EmptyDataTemplate>没有维修记录</EmptyDataTemplate>
    </asp:GridView>
    <asp:SqlDataSource ID="SqlDataSource1" runat="server" ConnectionString="<%$ ConnectionStrings:helpdesk_enterpriseConnectionString %>" ProviderName="System.Data.SqlClient"
        SelectCommand="select * from helpdesk_repairlist order by id desc" />
    </form>
</body>
</html>
