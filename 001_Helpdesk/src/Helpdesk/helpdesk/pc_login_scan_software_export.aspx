<%@ Page Language="C#" AutoEventWireup="true" Inherits="Helpdesk.Helpdesk.pc_login_scan_software_export" Codebehind="pc_login_scan_software_export.aspx.cs" %>

<!DOCTYPE html PUBLIC "-//W3C//DTD XHTML 1.0 Transitional//EN" "http://www.w3.org/TR/xhtml1/DTD/xhtml1-transitional.dtd">
<html xmlns="http://www.w3.org/1999/xhtml">
<head id="Head1" runat="server">
    <title></title>
</head>
<body>
    <form id="form1" runat="server">
    <asp:Button ID="Button1" runat="server" onclick="Button1_Click" 
        Text="导出excel" />
        &nbsp;代码部分： &nbsp;<asp:TextBox ID="txt_search" runat="server"></asp:TextBox>
        <asp:Button ID="Button2" runat="server" Text="提交" />
    <div>
        <div>
            <asp:GridView ID="gv_list" runat="server" Width="99%" 
                BorderColor="#D5E3F1" BorderStyle="solid" DataSourceID="SqlDataSource1" 
                onrowdatabound="gv_list_RowDataBound">
            </asp:GridView>
            <asp:SqlDataSource ID="SqlDataSource1" runat="server" 
                ConnectionString="<%$ ConnectionStrings:helpdeskconnectionstring %>" 
                SelectCommand="SELECT * FROM [nethard_code]"></asp:SqlDataSource>
        </div>
    </div>
    </form>
</body>
</html>
