<%@ Page Language="C#" AutoEventWireup="true" Inherits="helpdesk.helpdesk.ajax_pc.pjlist_op" %>
<!DOCTYPE html>
<html>
<head runat="server"><meta charset="utf-8" /><title>配件操作</title></head>
<body>
    <form id="form1" runat="server">
        <p>操作 <asp:DropDownList ID="ddl_oplist" runat="server" /></p>
        <asp:PlaceHolder ID="ph_discard" runat="server">
            <p>报废日期 <asp:TextBox ID="txt_discarddate" runat="server" /></p>
            <p>报废原因 <asp:Repeater ID="rpt_discardreason" runat="server"><ItemTemplate><label><input type="radio" name="discardreason" value="<%# HttpUtility.HtmlAttributeEncode(Eval("paramname").ToString()) %>" /> <%# HttpUtility.HtmlEncode(Eval("paramname").ToString()) %></label> </ItemTemplate></asp:Repeater></p>
        </asp:PlaceHolder>
        <p>说明 <asp:TextBox ID="txt_comm" runat="server" /></p>
        <p><asp:Button ID="btnsubmit" runat="server" Text="确定" OnClick="btnsubmit_Click" /></p>
    </form>
</body>
</html>
