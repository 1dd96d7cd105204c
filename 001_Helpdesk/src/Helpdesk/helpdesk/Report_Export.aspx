<%@ Page Language="C#" MasterPageFile="MasterReport.Master" AutoEventWireup="true" Inherits="helpdesk.helpdesk.Report_Export" Title="导出" %>
<asp:Content ID="Content1" ContentPlaceHolderID="ContentPlaceHolder1" runat="server">
    <h3>导出报表数据</h3>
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
    <p><a id="csv" href="#" download="report.csv">导出 CSV</a></p>
    <script>
        function query() {
            var x = new XMLHttpRequest();
            x.open("GET", "ajax/ajax_ticket_reports_data.aspx?types=" + document.getElementById("types").value
                + "&dt1=" + encodeURIComponent(document.getElementById("dt1").value) + "&dt2=" + encodeURIComponent(document.getElementById("dt2").value) + "&r=" + Math.random());
            x.onload = function () {
                var rows = JSON.parse(x.responseText), t = document.getElementById("result"), total = 0, csv = "\ufeffname,value\r\n";
                for (var i = 0; i < rows.length; i++) total += rows[i].value;
                t.innerHTML = "";
                for (var i = 0; i < rows.length; i++) {
                    var r = t.insertRow(-1);
                    r.insertCell(-1).textContent = rows[i].name == null ? "" : rows[i].name;
                    r.insertCell(-1).textContent = rows[i].value;
                    csv += "\"" + String(rows[i].name == null ? "" : rows[i].name).replace(/"/g, "\"\"") + "\"," + rows[i].value + "\r\n";
                }
                document.getElementById("csv").href = "data:text/csv;charset=utf-8," + encodeURIComponent(csv);
            };
            x.send();
        }
        query();
    </script>
</asp:Content>
