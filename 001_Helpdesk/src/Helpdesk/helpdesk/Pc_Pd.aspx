<%@ Page Language="C#" MasterPageFile="Asset.Master" AutoEventWireup="true" Inherits="helpdesk.helpdesk.Pc_Pd" Title="资产盘点" %>
<asp:Content ID="Content1" ContentPlaceHolderID="ContentPlaceHolder2" runat="server">
    <h2>资产盘点 (<asp:Label ID="lbl_total" runat="server" />)</h2>
    <p>状态 <asp:DropDownList ID="ddl_usestatus" runat="server"><asp:ListItem Value="">全部</asp:ListItem><asp:ListItem>在用</asp:ListItem><asp:ListItem>在库</asp:ListItem><asp:ListItem>调拨</asp:ListItem></asp:DropDownList>
        用途 <asp:DropDownList ID="ddl_usetype" runat="server" AppendDataBoundItems="true"><asp:ListItem Value="">全部</asp:ListItem></asp:DropDownList>
        盘点结果 <asp:DropDownList ID="ddl_pdresult" runat="server"><asp:ListItem Value="">全部</asp:ListItem><asp:ListItem>相符</asp:ListItem><asp:ListItem>不相符</asp:ListItem></asp:DropDownList>
        关键字 <asp:TextBox ID="txt_key" runat="server" /> <asp:Button ID="btn_search" runat="server" Text="查询" OnClick="btn_search_Click" />
        每页 <asp:DropDownList ID="ddl_count" runat="server" AutoPostBack="true" OnSelectedIndexChanged="ddl_count_SelectedIndexChanged" /></p>
    <asp:RadioButtonList ID="rbl_expstatus" runat="server" RepeatDirection="Horizontal" AutoPostBack="true" OnSelectedIndexChanged="rbl_expstatus_SelectedIndexChanged">
        <asp:ListItem Value="0" Selected="True">全部</asp:ListItem><asp:ListItem Value="1">一个月内过保</asp:ListItem><asp:ListItem Value="2">两个月内过保</asp:ListItem>
        <asp:ListItem Value="3">三个月内过保</asp:ListItem><asp:ListItem Value="4">已过保</asp:ListItem>
    </asp:RadioButtonList>
    <input type="hidden" name="hf_ids" id="hf_ids" />
    <% if (!string.IsNullOrEmpty(Request.QueryString["sid"])) { %>
    <p>盘点计划: <span id="pd_totals"></span> <button type="button" onclick="return pd('add_page')">选中资产加入计划</button> <button type="button" onclick="return pd('add_all')">查询结果全部加入计划</button></p>
    <script>
        // the plan's handler ajax_asset/pd_action.aspx: adds the checked assets (add_page) or all that key and status find (add_all), then shows the plan's totals
        function pd(t) {
            var ids = [], boxes = document.getElementsByName("hf_ids"), xhr = new XMLHttpRequest();
            for (var i = 0; i < boxes.length; i++) if (boxes[i].checked) ids.push(boxes[i].value);
            xhr.open("POST", "ajax_asset/pd_action.aspx");
            xhr.setRequestHeader("Content-Type", "application/x-www-form-urlencoded");
            xhr.onload = function () {
                var n = xhr.responseText.split("$");
                if (t != "total") pd("total"); else document.getElementById("pd_totals").innerHTML = "资产 " + n[0] + ", 已盘点 " + n[1] + ", 不相符未处理 " + n[2];
            };
            xhr.send("t=" + t + "&sid=<%= HttpUtility.JavaScriptStringEncode(Request.QueryString["sid"]) %>&ids=" + ids.join(",") + "&key=" + encodeURIComponent(document.getElementById("<%= txt_key.ClientID %>").value)
                + "&usestatus=" + encodeURIComponent(document.getElementById("<%= ddl_usestatus.ClientID %>").value));
            return false;
        }
        pd("total");
    </script>
    <% } %>
    <asp:ListView ID="lv_lists" runat="server" OnPagePropertiesChanging="lv_lists_PagePropertiesChanging">
        <LayoutTemplate><table class="list"><tr><th></th><th>编号</th><th>名称</th><th>状态</th><th>使用人</th><th>用途</th><th>过保</th><th>结果</th><th></th></tr><tr id="itemPlaceholder" runat="server" /></table></LayoutTemplate>
        <ItemTemplate><tr><td><input type="checkbox" name="hf_ids" value="<%# Eval("id") %>" /></td><td><%# HttpUtility.HtmlEncode(Eval("code").ToString()) %></td><td><%# HttpUtility.HtmlEncode(Eval("name").ToString()) %></td><td><%# Eval("usestatus") %></td>
            <td><%# HttpUtility.HtmlEncode(Eval("displayname").ToString()) %></td><td><%# HttpUtility.HtmlEncode(Eval("usetype").ToString()) %></td>
            <td><%# string.Format("{0:yyyy-MM-dd}", Eval("expiredate")) %></td><td><%# Eval("lastpdresult") %></td><td><a href="Asset_New_Pd.aspx?id=<%# Eval("id") %>">盘点</a>
            <a href="Asset_New_Log.aspx?id=<%# Eval("id") %>">日志</a> <a href="Asset_New_InOut.aspx?id=<%# Eval("id") %>">出入库</a> <a href="Asset_New_Purchase.aspx?id=<%# Eval("id") %>">采购</a>
            <a href="Asset_New_Scan.aspx?id=<%# Eval("id") %>">扫描</a> <a href="Asset_New_PjList.aspx?id=<%# Eval("id") %>">配件</a></td></tr></ItemTemplate>
        <EmptyDataTemplate><p>没有资产</p></EmptyDataTemplate>
    </asp:ListView>
    <asp:DataPager ID="DataPager1" runat="server" PagedControlID="lv_lists" PageSize="20"><Fields><asp:NextPreviousPagerField /></Fields></asp:DataPager>
    <p><asp:LinkButton ID="lb_del" runat="server" Text="删除选中" OnClick="lb_del_Click" /> <asp:LinkButton ID="lb_rebind" runat="server" Text="刷新" OnClick="ReBind" /></p>
</asp:Content>
