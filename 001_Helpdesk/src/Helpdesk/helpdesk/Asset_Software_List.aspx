<%@ Page Language="C#" MasterPageFile="Asset.Master" AutoEventWireup="true" Inherits="helpdesk.helpdesk.Asset_Software_List" Title="软件" %>
<asp:Content ID="Content1" ContentPlaceHolderID="ContentPlaceHolder2" runat="server">
    <script src="../js/assetlist.js"></script>
    <h2>软件</h2>
    <div style="float:left;width:200px"><asp:TreeView ID="tv1" runat="server"><Nodes><asp:TreeNode Text="全部部门" NavigateUrl="#" /></Nodes></asp:TreeView></div>
    <div style="margin-left:210px">
    <p>类型 <asp:DropDownList ID="ddl_softtype" runat="server" AppendDataBoundItems="true"><asp:ListItem Value="">全部</asp:ListItem></asp:DropDownList>
        归属 <asp:DropDownList ID="ddl_belongto" runat="server" AppendDataBoundItems="true"><asp:ListItem Value="">全部</asp:ListItem></asp:DropDownList>
        ID <asp:TextBox ID="txt_id" runat="server" Width="50" /> 使用人 <asp:TextBox ID="txt_name" runat="server" /> 关键字 <asp:TextBox ID="txt_key" runat="server" />
        <button type="button" onclick="return search()">查询</button> <a href="Asset_Software_New.aspx">新软件</a> <a href="Asset_Software_Import.aspx">导入</a> <a href="PC/software_Export.aspx">导出</a></p>
    <table id="swlist" class="list"></table>
    </div>
    <script>
        function search() {
            return loadAssetList("ajax_pc/Data_Software_List.aspx", { types: fieldValue("<%= ddl_softtype.ClientID %>"), belongto: fieldValue("<%= ddl_belongto.ClientID %>"),
                id: fieldValue("<%= txt_id.ClientID %>"), name: fieldValue("<%= txt_name.ClientID %>"), key: fieldValue("<%= txt_key.ClientID %>"), dept: hashValue("dept") },
                [["id", "ID"], ["softwarename", "名称"], ["version", "版本"], ["limitedusers", "授权数"], ["types", "类型"], ["displayname", "使用人"], ["dept", "部门"], ["expiredate", "过保"]], "swlist");
        }
        window.onhashchange = search; search();
    </script>
</asp:Content>
