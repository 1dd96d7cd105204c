<%@ Page Language="C#" MasterPageFile="Helpdesk.Master" AutoEventWireup="true" Inherits="Helpdesk.Helpdesk.AssetMgr" Title="资产" %>
<asp:Content ID="Content1" ContentPlaceHolderID="ContentPlaceHolder1" runat="server">
    <ul>
        <li><a href="Asset_Intro.aspx">资产概况</a></li>
        <li><a href="Pc_listasset.aspx">资材</a></li>
        <li><a href="pc_addeditasset.aspx">新增资材</a> | <a href="pc_addeditsoftware.aspx">新增软件</a> | <a href="pc_addeditrepair.aspx">维修记录</a></li>
        <li><a href="Asset_pj_List.aspx">配件</a> | <a href="Asset_Software_List.aspx">软件</a> | <a href="Pc_Pd.aspx">盘点</a></li>
        <li><a href="scanhistory.aspx">扫描历史</a> | <a href="pc_login_scan_hardware.aspx">登录扫描</a></li>
    </ul>
</asp:Content>
