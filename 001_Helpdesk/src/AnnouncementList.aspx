<%@ Page Language="C#" MasterPageFile="~/Navigation.master" AutoEventWireup="true"
    Inherits="AnnouncementList" Theme="Basic" EnableEventValidation="false" ViewStateEncryptionMode="Never" %>

<%@ Register Src="ListHeader.ascx" TagName="ListHeader" TagPrefix="uc4" %>
<%@ Register Src="ListFilter.ascx" TagName="ListFilter" TagPrefix="uc5" %>

<%@ Register Assembly="ClassicWeb" Namespace="AjaxControlToolkit" TagPrefix="cc1" %>
<asp:Content ID="Content1" ContentPlaceHolderID="ContentPlaceHolder1" runat="Server">
  <uc4:ListHeader ID="ListHeader1" runat="server" />
  <uc5:ListFilter ID="ListFilter" runat="server" />

  <asp:ObjectDataSource ID="ObjectDataSource1" runat="server" DeleteMethod="DeleteAnnouncement" 
    SelectMethod="GetAnnouncementList" TypeName="GLOBAL">
    <DeleteParameters>
        <asp:Parameter Name="ANNOUNCEMENT_ID" Type="Int32" />
    </DeleteParameters>
  </asp:ObjectDataSource>

  <asp:GridView ID="GridView1" runat="server" AutoGenerateColumns="False" 
        DataKeyNames="ANNOUNCEMENT_ID" ShowFooter="True" 
        DataSourceID="ObjectDataSource1"  AllowPaging="True" AllowSorting="True" OnRowDataBound="GridView1_RowDataBound" OnSorting="GridView1_Sorting" >

      <Columns>
      
      <asp:templatefield ShowHeader="False" >
        <itemtemplate>
          <asp:imagebutton SkinID="AttributeImg" ID="ID_DELETE" ImageUrl="images/delete.gif" CommandName="Delete" ToolTip="<%$Resources:Resource, Delete %>" AlternateText="<%$Resources:Resource, Delete %>" OnClientClick="<%$Resources:Resource, JS_AreYouSureDelete %>" runat="server" />
        </itemtemplate>
      </asp:templatefield> 

      <asp:templatefield ShowHeader="False" >
        <itemtemplate>
        <asp:imagebutton SkinID="AttributeImg" ID="Button_Edit" ImageUrl="images/edit.gif" ToolTip="<%$Resources:Resource, Update %>" PostBackUrl='<%# "AnnouncementPage.aspx?ID=" + DataBinder.Eval(Container.DataItem, "ANNOUNCEMENT_ID") %>' AlternateText="<%$Resources:Resource, Update %>" runat="server" />
        </itemtemplate>
      </asp:templatefield>
   
      <asp:templatefield HeaderText="<%$Resources:Resource, Date %>" SortExpression="ANNOUNCEMENT_DATE">
        <itemtemplate>
          <%# DataBinder.Eval(Container.DataItem, "ANNOUNCEMENT_DATE", Session["DateFormat"].ToString())%>
        </itemtemplate>
      </asp:templatefield> 

      <asp:templatefield HeaderText="<%$Resources:Resource, Name %>" SortExpression="ANNOUNCEMENT_NAME">
        <itemtemplate>
          <%# Server.HtmlEncode(Convert.ToString(DataBinder.Eval(Container.DataItem, "ANNOUNCEMENT_NAME")))%>
        </itemtemplate>
      </asp:templatefield>

      <asp:templatefield HeaderText="<%$Resources:Resource, Type %>" SortExpression="ITEMTYPE_NAME">
        <itemtemplate>
          <%# Server.HtmlEncode(Convert.ToString(DataBinder.Eval(Container.DataItem, "ITEMTYPE_NAME")))%>
        </itemtemplate>
      </asp:templatefield>
      
      <asp:templatefield HeaderText="<%$Resources:Resource, Category%>" SortExpression="ITEMCATEGORY_NAME">
        <itemtemplate>
          <%# Server.HtmlEncode(Convert.ToString(DataBinder.Eval(Container.DataItem, "ITEMCATEGORY_NAME")))%>
        </itemtemplate>
      </asp:templatefield>

      
      <asp:templatefield HeaderText="<%$Resources:Resource, Visitors %>" SortExpression="VISITORS">
        <itemtemplate>
          <%# DataBinder.Eval(Container.DataItem, "VISITORS")%>
        </itemtemplate>
      </asp:templatefield>
      
      <asp:templatefield  HeaderText="<%$Resources:Resource, Rating %>" SortExpression="RATING">
        <itemtemplate>
            <cc1:Rating ID="Rating" SkinID="Static" ReadOnly="true" CurrentRating='<%# DataBinder.Eval(Container.DataItem, "RATING") == DBNull.Value ? 0 : Convert.ToInt32(DataBinder.Eval(Container.DataItem, "RATING")) %>' EmptyStarCssClass="emptyRatingStar"
               FilledStarCssClass="filledRatingStar" WaitingStarCssClass="savedRatingStar" StarCssClass="ratingStar" MaxRating="5" runat="server"> 
            </cc1:Rating> 
		  </itemtemplate>
        <ItemStyle Width="100px"></ItemStyle>
      </asp:templatefield>
      
      <asp:templatefield HeaderText="<%$Resources:Resource, OrgUnit %>" SortExpression="ANNOUNCEMENT_ORGUNIT_ID">
        <itemtemplate>
         <%# Server.HtmlEncode(Convert.ToString(GLOBAL.GetOrgUnitNameByID(Convert.ToInt32(DataBinder.Eval(Container.DataItem, "ANNOUNCEMENT_ORGUNIT_ID")))))%>
        </itemtemplate>
      </asp:templatefield>
      
      <asp:templatefield HeaderText="<%$Resources:Resource, Select %>" >
        <itemtemplate>
          <asp:CheckBox SkinID="Static" ID="chkSelect"  ToolTip="<%$Resources:Resource, Select %>" runat="server" />
        </itemtemplate>
        <HeaderTemplate>
          <asp:CheckBox SkinID="Static" ID="chkSelectAll" Text="<%$Resources:Resource, Select %>" runat="server" />
        </HeaderTemplate>
        <FooterTemplate>
          <asp:Label SkinID="Static" Font-Bold="True" EnableTheming="False" 
                ForeColor="#810000" ID="LabelTotal" runat="server" />
        </FooterTemplate>
        <HeaderStyle />
      </asp:templatefield>
      
      </Columns>

    </asp:GridView>
  <br />
  <asp:Button SkinID="Long" ID="Button_Insert" Text="<%$Resources:Resource, Insert %>"  ToolTip="<%$Resources:Resource, Insert %>" OnClick="Button_Insert_Click"  runat="server" />
  <asp:Button SkinID="Long" ID="Button_Delete" Text="<%$Resources:Resource, Delete Selected %>"  ToolTip="<%$Resources:Resource, Delete Selected %>" OnClick="Button_Delete_Click"  runat="server" /><br />
</asp:Content>
