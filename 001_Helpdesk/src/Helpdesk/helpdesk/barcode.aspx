<%@ Page Language="C#" AutoEventWireup="true" Inherits="helpdesk.helpdesk.barcode" %>
<!DOCTYPE html>
<html>
<head><meta charset="utf-8" /><title>资产标签</title><link rel="stylesheet" href="../css/site.css" /></head>
<body>
    <form id="form1" runat="server">
    <asp:Repeater ID="dl" runat="server">
        <ItemTemplate>
            <div class="label" style="display:inline-block;border:1px solid #000;margin:6px;padding:6px;text-align:center">
                <img src="qrcoder.aspx?assettag=<%# HttpUtility.UrlEncode(Eval("assettag").ToString()) %>" width="120" height="120" alt="QR" /><br />
                <b><%# HttpUtility.HtmlEncode(Eval("pcname").ToString()) %></b><br />
                <%# HttpUtility.HtmlEncode(Eval("assettag").ToString()) %><br />
                <span class="url"><%# HttpUtility.HtmlEncode(apppath + Eval("pcname")) %></span>
            </div>
        </ItemTemplate>
    </asp:Repeater>
    </form>
</body>
</html>
