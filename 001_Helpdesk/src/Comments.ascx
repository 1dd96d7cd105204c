<%@ Control Language="C#" ClassName="CommentsControl" Inherits="ASP.comments_ascx" %>
<%-- The control is the compiled class ASP.comments_ascx (ASP/); this file lets pages register it by Src. --%>
