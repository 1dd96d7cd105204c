<%@ Page Language="C#" MasterPageFile="MasterReport.Master" AutoEventWireup="true" Inherits="helpdesk.helpdesk.Reporting_Trending_Cat" Title="分类趋势" %>
<asp:Content ID="Content1" ContentPlaceHolderID="ContentPlaceHolder1" runat="server">
    <h3>分类趋势</h3>
    <p>从 <input type="text" id="dt1" value="<%= DateTime.Today.AddDays(-30).ToString("yyyy-MM-dd") %>" />
       到 <input type="text" id="dt2" value="<%= DateTime.Today.ToString("yyyy-MM-dd") %>" />
       <input type="button" value="查询" onclick="query()" /></p>
    <asp:GridView ID="gv_cat" runat="server" AutoGenerateColumns="false" CssClass="list" ShowHeader="false">
        <Columns>
            <asp:TemplateField>
                <ItemTemplate>
                    <b><%# HttpUtility.HtmlEncode(Eval("catname").ToString()) %></b>
                    <asp:Repeater ID="rpt_sub" runat="server" DataSource='<%# GetSub(Eval("id")) %>'>
                        <ItemTemplate><label><input type="checkbox" name="cat" value="<%# Eval("id") %>" /><%# HttpUtility.HtmlEncode(Eval("catname").ToString()) %></label></ItemTemplate>
                    </asp:Repeater>
                </ItemTemplate>
            </asp:TemplateField>
        </Columns>
    </asp:GridView>
    <table class="list" id="result"></table>
    <script>
        function query() {
            var ids = [], boxes = document.getElementsByName("cat");
            for (var i = 0; i < boxes.length; i++) if (boxes[i].checked) ids.push(boxes[i].value);
            var x = new XMLHttpRequest();
            x.open("GET", "ajax/ajax_ticket_reports_treading_cat_data.aspx?ids=" + ids.join(",") + "&dt1=" + encodeURIComponent(document.getElementById("dt1").value)
                + "&dt2=" + encodeURIComponent(document.getElementById("dt2").value) + "&r=" + Math.random());
            x.onload = function () {
                var rows = JSON.parse(x.responseText), t = document.getElementById("result");
                t.innerHTML = "<tr><th>日期</th><th>类别</th><th>问题数</th></tr>";
                for (var i = 0; i < rows.length; i++) {
                    var r = t.insertRow(-1);
                    r.insertCell(-1).textContent = rows[i].name;
                    r.insertCell(-1).textContent = rows[i].group;
                    r.insertCell(-1).textContent = rows[i].value;
                }
            };
            x.send();
        }
    </script>
</asp:Content>
