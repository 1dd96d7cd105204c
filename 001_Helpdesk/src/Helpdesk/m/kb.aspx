<%@ Page Language="C#" AutoEventWireup="true" Inherits="helpdesk.m.kb" %>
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
        <a href="kb.aspx">知识库</a> | <a href="kb_list.aspx">搜索</a>
        <asp:Label ID="PAGSIZE" runat="server" Text="20" Visible="false" />
        <asp:ListView ID="lv_lists" runat="server">
            <LayoutTemplate><ul class="folders"><li id="itemPlaceholder" runat="server" /></ul></LayoutTemplate>
            <ItemTemplate><li><a href="kb.aspx?id=<%# Eval("id") %>">[<%# HttpUtility.HtmlEncode(Eval("foldername").ToString()) %>]</a></li></ItemTemplate>
        </asp:ListView>
        <ul class="files">
            <asp:Repeater ID="rpt_list" runat="server">
                <ItemTemplate><li><a href="kb_detail.aspx?id=<%# Eval("id") %>"><%# HttpUtility.HtmlEncode(Eval("title").ToString()) %></a></li></ItemTemplate>
            </asp:Repeater>
        </ul>
        <asp:Literal ID="lbl_pagesize" runat="server" />
    </div>
    </form>
</body>
</html>
