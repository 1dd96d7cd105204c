<%@ Control Language="C#" ClassName="MyFileUploadControl" Inherits="ASP.myfileupload_ascx" %>
<%-- The control is the compiled class ASP.myfileupload_ascx (ASP/); this file lets pages register it by Src. --%>
