<%@ Page Language="C#" AutoEventWireup="true" Inherits="helpdesk.helpdesk.Asset_Software_Import" %>
<!DOCTYPE html>
<html>
<head runat="server"><meta charset="utf-8" /><title>导入软件</title><link rel="stylesheet" href="../css/site.css" /></head>
<body>
    <form id="form1" runat="server" enctype="multipart/form-data">
        <h2>从 Excel 导入软件</h2>
        <p>首行为列名: 软件名称, 供应商, 序列号, 类型, 版本, 授权数, 购买日期 ...</p>
        <p><asp:FileUpload ID="f" runat="server" /></p>
        <p><asp:CheckBox ID="cb_del" runat="server" Text="导入前清空现有软件" /></p>
        <p><asp:Button ID="Button1" runat="server" Text="导入" OnClick="Button1_Click" /> <asp:Label ID="lbl_result" runat="server" /></p>
    </form>
</body>
</html>
