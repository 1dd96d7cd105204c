<%@ Control Language="C#" ClassName="ListColumnsControl" Inherits="ASP.listcolumns_ascx" %>
<%-- The control is the compiled class ASP.listcolumns_ascx (ASP/); this file lets pages register it by Src. --%>
