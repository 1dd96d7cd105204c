<%@ Page Language="C#" AutoEventWireup="true" Inherits="Portal.Survery.CoinAndText" %>
<!DOCTYPE html>
<html>
<head runat="server">
    <meta charset="utf-8" />
    <title>评分与说明</title>
</head>
<body>
    <form id="form1" runat="server">
        <table class="form">
            <tr><td>分值</td><td><asp:DropDownList ID="coin" runat="server">
                <asp:ListItem Value="0.00">0</asp:ListItem>
                <asp:ListItem Value="1.00">1</asp:ListItem>
                <asp:ListItem Value="2.00">2</asp:ListItem>
                <asp:ListItem Value="3.00">3</asp:ListItem>
                <asp:ListItem Value="5.00">5</asp:ListItem>
                <asp:ListItem Value="10.00">10</asp:ListItem>
            </asp:DropDownList></td></tr>
            <tr><td>差</td><td><asp:TextBox ID="bad" runat="server" /></td></tr>
            <tr><td>中</td><td><asp:TextBox ID="mid" runat="server" /></td></tr>
            <tr><td>好</td><td><asp:TextBox ID="good" runat="server" /></td></tr>
        </table>
        <asp:Button ID="Button1" runat="server" Text="保存" OnClick="Button1_Click" />
    </form>
</body>
</html>
