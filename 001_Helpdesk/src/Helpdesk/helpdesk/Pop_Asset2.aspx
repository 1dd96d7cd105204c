<%@ Page Language="C#" AutoEventWireup="true" Inherits="helpdesk.helpdesk.Pop_Asset2" %>
<!DOCTYPE html>
<html>
<head runat="server"><meta charset="utf-8" /><title>选择资产</title><link rel="stylesheet" href="../css/site.css" /></head>
<body>
    <form id="form1" runat="server">
        <p>关键字 <asp:TextBox ID="txt_key" runat="server" /> 状态 <asp:DropDownList ID="ddl_usestatus" runat="server"><asp:ListItem Value="">全部</asp:ListItem><asp:ListItem>在用</asp:ListItem><asp:ListItem>在库</asp:ListItem></asp:DropDownList>
            <button type="button" onclick="return load(1)">查询</button></p>
        <table id="list" class="list"></table>
        <p><a href="#" onclick="return load(page - 1)">上一页</a> <a href="#" onclick="return load(page + 1)">下一页</a> <span id="count"></span></p>
        <script>
            // rows of t=getdata (key, status, page of 20); a pick fills the calling form's pcid and pcassettag and closes
            var page = 1, rows = [];
            function load(p) {
                var xhr = new XMLHttpRequest();
                xhr.open("GET", "Pop_Asset2.aspx?t=getdata&limit=20&page=" + p + "&key=" + encodeURIComponent(document.getElementById("txt_key").value) + "&usestatus=" + encodeURIComponent(document.getElementById("ddl_usestatus").value));
                xhr.onload = function () {
                    var r = JSON.parse(xhr.responseText), html = "<tr><th>编号</th><th>名称</th><th>状态</th><th>使用人</th><th>部门</th><th></th></tr>";
                    if (p > 1 && r.data.length == 0) return;
                    page = p; rows = r.data;
                    for (var i = 0; i < rows.length; i++)
                        html += "<tr><td>" + [rows[i].code, rows[i].name, rows[i].usestatus, rows[i].displayname, rows[i].dept].map(function (v) { return String(v || "").replace(/&/g, "&amp;").replace(/</g, "&lt;"); }).join("</td><td>")
                            + "</td><td><a href=\"#\" onclick=\"return pick(" + i + ")\">选择</a></td></tr>";
                    document.getElementById("list").innerHTML = html;
                    document.getElementById("count").innerHTML = "共 " + r.count + " 条, 第 " + page + " 页";
                };
                if (p > 0) xhr.send();
                return false;
            }
            function pick(i) {
                opener.document.getElementById("pcid").value = rows[i].id;
                opener.document.getElementById("pcassettag").value = rows[i].code;
                close();
                return false;
            }
            load(1);
        </script>
    </form>
</body>
</html>
