<%@ Page Language="C#" MasterPageFile="MasterReport.Master" AutoEventWireup="true" Inherits="helpdesk.helpdesk.Reporting_Trending" Title="年度趋势" %>
<asp:Content ID="Content1" ContentPlaceHolderID="ContentPlaceHolder1" runat="server">
    <h3>各类别每年的问题数</h3>
    <asp:Label ID="lbl_data" runat="server" />
    <table class="list" id="trending"><tr><th>年</th><th>类别</th><th>问题数</th></tr></table>
    <script>
        (function () {
            var t = document.getElementById("trending");
            for (var i = 0; i < data.length; i++) {
                var r = t.insertRow(-1);
                r.insertCell(-1).textContent = data[i].name;
                r.insertCell(-1).textContent = data[i].group == null ? "" : data[i].group;
                r.insertCell(-1).textContent = data[i].value;
            }
        })();
    </script>
</asp:Content>
