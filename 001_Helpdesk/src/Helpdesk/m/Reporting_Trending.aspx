<%@ Page Language="C#" MasterPageFile="m.Master" AutoEventWireup="true" Inherits="helpdesk.m.Reporting_Trending" Title="趋势" %>
<asp:Content ID="Content1" ContentPlaceHolderID="ContentPlaceHolder1" runat="server">
    <h2>本年各类别问题数</h2>
    <table class="list" id="result"></table>
    <script>
        (function () {
            var x = new XMLHttpRequest();
            x.open("GET", "../helpdesk/ajax/ajax_ticket_reports_data.aspx?types=category1name&dt1=<%= DateTime.Today.Year %>-01-01&dt2=<%= DateTime.Today.ToString("yyyy-MM-dd") %>&r=" + Math.random());
            x.onload = function () {
                var rows = JSON.parse(x.responseText), t = document.getElementById("result");
                for (var i = 0; i < rows.length; i++) {
                    var r = t.insertRow(-1);
                    r.insertCell(-1).textContent = rows[i].name == null ? "" : rows[i].name;
                    r.insertCell(-1).textContent = rows[i].value;
                }
            };
            x.send();
        })();
    </script>
</asp:Content>
