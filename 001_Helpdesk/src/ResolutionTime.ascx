<%@ Control Language="C#" ClassName="ResolutionTimeControl" Inherits="ASP.resolutiontime_ascx" %>
<%-- The control is the compiled class ASP.resolutiontime_ascx (ASP/); this file lets pages register it by Src. --%>
