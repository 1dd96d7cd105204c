<%@ Page Language="C#" AutoEventWireup="true" Inherits="Helpdesk.Helpdesk.survery_help" %>
<!DOCTYPE html>
<html>
<head runat="server">
    <meta charset="utf-8" />
    <title>新建问卷调查</title>
    <link rel="stylesheet" href="../css/site.css" />
</head>
<body>
    <form id="form1" runat="server">
    <div class="main">
        <h3>第一步: 新建问卷调查</h3>
        <table class="form">
            <tr><td>标题</td><td><asp:TextBox ID="title" runat="server" Width="400" /></td></tr>
            <tr><td>说明</td><td><asp:TextBox ID="intro" runat="server" TextMode="MultiLine" Rows="4" Width="400" /></td></tr>
            <tr><td>开始日期</td><td><asp:TextBox ID="begintime" runat="server" /> yyyy-MM-dd, 空: 不限</td></tr>
            <tr><td>截止日期</td><td><asp:TextBox ID="endtime" runat="server" /> yyyy-MM-dd, 空: 不限</td></tr>
            <tr><td></td><td><asp:CheckBox ID="allowmultivote" runat="server" Text="允许重复投票" /></td></tr>
        </table>
        <asp:Button ID="btn_save" runat="server" Text="下一步: 设定问卷题目" OnClick="btn_save_Click" />
    </div>
    </form>
</body>
</html>
