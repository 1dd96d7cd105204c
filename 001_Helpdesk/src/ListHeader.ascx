<%@ Control Language="C#" ClassName="ListHeaderControl" Inherits="ASP.listheader_ascx" %>
<%-- The control is the compiled class ASP.listheader_ascx (ASP/); this file lets pages register it by Src. --%>
