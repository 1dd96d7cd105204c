<%@ Page Language="C#" MasterPageFile="Admin.Master" AutoEventWireup="true" Inherits="Helpdesk.Admin._default" Title="系统管理" %>
<asp:Content ID="Content1" ContentPlaceHolderID="content" runat="server">
    <h3>系统管理</h3>
    <ul>
        <li><a href="../Book/Admin/Userlists.aspx">用户管理</a> · <a href="../Book/Admin/UsersEdit.aspx">添加用户</a> · <a href="../Book/Admin/UserRoles.aspx">用户角色</a></li>
        <li><a href="../Book/Admin/editroles.aspx">角色管理</a></li>
        <li><a href="categories2.aspx">问题分类</a></li>
        <li><a href="../Book/Admin/AdConfig.aspx">域 (AD) 设置</a> · <a href="UserTb_Ad.aspx?from=exe">域同步</a> · <a href="Ad_OU.aspx">组织单位</a> · <a href="Ad_O2U.aspx">域计算机</a></li>
        <li><a href="../Book/Admin/DingTalk_Setting_1.aspx">钉钉设置</a> · <a href="DingTalk_Dept.aspx">钉钉部门</a> · <a href="Wx_Dept.aspx">企业微信部门</a></li>
        <li><a href="../Appform/Admin/Config_Email_EWS.aspx">邮件设置</a></li>
    </ul>
</asp:Content>
