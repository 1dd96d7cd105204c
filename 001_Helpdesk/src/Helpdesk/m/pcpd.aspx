<%@ Page Language="C#" AutoEventWireup="true" Inherits="helpdesk.m.pcpd" %>
<!DOCTYPE html>
<html>
<head runat="server"><meta charset="utf-8" /><meta name="viewport" content="width=device-width, initial-scale=1" /><title>资产盘点</title><link rel="stylesheet" href="../css/site.css" /></head>
<body>
    <form id="form1" runat="server">
    <h2>资产盘点</h2>
    <p>编号 <asp:Label ID="lbl_code" runat="server" /> 名称 <asp:Label ID="lbl_name" runat="server" /> 财务编号 <asp:Label ID="lbl_fincode" runat="server" /></p>
    <p>使用人 <asp:Label ID="lbl_enduser" runat="server" /> <asp:Label ID="lbl_displayname" runat="server" /> <asp:Label ID="lbl_dept" runat="server" /></p>
    <asp:HiddenField ID="hf_sid" runat="server" />
    <input type="hidden" name="t" value="pd" />
    <input type="hidden" name="sid" value="<%= hf_sid.Value %>" />
    <input type="hidden" name="code" value="<%= HttpUtility.HtmlAttributeEncode(lbl_code.Text) %>" />
    <input type="hidden" name="pcname" value="<%= HttpUtility.HtmlAttributeEncode(lbl_name.Text) %>" />
    <input type="hidden" name="attachments" value="" />
    <p>盘点日期 <asp:TextBox ID="lastpddate" runat="server" /></p>
    <p>盘点人 <asp:TextBox ID="lastpdusername" runat="server" /></p>
    <p>结果 <select name="lastpdresult"><option value="相符">相符</option><option value="不相符">不相符</option></select></p>
    <p>备注 <asp:TextBox ID="lastpdnote" runat="server" /></p>
    <p><label><input type="checkbox" name="isnotice" value="1" /> 通知支持人员</label></p>
    <p><input type="submit" value="提交盘点" onclick="return save(this.form)" /></p>
    <script>
        // t=pd stores the check and ends without a page (an answer for a script); then its result, and the page again
        function save(form) {
            var xhr = new XMLHttpRequest();
            xhr.open("POST", form.action);
            xhr.onload = function () { alert(xhr.status == 200 ? "已提交盘点，结果为" + form.lastpdresult.value : "盘点未保存"); location.href = form.action; };
            xhr.send(new URLSearchParams(new FormData(form)));
            return false;
        }
    </script>
    </form>
</body>
</html>
