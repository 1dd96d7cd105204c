<%@ Control Language="C#" ClassName="LoggingControl" Inherits="ASP.logging_ascx" %>
<%-- The control is the compiled class ASP.logging_ascx (ASP/); this file lets pages register it by Src. --%>
