<%@ Page Language="C#" MasterPageFile="Helpdesk.Master" AutoEventWireup="true" Inherits="Helpdesk.Helpdesk.reporting_" Title="报表" %>
<asp:Content ID="Content1" ContentPlaceHolderID="ContentPlaceHolder1" runat="server">
    <div style="float:left;width:220px">
        <asp:TreeView ID="tv_nav" runat="server" ShowLines="true">
            <Nodes>
                <asp:TreeNode Text="报表" Expanded="true" SelectAction="None">
                    <asp:TreeNode Text="最近7天" NavigateUrl="Reporting_Tip.aspx" Target="themain" />
                    <asp:TreeNode Text="工程师处理数量" NavigateUrl="Reporting_Ticket_Count.aspx" Target="themain" />
                    <asp:TreeNode Text="工程师处理时间" NavigateUrl="Reporting_Ticket_Hours.aspx" Target="themain" />
                    <asp:TreeNode Text="问题比例" NavigateUrl="Reporting_Ticket_Prop.aspx" Target="themain" />
                    <asp:TreeNode Text="年度趋势" NavigateUrl="Reporting_Trending.aspx" Target="themain" />
                    <asp:TreeNode Text="分类趋势" NavigateUrl="Reporting_Trending_Cat.aspx" Target="themain" />
                    <asp:TreeNode Text="每日趋势" NavigateUrl="Reporting_tickets_treading.aspx" Target="themain" />
                    <asp:TreeNode Text="报表数据" NavigateUrl="Reportng_Data.aspx" Target="themain" />
                    <asp:TreeNode Text="导出" NavigateUrl="Report_Export.aspx" Target="themain" />
                </asp:TreeNode>
            </Nodes>
        </asp:TreeView>
    </div>
    <iframe name="themain" src="Reporting_Tip.aspx" style="width:calc(100% - 240px);height:640px;border:0"></iframe>
</asp:Content>
