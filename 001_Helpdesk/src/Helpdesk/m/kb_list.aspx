<%@ Page Language="C#" AutoEventWireup="true" Inherits="helpdesk.m.kb_list" %>
<!DOCTYPE html>
<html>
<head runat="server">
    <meta charset="utf-8" />
    <meta name="viewport" content="width=device-width, initial-scale=1" />
    <title>知识库搜索</title>
    <link rel="stylesheet" href="../css/site.css" />
</head>
<body>
    <div class="main">
        <a href="kb.aspx">知识库</a>
        <form method="get" action="../helpdesk/searchresult.aspx">
            <input type="text" name="key" /> <input type="submit" value="搜索" />
        </form>
    </div>
</body>
</html>
