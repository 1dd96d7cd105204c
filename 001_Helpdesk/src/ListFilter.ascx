<%@ Control Language="C#" ClassName="ListFilterControl" Inherits="ASP.listfilter_ascx" %>
<%-- The control is the compiled class ASP.listfilter_ascx (ASP/); this file lets pages register it by Src. --%>
