<%@ Page Language="C#" MasterPageFile="Helpdesk.Master" AutoEventWireup="true" Inherits="Helpdesk.Helpdesk.AnswerCalendar" Title="处理日历" %>
<%@ Register TagPrefix="dp" Namespace="DayPilot.Web.Ui" Assembly="CnWeb" %>
<asp:Content ID="Content1" ContentPlaceHolderID="ContentPlaceHolder1" runat="server">
    <h2>处理日历</h2>
    <p>月份 <asp:TextBox ID="txt_data" runat="server" Width="100" /></p>
    <asp:Panel ID="pnl_sup" runat="server">
        <p>支持人员:
        <asp:Repeater ID="rpt_user" runat="server" OnItemCommand="rpt_user_ItemCommand">
            <ItemTemplate>
                <asp:CheckBox ID="cb_user" runat="server" AutoPostBack="true" OnCheckedChanged="cb_user_check" ToolTip='<%# Eval("uid") %>'
                    Text='<%# HttpUtility.HtmlEncode(Eval("username").ToString()) %>' style='<%# "color:" + Eval("color") %>' />
            </ItemTemplate>
        </asp:Repeater>
        </p>
    </asp:Panel>
    <dp:DayPilotMonth ID="DayPilotMonth1" runat="server" DataStartField="starttime" DataEndField="endtime" DataTextField="name"
        DataValueField="id" DataTagFields="color" EventUrlFormat="ticket_view.aspx?id={0}" OnBeforeEventRender="DayPilotCalendar1_BeforeEventRender" />
</asp:Content>
