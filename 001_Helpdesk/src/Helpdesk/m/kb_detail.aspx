<%@ Page Language="C#" AutoEventWireup="true" Inherits="helpdesk.m.kb_detail" %>
<!DOCTYPE html>
<html>
<head runat="server">
    <meta charset="utf-8" />
    <meta name="viewport" content="width=device-width, initial-scale=1" />
    <title>知识库</title>
    <link rel="stylesheet" href="../css/site.css" />
</head>
<body>
    <form id="form1" runat="server">
    <div class="main">
        <a href="kb.aspx">知识库</a>
        <asp:FormView ID="FormView1" runat="server" Width="100%">
            <ItemTemplate>
                <h3><%# HttpUtility.HtmlEncode(Eval("title").ToString()) %></h3>
                <div class="date"><%# string.Format("{0:yyyy-MM-dd}", Eval("updatedate")) %> 阅读 <%# Eval("click") %></div>
                <div class="intro"><%# HttpUtility.HtmlEncode(Eval("intro").ToString()) %></div>
                <div class="contents"><%# Eval("contents") %></div>
            </ItemTemplate>
        </asp:FormView>
    </div>
    </form>
</body>
</html>
