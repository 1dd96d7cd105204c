<%@ Page Language="C#" AutoEventWireup="true" Inherits="Helpdesk.Helpdesk.news_list" Codebehind="news_list.aspx.cs" %>

<!DOCTYPE html PUBLIC "-//W3C//DTD XHTML 1.0 Transitional//EN" "http://www.w3.org/TR/xhtml1/DTD/xhtml1-transitional.dtd">

<html xmlns="http://www.w3.org/1999/xhtml">
<head runat="server">
    <title></title>
     <link href="style.css" type="text/css" rel="stylesheet">
    <link href="../style.css" type="text/css" rel="stylesheet">
     <script language="JavaScript1.2" src="js/admin-forms.js"></script>
     <script language="JavaScript1.2" src="../js/admin-forms.js"></script>
</head>
<body>
    <form id="form1" runat="server">
         <asp:DataList ID="ds_searchresult" runat="server" DataSourceID="SqlDataSource1" 
                        CellPadding="0" CellSpacing="0">

                        <ItemTemplate>
                            
                            <div id="content-header">
                                &nbsp;</div>
                            <!-- ListRowROW Start -->
                            <div id="rowfull1">
                                <div class="toolbar_container">

                                    <div class="tbar">
                                        <div class="tbar-l">
                                        </div>
                                        <div class="text">
                                            <%#Eval("title")%>

                                        </div>
                                        <div class="tbar-r">
                                        </div>
                                    </div>
                                </div>
                            </div>
                            <img src="spacer.gif" alt="" width="1" height="1" border="0" />
                            <div id="rowfull2">
                                <div>
                                    
                                    <div class="DIV_Content">
                                        
										<h2 class="contentheading">
										
									    </h2> 
	
											
										<table width="98%" border="0" align="center" cellpadding="0" cellspacing="2">
                      <tr>
                        <td>
                        <div class="keshuru-fenxi">
                                  
                        <div style="float: left">
                 Posted By: [<%#Eval("username")%>] 
   
                    &nbsp; WrittenTime: [<%#Eval("postdate")%>] 
                       </div> 
                                
                         </div>
                          <div style="float:right">
                      
                      </div>
                        
                        </td>
                        <td 
                                class="backcontent"> 
                        
                        </td>
                        
                      </tr>
					   <tr>
                        
                        <td colspan="2" valign="top" ><span class="text-h1"></span>  <br/>
                        <span class="text_3"><font color="#888888" size="2">  <%#Eval("image")%> 
                                 <%#Eval("contents")%></font></span><br>
                        <div  >
                        <%#Eval("link_1")%>
                        &nbsp;
                         <%#Eval("link_2")%>
                        &nbsp;
                         <%#Eval("link_3")%>
                        &nbsp;
                         <%#Eval("link_4")%>
                        </div>
    
                        <hr width="100%" color="#c0c0c0" size="1"> </td>
                      </tr>
										
											
											
											
										</table>
										
                                      </div></div></div>
                            </ItemTemplate>
                    </asp:DataList>
                                        <asp:SqlDataSource ID="SqlDataSource1" runat="server" 
                            ConnectionString="<%$ ConnectionStrings:helpdeskconnectionstring %>" 
                            SelectCommand="select * from website_news order by postdate desc "></asp:SqlDataSource>
    </form>
</body>
</html>
