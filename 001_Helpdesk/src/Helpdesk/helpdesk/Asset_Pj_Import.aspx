<%@ Page Language="C#" AutoEventWireup="true" Inherits="helpdesk.helpdesk.Asset_Pj_Import" %>
<!DOCTYPE html>
<html>
<head runat="server"><meta charset="utf-8" /><title>导入配件</title><link rel="stylesheet" href="../css/site.css" /></head>
<body>
    <form id="form1" runat="server" enctype="multipart/form-data">
        <h2>从 Excel 导入配件</h2>
        <p>首行为列名: 配件资产编号, 归属主设备编号, 配件名称, 序列号, 类型, 部门, 状态, 购买日期 ...</p>
        <p><asp:FileUpload ID="FileUpload1" runat="server" /></p>
        <p><asp:CheckBox ID="cb_del" runat="server" Text="导入前清空现有配件" /></p>
        <p><asp:Button ID="Button1" runat="server" Text="导入" OnClick="Button1_Click" /> <asp:Label ID="lbl_result" runat="server" /></p>
    </form>
</body>
</html>
