<%@ Page Language="C#" AutoEventWireup="true" Inherits="helpdesk.helpdesk.Pc_New_Log" %>
<!DOCTYPE html>
<html><head><meta charset="utf-8" /><title>PC 日志</title></head><body></body></html>
