<%@ Page Language="C#" AutoEventWireup="true" Inherits="helpdesk.helpdesk.Reportng_Data" %>
<!DOCTYPE html>
<html>
<head runat="server">
    <meta charset="utf-8" />
    <title>报表数据</title>
    <link rel="stylesheet" href="../css/site.css" />
</head>
<body>
    <form id="form1" runat="server">
    <h3>报表数据</h3>
    <p>从 <input type="text" id="dt1" value="<%= DateTime.Today.AddDays(-30).ToString("yyyy-MM-dd") %>" />
       到 <input type="text" id="dt2" value="<%= DateTime.Today.ToString("yyyy-MM-dd") %>" />
       <select id="types">
           <option value="category1name">类别</option>
           <option value="category2name">子类别</option>
           <option value="contactdept">部门</option>
           <option value="handleby">工程师</option>
           <option value="status">状态</option>
       </select>
       <input type="button" value="查询" onclick="query()" /></p>
    <table class="list" id="result"></table>
    <script>
        function query() {
            var x = new XMLHttpRequest();
            x.open("GET", "ajax/ajax_ticket_reports_data.aspx?types=" + document.getElementById("types").value
                + "&dt1=" + encodeURIComponent(document.getElementById("dt1").value) + "&dt2=" + encodeURIComponent(document.getElementById("dt2").value) + "&r=" + Math.random());
            x.onload = function () {
                var rows = JSON.parse(x.responseText), t = document.getElementById("result"), total = 0;
                for (var i = 0; i < rows.length; i++) total += rows[i].value;
                t.innerHTML = "";
                for (var i = 0; i < rows.length; i++) {
                    var r = t.insertRow(-1);
                    r.insertCell(-1).textContent = rows[i].name == null ? "" : rows[i].name;
                    r.insertCell(-1).textContent = rows[i].value;

                }
            };
            x.send();
        }
        query();
    </script>
    </form>
</body>
</html>
