<%@ Page Language="C#" AutoEventWireup="true" Inherits="Helpdesk.Helpdesk.scanhistory" %>
<%@ Register TagPrefix="cp" Namespace="SiteUtils" Assembly="CnWeb" %>
<!DOCTYPE html>
<html>
<head runat="server"><meta charset="utf-8" /><title>扫描历史</title><link rel="stylesheet" href="../css/site.css" /></head>
<body>
    <form id="form1" runat="server">
    <h2>扫描历史</h2>
    <table class="list"><tr><th>日期</th><th>数量</th></tr>
    <asp:Repeater ID="rpt_list" runat="server"><ItemTemplate><tr><td><%# Eval("scandate") %></td><td><%# Eval("cnt") %></td></tr></ItemTemplate></asp:Repeater>
    </table>
    <cp:CollectionPager ID="cp" runat="server" PageSize="30" QueryStringKey="page" />
    </form>
</body>
</html>
