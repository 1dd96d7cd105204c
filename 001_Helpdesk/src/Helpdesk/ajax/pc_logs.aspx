<%@ Page Language="C#" AutoEventWireup="true" Inherits="helpdesk.ajax.pc_logs" %>
<!DOCTYPE html>
<html>
<head id="Head1" runat="server"><meta charset="utf-8" /><title>资产日志</title><link rel="stylesheet" href="../css/site.css" /></head>
<body>
    <form id="form1" runat="server">
    <asp:GridView ID="gv_logs" runat="server" AutoGenerateColumns="false" CssClass="list">
        <Columns>
            <asp:BoundField DataField="opdate" HeaderText="时间" />
            <asp:BoundField DataField="pcname" HeaderText="资产" />
            <asp:BoundField DataField="optype" HeaderText="类型" />
            <asp:BoundField DataField="contents" HeaderText="内容" />
            <asp:BoundField DataField="opuser" HeaderText="操作人" />
        </Columns>
        <EmptyDataTemplate>没有日志</EmptyDataTemplate>
    </asp:GridView>
    </form>
</body>
</html>
