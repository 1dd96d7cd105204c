<%@ Page Language="C#" AutoEventWireup="true" Inherits="Helpdesk.Helpdesk.Dashboard_my" Codebehind="Dashboard_.aspx.cs" %>

<!DOCTYPE html PUBLIC "-//W3C//DTD XHTML 1.0 Transitional//EN" "http://www.w3.org/TR/xhtml1/DTD/xhtml1-transitional.dtd">

<html xmlns="http://www.w3.org/1999/xhtml">
<head runat="server">
    <title>Tickets</title>
    <link href="style.css" type="text/css" rel="stylesheet">
    <link href="../style.css" type="text/css" rel="stylesheet">
     <link href="content.css" type="text/css" rel="stylesheet">
    <script language="JavaScript1.2" src="js/admin-forms.js"></script>
    <script language="JavaScript1.2" src="../js/admin-forms.js"></script>
    
    
</head>
<body>
    <form id="form1" runat="server">
        <div class="searchcolumns">
                        <div class="searchcolumnleft">
                            <div class="searchcolumnleft1">                             
                                ID：                 
                            </div>
                            <div class="searchcolumnleft2">
                                <asp:TextBox ID="txt_tickid" CssClass="whitetextbox_113px" runat="server"></asp:TextBox>                               
                            </div>
                        </div>
                        <div class="searchcolumnright50" >
                            <div class="searchcolumnleft1">
                               日期从 
                            </div>
                            <div class="searchcolumnleft2" style="">
                                <asp:TextBox ID="txt_from" CssClass="whitetextbox_113px" runat="server"></asp:TextBox>
                            从 <asp:TextBox ID="txt_to" CssClass="whitetextbox_113px" runat="server"></asp:TextBox>
                            </div>
                        </div>
                        <div class="searchcolumnleft">
                            <div class="searchcolumnleft1">
                               创建人
                            </div>
                            <div class="searchcolumnleft2">
                                <asp:TextBox ID="txt_username" CssClass="whitetextbox_113px" runat="server"></asp:TextBox>
                            </div>
                        </div>
                        <div class="searchcolumnright50" >
                            <div class="searchcolumnleft1">
                               状态
                            </div>
                            <div class="searchcolumnleft2" style="">
                            <asp:DropDownList ID="ddl_processstatus" runat="server">
                                            <asp:ListItem Value="">所有状态</asp:ListItem>
                                            <asp:ListItem Value="unsolved">待处理</asp:ListItem>
                                            <asp:ListItem Value="solved" Selected=True>已处理</asp:ListItem>
                                            <asp:ListItem Value="waitforclose">等住关闭</asp:ListItem>
                                            <asp:ListItem Value="closed">已关闭</asp:ListItem>
                                            <asp:ListItem Value="reopened">重开</asp:ListItem>
                                            </asp:DropDownList>
                            </div>
                        </div>
                         <div class="searchcolumnleft">
                            <div class="searchcolumnleft1">
                               关键字
                            </div>
                            <div class="searchcolumnleft2">
                                <asp:TextBox ID="txt_key" CssClass="whitetextbox_113px" runat="server"></asp:TextBox>
                            </div>
                        </div>
                        <div class="searchcolumnright50" >
                            <div class="searchcolumnleft1">
                              <asp:Button ID="Button1" runat="server" 
                                                CssClass="adddgreen" onclick="btn_search_Click" Text="执行过滤" />
                            </div>
                            <div class="searchcolumnleft2" style="">
                            
                            </div>
                        </div>
                    </div>
        <!-- ListRowROW Start -->
       

		<div id="content-header"><div id="rowtitle">
		
		     <div class="subject">Tickets 列表</div>
		    <div class="mode">
		<asp:Button ID="btn_open" CommandArgument="open" 
                                runat="server" CssClass="adddgreen" 
                                onclick="btnopenclose_Click" Text="Open" />
                            | <asp:Button ID="btnclose" runat="server" CssClass="adddgreen" 
                                onclick="btnopenclose_Click" Text="Close" CommandArgument="close" />


                            | <asp:Button ID="btndelete" runat="server" CssClass="adddorange" 
                                onclick="btndelete_Click" Text="Delete" />
        &nbsp;</div>
		</div><div id="rowbutton">&nbsp;


     设置状态为
        <asp:DropDownList ID="ddl_status" runat="server" CssClass="smallbox_100px">
    </asp:DropDownList> <asp:Button ID="btn_status" runat="server" 
                            CommandArgument="status" CssClass="adddgreen" 
                            onclick="btn_status_Click" Text="设置" />  <span></span>
     指派选中项目给
                            <asp:DropDownList ID="ddl_assign" runat="server" CssClass="smallbox_100px">
                            </asp:DropDownList>
                            &nbsp;<asp:Button ID="btn_assign" runat="server" CommandArgument="assign" 
                                CssClass="adddgreen" onclick="btn_assign_Click" Text="指派" />
		</div>
	        
          <div id="rowfull1">
                <div class="toolbar_container">
                
		                <div class="tbar">
			                    <div class="tbar-l">	</div>
				                <div  class="text">
				               

				                </div>
				            <div class="tbar-r"></div>
			                </div>
			             </div>
		                    </div>

		                    <img src="spacer.gif"  alt="" width="1" height="1" border="0" />
	                        
	                        <div id="rowfull2"><div>
	                        <div id="tbl">    

<table width="100%" border="0" cellspacing="0" cellpadding="0" class="adminlist">
  <tr>
    <td colspan="100">
    
    
    <table width="100%" border="0" cellspacing="0" cellpadding="0">
  <tr>
        <td class="menuback" width="35" height="25">&nbsp;</td>
        
        <td class="menuback2" align="left" width="30">ID</td>
       
        
        <td class="menuback2" align="left">事情</td>
         
         <td class="menuback2" align="left">创建人
         
         </td>
        
        <td class="menuback2" align="left">时间

        </td>

        <td class="menuback2" align="left">状态

        </td>
         <td class="menuback2" align="left">&nbsp;</td>
        <td class="menuback2" align="left">&nbsp;</td>
        <td class="menuback2" align="left">&nbsp;</td>
        <td class="menback3">
            <asp:DataPager ID="Pager" runat="server" PageSize="20" PagedControlID="lv_lists">
                <Fields>
                    <asp:NextPreviousPagerField ButtonType="Image" FirstPageImageUrl="images/first.gif"
                        ShowFirstPageButton="True" NextPageImageUrl="images/next.jpg" PreviousPageImageUrl="images/preview.jpg"
                        ShowNextPageButton="False" ShowPreviousPageButton="False" />
                    <asp:NumericPagerField ButtonCount="5" NextPageImageUrl="images/next2.gif" PreviousPageImageUrl="images/previous2.gif" />
                    <asp:NextPreviousPagerField ButtonType="Image" ShowNextPageButton="True" 
                        ShowPreviousPageButton="True" NextPageImageUrl="images/next.gif" PreviousPageImageUrl="images/last.gif" />
                <asp:NextPreviousPagerField ButtonType="Image" 
                        LastPageImageUrl="images/next3.gif" ShowLastPageButton="True" />
                </Fields>
            </asp:DataPager></td>
  </tr>
  <tr>
        <td class="menuback">
            &nbsp;</td>
        
        <td class="menuback2" align="left">ID</td>
       
        
        <td class="menuback2" align="left">事情</td>
         
         <td class="menuback2" align="left">创建人
         
         </td>
        
        <td class="menuback2" align="left">时间

        </td>

        <td class="menuback2" align="left">状态

        </td>
         <td class="menuback2" align="left">&nbsp;</td>
        <td class="menuback2" align="left">&nbsp;</td>
        <td class="menuback2" align="left">&nbsp;</td>
        <td class="menback3">操作</td>
  </tr>
  
  </table>
  </td>
  </tr>
  <tr>
  <td colspan="100">
     <asp:ListView ID="lv_lists" runat="server" 
         onpagepropertieschanging="lv_lists_PagePropertiesChanging">
<LayoutTemplate>
  <tr>
  <td colspan="100">
   <table width="100%" border="0" cellspacing="0" cellpadding="0">
  
 <tr id="itemPlaceholder" runat="server">
   </tr>
  
  </table></td>
  </tr>
  
  </LayoutTemplate>
          <ItemTemplate>
          
              <tr class="<%#isbold(Eval("assignuid")) %>">
                    <td class="menuback" width="35" height="25">
                        <input type="checkbox" id="CheckBox1" value='<%# Eval("id") %>' runat="server" />
                    </td>
                  
                     
                
                   <td align="left">
                     <a id="url" target="_top" href='ticket_view.aspx?id=<%# Eval("id") %>'> <%# Eval("id") %> </a>
                   </td>
                   
                    <td align="left">
                     
                     <a id="url" target="_top" href='ticket_view.aspx?id=<%# Eval("id") %>'><%# Eval("title")%></a>
                   </td>
                  
                    <td align="left">
                     <%# Eval("username")%>
                    </td>
                   
                    <td align="left">
                     <%# Eval("createdate")%>
                    </td>
                    <td align="left">
                   
                     <%# HelpdeskStatus.GetStatusByCode(Eval("status").ToString()) %>
                     </td>
                     
                 
                    <td align="left">
                     <asp:Image ImageUrl="images/caution-ani.gif" AlternateText="It is already the most sensitive,do not need to edit the button" ID="imgup" runat="server" />
                    </td>
                    <td align="left">
                    <asp:Image ImageUrl="images/caution-ani.gif" AlternateText="The lowest,do not need to edit the button" ID="img_down" runat="server" />
                    </td>
                    <td>
                        <img src="images/w.gif" width="20" height="3" />
                    </td>
                    
               </tr>
          
          </ItemTemplate>
          <AlternatingItemTemplate>
             <tr class="<%#isbold(Eval("assignuid")) %>">
                   <td class="menuback"  width="35" height="25">
                        <input type="checkbox" id="CheckBox1" value='<%#Eval("id") %>' runat="server" />
                    </td>
                   
                  
                   <td >
                    <a id="url" target="_top" href='ticket_view.aspx?id=<%#Eval("id") %>'> <%#Eval("id")%> </a>
                    </td>
                    
                    <td  align="left">
                     
                     <a id="url" target="_top" href='ticket_view.aspx?id=<%#Eval("id") %>'><%#Eval("title")%></a>
                    </td>
                  
                    <td align="left">
                       <%#Eval("username")%> 
                      
                    </td>
                   
                    <td  align="left">
                       <%#Eval("createdate")%> 
                      
                    </td>
                    <td align="left">
                       
                       <%#  HelpdeskStatus.GetStatusByCode(Eval("status").ToString())%> 
                      
                       </td>
                   
                   
                 
                     <td  align="left">
                      <asp:Image ImageUrl="images/caution-ani.gif" AlternateText="It is already the most sensitive,do not need to edit the button" ID="img_CategorUpButton" runat="server" />
                    </td>
                    <td align="left">
                     <asp:Image ImageUrl="images/caution-ani.gif" AlternateText="The lowest,do not need to edit the button" ID="img_cat_down" runat="server" />
                    </td>
                    <td class="menuback">
                             <a target="_top" href='ticket_view.aspx?id=<%#Eval("id") %>'>处理</a>

                    </td>
                    
               </tr>
              </AlternatingItemTemplate>
          </asp:ListView></td>
          </tr>
</table>
 </div></div></div>
        </div>
    </form>
</body>
</html>
