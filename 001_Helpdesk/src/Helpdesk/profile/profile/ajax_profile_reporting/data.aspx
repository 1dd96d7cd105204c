<%@ Page Language="C#" AutoEventWireup="true" Inherits="profile.profile.ajax_profile_reporting.data" %>
