<%@ Page Language="C#" AutoEventWireup="true" Inherits="Helpdesk.Helpdesk.Deny" Codebehind="Deny.aspx.cs" %>

<!DOCTYPE html PUBLIC "-//W3C//DTD XHTML 1.0 Transitional//EN" "http://www.w3.org/TR/xhtml1/DTD/xhtml1-transitional.dtd">

<html xmlns="http://www.w3.org/1999/xhtml">
<head>
    <title>Helpdesk应用系统 权限错误</title>
<link rel="stylesheet" href="css/ui.all.css" type="text/css">
		<link rel="stylesheet" href="style.css" type="text/css">
        <link rel="stylesheet" href="Helpdesk/style.css" type="text/css">
		<script language="javascript" type="text/javascript" src="js/admin-forms.js"></script>
		<script type="text/javascript" src="js/jquery-1.4.2.min.js"></script>
		<script type="text/javascript" src="js/jquery-ui-all.custom.min.js"></script>
		<script type="text/javascript" src="js/jquery.effects.core.js"></script>
		<script type="text/javascript" src="js/boxycheck.js"></script>
</head>
<body>
    <form id="form1" runat="server">
	           <div id="wrapper2">
	            <div id="content">
	            <div class="wrap">
	             <div class="box" id="userinfodiv">
				        <div class="wrap">
				          <div class="form">
				          
				<h2>Permission Denied</h2>
                
                <fieldset>
                
                    <div class="form-item">

                    
                        <p class="box">

                            对不起，您没有权限执行请求的操作 <span id="spanDelayTime"></span>
                            <div></div>
                        </p>
                    </div>
                </fieldset>
                          </div>
                        </div>
                 </div>
                </div>
                </div>
               </div>
    </form>
</body>
</html>
