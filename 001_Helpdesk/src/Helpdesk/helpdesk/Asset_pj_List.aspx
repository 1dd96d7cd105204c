<%@ Page Language="C#" MasterPageFile="Asset.Master" AutoEventWireup="true" Inherits="helpdesk.helpdesk.Asset_pj_List" Title="配件" %>
<asp:Content ID="Content1" ContentPlaceHolderID="ContentPlaceHolder2" runat="server">
    <script src="../js/assetlist.js"></script>
    <h2>配件</h2>
    <div style="float:left;width:200px"><asp:TreeView ID="tv1" runat="server"><Nodes><asp:TreeNode Text="全部部门" NavigateUrl="#" /></Nodes></asp:TreeView></div>
    <div style="margin-left:210px">
    <p>分类 <asp:DropDownList ID="ddl_pjcat" runat="server" AppendDataBoundItems="true"><asp:ListItem Value="">全部</asp:ListItem></asp:DropDownList>
        状态 <asp:DropDownList ID="ddl_usestatus" runat="server" AppendDataBoundItems="true"><asp:ListItem Value="">全部</asp:ListItem></asp:DropDownList>
        归属 <asp:DropDownList ID="ddl_belongto" runat="server" AppendDataBoundItems="true"><asp:ListItem Value="">全部</asp:ListItem></asp:DropDownList></p>
    <p>ID <asp:TextBox ID="txt_id" runat="server" Width="50" /> 使用人 <asp:TextBox ID="txt_name" runat="server" /> 关键字 <asp:TextBox ID="txt_key" runat="server" />
        <button type="button" onclick="return search()">查询</button> <a href="Asset_PJ_New.aspx">新配件</a> <a href="Asset_Pj_Import.aspx">导入</a> <a href="PC/pj_export.aspx">导出</a></p>
    <table id="pjlist" class="list"></table>
    </div>
    <script>
        function search() {
            return loadAssetList("ajax_pc/Data_Pj_List.aspx", { types: fieldValue("<%= ddl_pjcat.ClientID %>"), usestatus: fieldValue("<%= ddl_usestatus.ClientID %>"),
                belongto: fieldValue("<%= ddl_belongto.ClientID %>"), id: fieldValue("<%= txt_id.ClientID %>"), name: fieldValue("<%= txt_name.ClientID %>"),
                key: fieldValue("<%= txt_key.ClientID %>"), dept: hashValue("dept") },
                [["id", "ID"], ["assetname", "名称"], ["assettag", "编号"], ["types", "分类"], ["usestatus", "状态"], ["displayname", "使用人"], ["dept", "部门"], ["pcassettag", "主设备"]], "pjlist");
        }
        window.onhashchange = search; search();
    </script>
</asp:Content>
