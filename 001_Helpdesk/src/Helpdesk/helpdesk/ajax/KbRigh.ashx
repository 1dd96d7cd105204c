<%@ WebHandler Language="C#" Class="helpdesk.helpdesk.ajax.get_kbright" %>
