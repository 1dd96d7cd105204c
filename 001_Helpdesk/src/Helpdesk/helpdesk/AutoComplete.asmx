<%@ WebService Language="C#" Class="Helpdesk.Helpdesk.AutoComplete" %>
