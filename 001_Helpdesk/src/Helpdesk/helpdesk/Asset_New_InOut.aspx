<%@ Page Language="C#" AutoEventWireup="true" Inherits="helpdesk.helpdesk.Asset_New_InOut" %>
<!DOCTYPE html>
<html>
<head runat="server"><meta charset="utf-8" /><title>出入库</title><link rel="stylesheet" href="../css/site.css" /></head>
<body>
    <form id="form1" runat="server">
    <asp:HiddenField ID="hf_pcname" runat="server" />
    <h2>出入库记录</h2>
    <asp:GridView ID="gv_list" runat="server" AutoGenerateColumns="true" CssClass="list"><EmptyDataTemplate>没有记录</EmptyDataTemplate></asp:GridView>
    </form>
</body>
</html>
