<%@ Page Language="C#" AutoEventWireup="true" Inherits="Helpdesk.Helpdesk.searchresult" %>
<%@ Register TagPrefix="cc1" Namespace="SiteUtils" Assembly="CnWeb" %>
<!DOCTYPE html>
<html>
<head id="Head1" runat="server">
    <meta charset="utf-8" />
    <title>搜索结果</title>
    <link rel="stylesheet" href="../css/site.css" />
    <style>.red { color: red; }</style>
</head>
<body>
    <form id="form1" runat="server">
    <div class="main">
        <h3>搜索结果</h3>
        <asp:DataList ID="ds_searchresult" runat="server" Width="100%" OnItemDataBound="ds_searchresult_ItemDataBound">
            <ItemTemplate>
                <div class="kb">
                    <a href="viewkbase.aspx?id=<%# Eval("id") %>"><asp:Label ID="lbl_title" runat="server" /></a>
                    <span class="date"><%# string.Format("{0:yyyy-MM-dd}", Eval("updatedate")) %></span> (<%# Eval("click") %>)
                    <div class="intro"><asp:Label ID="intro" runat="server" /></div>
                </div>
            </ItemTemplate>
        </asp:DataList>
        <cc1:CollectionPager ID="CollectionPager1" runat="server" PageSize="20" />
    </div>
    </form>
</body>
</html>
