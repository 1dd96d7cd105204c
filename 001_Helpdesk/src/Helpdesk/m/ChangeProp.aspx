<%@ Page Language="C#" AutoEventWireup="true" Inherits="helpdesk.m.ChangeProp" %>
<!DOCTYPE html>
<html>
<head><meta charset="utf-8" /><meta name="viewport" content="width=device-width, initial-scale=1" /><title>处理</title></head>
<body>
    <form id="form1" runat="server">
        <p>工时 <asp:TextBox ID="txt_hour" runat="server" Width="60" />
            <asp:RequiredFieldValidator ID="idf1" runat="server" ControlToValidate="txt_hour" ErrorMessage="请填写工时" Display="Dynamic" /></p>
        <p>处理方式 <asp:DropDownList ID="ddl_method" runat="server"><asp:ListItem Value="电话">电话</asp:ListItem><asp:ListItem Value="远程">远程</asp:ListItem><asp:ListItem Value="现场">现场</asp:ListItem></asp:DropDownList></p>
        <p>状态 <asp:DropDownList ID="ddl_status" runat="server"><asp:ListItem Value="unsolved">待处理</asp:ListItem><asp:ListItem Value="pending">处理中</asp:ListItem><asp:ListItem Value="solved">已处理</asp:ListItem></asp:DropDownList></p>
        <p>关闭 <asp:DropDownList ID="ddl_close" runat="server"><asp:ListItem Value="open">不关闭</asp:ListItem><asp:ListItem Value="close">关闭</asp:ListItem></asp:DropDownList></p>
        <p><asp:Button ID="btn_reply" runat="server" Text="保存" OnClick="btn_reply_Click" /></p>
    </form>
</body>
</html>
