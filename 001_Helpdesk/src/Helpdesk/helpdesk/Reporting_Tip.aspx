<%@ Page Language="C#" MasterPageFile="MasterReport.Master" AutoEventWireup="true" Inherits="helpdesk.helpdesk.Reporting_Tip" Title="最近7天" %>
<asp:Content ID="Content1" ContentPlaceHolderID="ContentPlaceHolder1" runat="server">
    <h3>最近7天</h3>
    <div class="col"><h4>报修最多的人</h4><asp:GridView ID="gv_user" runat="server" CssClass="list" /></div>
    <div class="col"><h4>报修最多的部门</h4><asp:GridView ID="gv_dept" runat="server" CssClass="list" /></div>
    <div class="col"><h4>报修最多的类别</h4><asp:GridView ID="gv_cat" runat="server" CssClass="list" /></div>
    <div class="col"><h4>花费时间最多的问题</h4><asp:GridView ID="gv_hour" runat="server" CssClass="list" /></div>
    <div class="col"><h4>报修方式</h4><asp:GridView ID="gv_sub" runat="server" CssClass="list" /></div>
    <div class="col"><h4>解决方式</h4><asp:GridView ID="gv_method" runat="server" CssClass="list" /></div>
    <div class="col"><h4>工程师处理数量</h4><asp:GridView ID="gv_count" runat="server" CssClass="list" /></div>
</asp:Content>
