<%@ Page Language="C#" AutoEventWireup="true" Inherits="Helpdesk.Helpdesk.searchlist" %>
<!DOCTYPE html>
<html>
<head runat="server">
    <meta charset="utf-8" />
    <title>搜索统计</title>
    <link rel="stylesheet" href="../css/site.css" />
</head>
<body>
    <form id="form1" runat="server">
    <div class="main">
        <div class="col">
            <h3>热门搜索</h3>
            <ul>
                <asp:Repeater ID="rpt_hot" runat="server">
                    <ItemTemplate><li><a href="searchresult.aspx?key=<%# HttpUtility.UrlEncode(Eval("keyword").ToString()) %>"><%# HttpUtility.HtmlEncode(Eval("keyword").ToString()) %></a> (<%# Eval("count") %>)</li></ItemTemplate>
                </asp:Repeater>
            </ul>
        </div>
        <div class="col">
            <h3>最多阅读</h3>
            <ul>
                <asp:Repeater ID="rpt_click" runat="server">
                    <ItemTemplate><li><a href="viewkbase.aspx?id=<%# Eval("id") %>"><%# HttpUtility.HtmlEncode(Eval("title").ToString()) %></a> (<%# Eval("click") %>)</li></ItemTemplate>
                </asp:Repeater>
            </ul>
            <h3>最有帮助</h3>
            <ul>
                <asp:Repeater ID="rpt_good" runat="server">
                    <ItemTemplate><li><a href="viewkbase.aspx?id=<%# Eval("id") %>"><%# HttpUtility.HtmlEncode(Eval("title").ToString()) %></a> (<%# Eval("good") %>)</li></ItemTemplate>
                </asp:Repeater>
            </ul>
        </div>
    </div>
    </form>
</body>
</html>
