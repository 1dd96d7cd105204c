<%@ Page Language="C#" MasterPageFile="kbase.master" AutoEventWireup="true" Inherits="Helpdesk.Helpdesk.kbasemgr" Title="知识管理" %>
<asp:Content ID="Content1" ContentPlaceHolderID="ContentPlaceHolder1" runat="server">
    <h3>知识管理</h3>
    <div class="search">
        标题: <asp:TextBox ID="txt_key" runat="server" />
        分类: <asp:DropDownList ID="parentname" runat="server" />
        <asp:Button ID="btn_search" runat="server" Text="查询" />
    </div>
    <asp:GridView ID="GridView1" runat="server" DataSourceID="SqlDataSource1" AutoGenerateColumns="False" AllowPaging="True" PageSize="50" CssClass="list">
        <Columns>
            <asp:TemplateField>
                <ItemTemplate><asp:CheckBox ID="CheckBox1" runat="server" Text='<%# Eval("id") %>' /></ItemTemplate>
            </asp:TemplateField>
            <asp:TemplateField HeaderText="标题">
                <ItemTemplate><a href="viewkbase.aspx?id=<%# Eval("id") %>"><%# HttpUtility.HtmlEncode(Eval("title").ToString()) %></a></ItemTemplate>
            </asp:TemplateField>
            <asp:BoundField DataField="catname" HeaderText="分类" />
            <asp:BoundField DataField="click" HeaderText="阅读" />
            <asp:BoundField DataField="updatedate" HeaderText="更新时间" DataFormatString="{0:yyyy-MM-dd HH:mm}" />
        </Columns>
        <EmptyDataTemplate>没有知识</EmptyDataTemplate>
    </asp:GridView>
    <p>
        <asp:Button ID="btn_batdel" runat="server" Text="删除选中" OnClick="btn_batdel_Click" OnClientClick="return confirm('确定删除?');" />
        移到分类: <asp:DropDownList ID="ddl_cat" runat="server" />
        <asp:Button ID="btn_move" runat="server" Text="移动选中" OnClick="btn_move_Click" />
    </p>
    <asp:SqlDataSource ID="SqlDataSource1" runat="server" ConnectionString="<%$ ConnectionStrings:helpdesk_enterpriseConnectionString %>" CancelSelectOnNullParameter="false"
        SelectCommand="select helpdesk_kbase.id, title, click, updatedate, catname from helpdesk_kbase left join helpdesk_kbcategory on helpdesk_kbase.kcatid = helpdesk_kbcategory.id where title like '%' + @key + '%' and (@kcatid = 0 or kcatid = @kcatid) order by helpdesk_kbase.id desc">
        <SelectParameters>
            <asp:ControlParameter Name="key" ControlID="txt_key" PropertyName="Text" Type="String" ConvertEmptyStringToNull="false" DefaultValue="" />
            <asp:ControlParameter Name="kcatid" ControlID="parentname" PropertyName="SelectedValue" Type="Int32" DefaultValue="0" />
        </SelectParameters>
    </asp:SqlDataSource>
</asp:Content>
