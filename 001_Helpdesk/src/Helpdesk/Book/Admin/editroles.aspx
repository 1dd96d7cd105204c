<%@ Page Language="C#" MasterPageFile="~/admin/Admin.Master" AutoEventWireup="True" Inherits="Book.Admin.Editroles" Codebehind="editroles.aspx.cs" %>

<asp:Content ContentPlaceHolderID="content" runat="server">


   <asp:GridView  ID="RoleList" runat="server" 
onrowdatabound="RoleList_RowDataBound" onrowcancelingedit="RoleList_RowCancelingEdit" 
onrowdeleting="RoleList_RowDeleting" onrowupdating="RoleList_RowUpdating" 
DataKeyNames="roleid" onrowediting="RoleList_EditCommand" AutoGenerateColumns="False">
<Columns>
														<asp:BoundField DataField="roleid" HeaderText="ID" ReadOnly="true" />
														<asp:BoundField DataField="role" HeaderText="角色名" />
														<asp:BoundField DataField="issystem" HeaderText="系统角色" ReadOnly="true" />

                              <asp:TemplateField HeaderText="编辑" ShowHeader="False">
                                <ItemTemplate>
                                  <asp:LinkButton ID="RoleEdit" runat="server" Text="编辑" 
                                    CausesValidation="false" CommandName="Edit"></asp:LinkButton>
                                </ItemTemplate>
                                <EditItemTemplate>
                                  <asp:LinkButton ID="RoleUpdate" runat="server" Text="更新" 
                                    CausesValidation="False" CommandName="Update"></asp:LinkButton>
                                  <asp:LinkButton ID="RoleCancelEdit" runat="server" Text="取消" 
                                    CausesValidation="False" CommandName="Cancel"></asp:LinkButton>
                                </EditItemTemplate>
                              </asp:TemplateField>
                              <asp:TemplateField HeaderText="删除" ShowHeader="False">
                                <ItemTemplate>
                                  <asp:LinkButton ID="RoleDelete" runat="server" 
                                    OnClientClick="return confirm('是否确定删除该角色');" Text="删除" 
                                    CausesValidation="false" CommandName="Delete"></asp:LinkButton>
                                </ItemTemplate>
                              </asp:TemplateField>



		</Columns>
    <AlternatingRowStyle CssClass="barlist-alternative" />
</asp:GridView>
       <asp:Panel ID="pnlAddRole" runat="server">

<div style="width:770px;">
 <yyc:SmartTextBox  ID="txtNewRole" runat="server"  placeholder="请填写角色名" CssClass="inputbox" />
 <asp:RequiredFieldValidator ID="RequiredFieldValidator1" runat="server" 

         ControlToValidate="txtNewRole" ErrorMessage="*" 

         ToolTip="请填写角色名"></asp:RequiredFieldValidator>

          <asp:Button ID="btnAdd" runat="server" Text="增加新角色" CssClass="button rbtn_fix" OnClick="btnAdd_Click" ></asp:Button>
    
    </div>
 </asp:Panel>

 
   <p class="navigatorstyle">

<asp:HyperLink ID="HyperLink2" runat="server" NavigateUrl="~/Book/Admin/Userlists.aspx">用户管理</asp:HyperLink>
<a>››</a>角色管理


 </p>


    


</asp:Content>
