<%@ Page Language="C#" AutoEventWireup="true" Inherits="Helpdesk.Helpdesk.Voteresult" Codebehind="Voteresult.aspx.cs" %>
<!DOCTYPE html PUBLIC "-//W3C//DTD XHTML 1.0 Transitional//EN" "http://www.w3.org/TR/xhtml1/DTD/xhtml1-transitional.dtd">

<html xmlns="http://www.w3.org/1999/xhtml">
<head id="Head1" runat="server">
    <title></title>
</head> 
<body>
    <form id="Form1" runat="server">
    <div>   
                   <asp:Button ID="Button2" 
            runat="server"  Text="导出EXCEL"  Width="128px" 
            onclick="Button2_Click"/>
      <asp:GridView ID="GridView2" runat="server"  AllowPaging="False" AutoGenerateColumns="False"
                                CellPadding="4" ForeColor="#333333" GridLines="None" Width="766px" 
            BorderColor="#CCCCCC">
                                <Columns>
                                    <asp:BoundField DataField="username" HeaderText="姓名" SortExpression="username">
                                        <ItemStyle Width="100px" />
                                    </asp:BoundField>
                                    <asp:BoundField DataField="dept" HeaderText="部门" SortExpression="dept">
                                        <ItemStyle Width="100px" />
                                    </asp:BoundField>
                                    <asp:BoundField DataField="email" HeaderText="邮箱" SortExpression="email" />
                                    <asp:BoundField DataField="mobile" HeaderText="手机" SortExpression="mobile">
                                        <ItemStyle Width="100px" />
                                    </asp:BoundField>
                                </Columns>
                              
                                <RowStyle BackColor="#FFFFFF" Font-Size="12px" ForeColor="#333333" 
                    Height="30px" />
                                <FooterStyle BackColor="#5D7B9D" Font-Bold="True" ForeColor="#666666" />
                                <SelectedRowStyle BackColor="#E2DED6" Font-Bold="True" ForeColor="#333333" />
                                <EditRowStyle BackColor="#999999" />
                                <AlternatingRowStyle BackColor="White" ForeColor="#284775" BorderColor="#CCCCCC" BorderStyle="Solid" />
                            <HeaderStyle BackColor="#CCCCCC" Font-Bold="True" ForeColor="White" BorderStyle="Solid" />
                                <PagerStyle BackColor="White" ForeColor="#666666"  HorizontalAlign="Center" />
           </asp:GridView>
           <asp:Literal ID="lt" runat="server"></asp:Literal>
    </div>
    </form>
</body>
</html>
