<%@ WebHandler Language="C#" Class="helpdesk.helpdesk.ajax.ajax_count" %>
