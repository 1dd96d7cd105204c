<%@ Control Language="C#" Inherits="attachments_ascx" %>
<%-- The control is the class attachments_ascx (AttachmentsControl.cs), built in code; this file lets pages register it by Src. --%>
