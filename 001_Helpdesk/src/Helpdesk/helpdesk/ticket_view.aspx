<%@ Page Language="C#" MasterPageFile="Helpdesk.Master" AutoEventWireup="true" Inherits="Helpdesk.Helpdesk.ticket_view" Title="问题详情" %>
<asp:Content ID="Content1" ContentPlaceHolderID="ContentPlaceHolder1" runat="server">
    <h2>问题 #<asp:Label ID="lbl_id" runat="server" />: <asp:Label ID="lbl_title" runat="server" /></h2>
    <p class="note"><asp:Label ID="lbl_note" runat="server" /></p>
    <p>
        <asp:Button ID="btnclose" runat="server" Text="关闭" OnClick="btnclose_Click" />
        <asp:HiddenField ID="hf_isclose" runat="server" />
        <asp:Button ID="btnsolvedclose" runat="server" Text="已解决并关闭" OnClick="btnsolvedclose_Click" />
        <asp:Button ID="btnedit" runat="server" Text="编辑" OnClick="edit_Click" />
        <asp:Button ID="btndelete" runat="server" Text="删除" OnClick="btndelete_Click" OnClientClick="return confirm('确定删除?');" />
    </p>
    <table class="form">
        <tr><td>提交人</td><td><asp:HyperLink ID="hl_username" runat="server" /> 于 <asp:Label ID="lbl_createdate" runat="server" /></td></tr>
        <tr><td>联系人</td><td><asp:Label ID="lbl_contactname" runat="server" /> (<asp:Label ID="lbl_contactdept" runat="server" />)
            <asp:Label ID="lbl_contactemail" runat="server" /> <asp:Label ID="lbl_contacttel" runat="server" /></td></tr>
        <tr><td>分类</td><td>
            <asp:Panel ID="pnl_normal" runat="server">
                <asp:Label ID="lbl_category1" runat="server" /> / <asp:Label ID="lbl_category2" runat="server" /> / <asp:Label ID="lbl_category3" runat="server" />
                <asp:Button ID="btnchangecat" runat="server" Text="修改分类" OnClick="btnchangecat_Click" CausesValidation="false" />
            </asp:Panel>
            <asp:Panel ID="pnl_edit" runat="server">
                <asp:DropDownList ID="ddl_category1" runat="server" AutoPostBack="true" OnSelectedIndexChanged="ddl_category1_SelectedIndexChanged" />
                <asp:DropDownList ID="ddl_category2" runat="server" AutoPostBack="true" OnSelectedIndexChanged="ddl_category2_SelectedIndexChanged" />
                <asp:DropDownList ID="ddl_category3" runat="server" />
                <asp:Button ID="btn_save" runat="server" Text="保存分类" OnClick="btn_save_Click" CausesValidation="false" />
            </asp:Panel>
        </td></tr>
        <tr><td>优先级</td><td><asp:DropDownList ID="ddl_priority" runat="server" AutoPostBack="true" OnSelectedIndexChanged="ddl_priority_SelectedIndexChanged" />
            状态 <asp:DropDownList ID="ddl_status" runat="server" AutoPostBack="true" OnSelectedIndexChanged="ddl_status_SelectedIndexChanged" />
            处理方式 <asp:DropDownList ID="ddl_method" runat="server" AutoPostBack="true" OnSelectedIndexChanged="ddl_method_SelectedIndexChanged">
                <asp:ListItem Value="">--</asp:ListItem><asp:ListItem Value="电话">电话</asp:ListItem><asp:ListItem Value="远程">远程</asp:ListItem><asp:ListItem Value="现场">现场</asp:ListItem>
            </asp:DropDownList></td></tr>
        <tr><td>工时</td><td><asp:TextBox ID="txt_spenthours" runat="server" Width="60" /> 小时 <asp:Button ID="btnok" runat="server" Text="保存工时" OnClick="btn_spenthour_Click" CausesValidation="false" /></td></tr>
        <tr><td>最后处理</td><td><asp:Label ID="lb_lastreply" runat="server" /></td></tr>
        <tr><td>关闭</td><td><asp:Label ID="lbl_close" runat="server" /></td></tr>
        <tr><td>计算机</td><td><asp:Label ID="lbl_pcname" runat="server" /> <asp:Label ID="lbl_ip" runat="server" /> <asp:Label ID="lbl_os" runat="server" />
            <asp:Label ID="lbl_ie" runat="server" /> <asp:Label ID="lbl_bit32" runat="server" /></td></tr>
        <tr><td>资产</td><td><asp:Label ID="lbl_assettag" runat="server" /> <asp:Label ID="lbl_serial" runat="server" />
            <asp:Label ID="lbl_mainboardmanufacturer" runat="server" /> <asp:Label ID="lbl_mainboardserialno" runat="server" /></td></tr>
        <tr><td>内容</td><td><asp:Label ID="lbl_contents" runat="server" /></td></tr>
    </table>
    <h3>回复</h3>
    <p><asp:TextBox ID="txtNewComment" runat="server" TextMode="MultiLine" Rows="4" Columns="80" /><br />
        <asp:Button ID="btnreply" runat="server" Text="回复" OnClick="Button1_Click" /></p>
    <asp:Repeater ID="rpt_reply" runat="server">
        <ItemTemplate>
            <div class="reply"><b><%# HttpUtility.HtmlEncode(Eval("replyuser").ToString()) %></b> <%# Eval("userrole") %>
                <span class="date"><%# Eval("replydate") %></span>
                <div><%# HttpUtility.HtmlEncode(Eval("contents").ToString()) %></div></div>
        </ItemTemplate>
    </asp:Repeater>
</asp:Content>
