<%@ Page Language="C#" AutoEventWireup="true" Inherits="OrgUnitList" MasterPageFile="~/Navigation.master" Theme="Basic" enableEventValidation="false" ViewStateEncryptionMode="Never" %>
<%@ Register src="ListHeader.ascx" tagname="ListHeader" tagprefix="uc2" %>
<%@ Register Assembly="System.Web.Extensions, Version=4.0.0.0, Culture=neutral, PublicKeyToken=31bf3856ad364e35" Namespace="System.Web.UI" TagPrefix="asp" %>

<asp:Content ID="Content1" ContentPlaceHolderID="ContentPlaceHolder1" runat="Server">
      <uc2:ListHeader ID="ListHeader1" runat="server" />
    <asp:Label ID="Label1" runat="server" EnableTheming="false" ForeColor="Red" Text="Label" Visible="false"></asp:Label>
    <br />
    <br />


        <asp:TreeView ID="TreeView_OrgUnits" runat="server" ShowLines="True" 
            onselectednodechanged="TreeView_OrgUnits_SelectedNodeChanged" 
            Width="192px">
            <NodeStyle Font-Bold="False" />
            <HoverNodeStyle Font-Bold="True" />
        </asp:TreeView>


   
    
    <br />


    <asp:UpdatePanel ID="UpdatePanel1" runat="server">
        <ContentTemplate>
            <asp:Label ID="LabelName" runat="server" 
                Text='<%$ Resources:Resource, Name %>' 
                ></asp:Label>
            <asp:TextBox ID="Name" runat="server"></asp:TextBox>
            <asp:TextBox ID="OrgUnitID" runat="server" BorderStyle="None" Height="0px" 
                Width="0px" EnableTheming="false"></asp:TextBox><br />
            <asp:Label ID="LabelDescription" runat="server" 
                Text='<%$ Resources:Resource, Description %>' 
                ></asp:Label>
            <asp:TextBox ID="Description" runat="server" Height="100px" TextMode="MultiLine" 
                Width="400px"></asp:TextBox><br />
            <asp:Label ID="LabelUID" runat="server" 
                Text='<%$ Resources:Resource, UID %>' 
                ></asp:Label> 
            <asp:TextBox ID="UID" runat="server" ></asp:TextBox><br />

            <asp:Label ID="LabelParent" runat="server" SkinID="LongLabel" 
                Text='<%$ Resources:Resource, Parent_OrgUnit %>' 
                ></asp:Label>
             <asp:DropDownList ID="ParentOrgUnit" runat="server">
             </asp:DropDownList><BR />
            <asp:Button ID="Button_Insert" runat="server" onclick="Button_Insert_Click" 
                Text='<%$ Resources:Resource, Insert %>' 
                />
            <asp:Button ID="Button_Update" runat="server" onclick="Button_Update_Click" 
                Text='<%$ Resources:Resource, Update %>' 
                />
            <asp:Button ID="Button_Delete" runat="server" 
                onclick="Button_Delete_Click" CausesValidation="False" EnableTheming="False" 
                EnableViewState="False" OnClientClick="Javascript:return confirm('Are You Sure delete Org Unit ?');" 
                Text='<%$ Resources:Resource, Delete %>' 
                />
            <br />

        </ContentTemplate>
        <Triggers>
            <asp:AsyncPostBackTrigger ControlID="TreeView_OrgUnits" 
                EventName="SelectedNodeChanged" />
        </Triggers>
    </asp:UpdatePanel>


    
</asp:Content>
