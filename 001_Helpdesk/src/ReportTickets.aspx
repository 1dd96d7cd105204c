<%@ Page Language="C#" MasterPageFile="~/Navigation.master" AutoEventWireup="true" Inherits="ReportTickets" Title="" EnableEventValidation="false" Theme="Basic" ViewStateEncryptionMode="Never" %>
<%@ Register Src="~/ListHeader.ascx" TagName="ListHeader" TagPrefix="uc1" %>

<asp:Content ID="Content1" ContentPlaceHolderID="ContentPlaceHolder1" runat="server">
  <uc1:ListHeader ID="ListHeader1" runat="server" />
  <br />

  <asp:HiddenField ID="sCmd1" runat="server" />
  <asp:HiddenField ID="sCmd2" runat="server" />
  <asp:HiddenField ID="sCmd3" runat="server" />

  <asp:ObjectDataSource ID="ObjectDataSource1" runat="server" SelectMethod="FillMyDataSet" TypeName="GLOBAL">
    <SelectParameters>
      <asp:ControlParameter Name="sCmd" ControlID="sCmd1" PropertyName="Value" Type="String" />
    </SelectParameters>
  </asp:ObjectDataSource>
  <asp:ObjectDataSource ID="ObjectDataSource2" runat="server" SelectMethod="FillMyDataSet" TypeName="GLOBAL">
    <SelectParameters>
      <asp:ControlParameter Name="sCmd" ControlID="sCmd2" PropertyName="Value" Type="String" />
    </SelectParameters>
  </asp:ObjectDataSource>
  <asp:ObjectDataSource ID="ObjectDataSource3" runat="server" SelectMethod="FillMyDataSet" TypeName="GLOBAL">
    <SelectParameters>
      <asp:ControlParameter Name="sCmd" ControlID="sCmd3" PropertyName="Value" Type="String" />
    </SelectParameters>
  </asp:ObjectDataSource>
  <br />

  <table>
    <tr>
      <td>
        <asp:Label ID="LabelMonth" runat="server" Text="<%$ Resources:Resource, Month %>"></asp:Label>
        <asp:DropDownList ID="Month" runat="server" AutoPostBack="true"></asp:DropDownList>
      </td>
      <td>
        <asp:Label ID="LabelUser" runat="server" Text="<%$ Resources:Resource, User %>"></asp:Label>
        <asp:DropDownList ID="UserList" runat="server" AutoPostBack="true"></asp:DropDownList>
      </td>
    </tr>
  </table>

  <asp:UpdatePanel ID="UpdatePanel1" runat="server">
    <ContentTemplate>
  <table>
    <tr>
      <td>
        <asp:Label ID="LabelChart1" runat="server" SkinID="TitleLabel" Text="<%$ Resources:Resource, ReportTicketResolutionTime %>"></asp:Label>
        <asp:GridView ID="GridView1" runat="server" PageSize="20" AutoGenerateColumns="false" DataKeyNames="ITEMS1" ShowFooter="true" DataSourceID="ObjectDataSource1" AllowPaging="true" AllowSorting="true">
          <Columns>
            <asp:BoundField DataField="ITEMS1" SortExpression="ITEMS1" HeaderText="<%$ Resources:Resource, Hours %>" />
            <asp:BoundField DataField="VALUES1" SortExpression="VALUES1" HeaderText="<%$ Resources:Resource, Count %>" />
          </Columns>
        </asp:GridView>
      </td>
      <td>
        <asp:Chart ID="Chart1" runat="server" ImageStorageMode="UseHttpHandler" DataSourceID="ObjectDataSource1" BackColor="#DDDDDD" BackGradientStyle="TopBottom" BorderDashStyle="Solid" BorderWidth="2px" IsSoftShadows="False" IsMapEnabled="False" Palette="None" RenderType="ImageTag">
          <BorderSkin SkinStyle="Emboss" />
          <Series>
            <asp:Series Name="Series1" ChartType="Bar" Legend="Legend1" Palette="Pastel" XValueMember="ITEMS1" YValueMembers="VALUES1" BorderColor="180, 0, 0, 0" Color="180, 180, 0, 0"></asp:Series>
          </Series>
          <ChartAreas>
            <asp:ChartArea Name="ChartArea1" BackSecondaryColor="Transparent" BackColor="Transparent" ShadowColor="Transparent" BackGradientStyle="TopBottom">
              <AxisY Title=""></AxisY>
              <AxisX Title="">
                <LabelStyle Interval="24" />
              </AxisX>
              <Area3DStyle Enable3D="True" LightStyle="Realistic" />
            </asp:ChartArea>
          </ChartAreas>
        </asp:Chart>
      </td>
      <td>
      </td>
    </tr>

    <tr>
      <td>
        <asp:Label ID="LabelCategory" runat="server" SkinID="TitleLabel" Text="<%$ Resources:Resource, Category %>"></asp:Label>
        <asp:GridView ID="GridView2" runat="server" PageSize="20" AutoGenerateColumns="false" DataKeyNames="ITEMS1" ShowFooter="true" DataSourceID="ObjectDataSource2" AllowPaging="true" AllowSorting="true">
          <Columns>
            <asp:BoundField DataField="ITEMS1" SortExpression="ITEMS1" HeaderText="<%$ Resources:Resource, Category %>" />
            <asp:BoundField DataField="VALUES1" SortExpression="VALUES1" HeaderText="<%$ Resources:Resource, Count %>" />
            <asp:BoundField DataField="MINUTES" SortExpression="MINUTES" HeaderText="<%$ Resources:Resource, Minutes %>" />
          </Columns>
        </asp:GridView>
      </td>
      <td>
        <asp:Chart ID="Chart2_1" runat="server" ImageStorageMode="UseHttpHandler" DataSourceID="ObjectDataSource2" BackColor="#DDDDDD" BackGradientStyle="TopBottom" BorderDashStyle="Solid" BorderWidth="2px" IsSoftShadows="False" IsMapEnabled="False" Palette="None" RenderType="ImageTag">
          <BorderSkin SkinStyle="Emboss" />
          <Series>
            <asp:Series Name="Series1" ChartType="Bar" Legend="Legend1" Palette="Pastel" XValueMember="ITEMS1" YValueMembers="VALUES1" BorderColor="180, 0, 0, 0" Color="180, 180, 0, 0" ChartArea="ChartArea1"></asp:Series>
          </Series>
          <ChartAreas>
            <asp:ChartArea Name="ChartArea1" BackSecondaryColor="Transparent" BackColor="Transparent" ShadowColor="Transparent" BackGradientStyle="TopBottom">
              <AxisX>
                <LabelStyle Interval="24" />
              </AxisX>
              <Area3DStyle Enable3D="True" LightStyle="Realistic" />
            </asp:ChartArea>
          </ChartAreas>
        </asp:Chart>
      </td>
      <td>
        <asp:Chart ID="Chart2_2" runat="server" ImageStorageMode="UseHttpHandler" DataSourceID="ObjectDataSource2" BackColor="#DDDDDD" BackGradientStyle="TopBottom" BorderDashStyle="Solid" BorderWidth="2px" IsSoftShadows="False" IsMapEnabled="False" Palette="None" RenderType="ImageTag">
          <Legends>
            <asp:Legend Name="Default" BackColor="Transparent" IsEquallySpacedItems="True" IsTextAutoFit="False"></asp:Legend>
          </Legends>
          <BorderSkin SkinStyle="Emboss" />
          <Series>
            <asp:Series Name="Series2" ChartType="Pie" CustomProperties="PieDrawingStyle=Concave" ToolTip="#PERCENT{P1}" Label="#PERCENT{P1}" LegendText="#AXISLABEL (#PERCENT)" XValueMember="ITEMS1" YValueMembers="VALUES1" BorderColor="180, 0, 0, 0" Color="180, 180, 0, 0"></asp:Series>
          </Series>
          <ChartAreas>
            <asp:ChartArea Name="ChartArea1" BackSecondaryColor="Transparent" BackColor="Transparent" ShadowColor="Transparent" BackGradientStyle="TopBottom">
            </asp:ChartArea>
          </ChartAreas>
        </asp:Chart>
      </td>
    </tr>

    <tr>
      <td>
        <asp:Label ID="LabelStatus" runat="server" SkinID="TitleLabel" Text="<%$ Resources:Resource, Status %>"></asp:Label>
        <asp:GridView ID="GridView3" runat="server" PageSize="20" AutoGenerateColumns="false" DataKeyNames="ITEMS1" ShowFooter="true" DataSourceID="ObjectDataSource3" AllowPaging="true" AllowSorting="true">
          <Columns>
            <asp:BoundField DataField="ITEMS1" SortExpression="ITEMS1" HeaderText="<%$ Resources:Resource, Status %>" />
            <asp:BoundField DataField="VALUES1" SortExpression="VALUES1" HeaderText="<%$ Resources:Resource, Count %>" />
            <asp:BoundField DataField="MINUTES" SortExpression="MINUTES" HeaderText="<%$ Resources:Resource, Minutes %>" />
          </Columns>
        </asp:GridView>
      </td>
      <td>
        <asp:Chart ID="Chart3_1" runat="server" ImageStorageMode="UseHttpHandler" DataSourceID="ObjectDataSource3" BackColor="#DDDDDD" BackGradientStyle="TopBottom" BorderDashStyle="Solid" BorderWidth="2px" IsSoftShadows="False" IsMapEnabled="False" Palette="None" RenderType="ImageTag">
          <BorderSkin SkinStyle="Emboss" />
          <Series>
            <asp:Series Name="Series1" ChartType="Bar" Legend="Legend1" Palette="Pastel" XValueMember="ITEMS1" YValueMembers="VALUES1" BorderColor="180, 0, 0, 0" Color="180, 180, 0, 0"></asp:Series>
          </Series>
          <ChartAreas>
            <asp:ChartArea Name="ChartArea1" BackSecondaryColor="Transparent" BackColor="Transparent" ShadowColor="Transparent" BackGradientStyle="TopBottom">
              <AxisY Title=""></AxisY>
              <AxisX Title="">
                <LabelStyle Interval="24" />
              </AxisX>
              <Area3DStyle Enable3D="True" LightStyle="Realistic" />
            </asp:ChartArea>
          </ChartAreas>
        </asp:Chart>
      </td>
      <td>
        <asp:Chart ID="Chart3_2" runat="server" ImageStorageMode="UseHttpHandler" DataSourceID="ObjectDataSource3" BackColor="#DDDDDD" BackGradientStyle="TopBottom" BorderDashStyle="Solid" BorderWidth="2px" IsSoftShadows="False" IsMapEnabled="False" Palette="None" RenderType="ImageTag">
          <Legends>
            <asp:Legend Name="Default" BackColor="Transparent" IsEquallySpacedItems="True" IsTextAutoFit="False"></asp:Legend>
          </Legends>
          <BorderSkin SkinStyle="Emboss" />
          <Series>
            <asp:Series Name="Series2" ChartType="Pie" CustomProperties="PieDrawingStyle=Concave" ToolTip="#PERCENT{P1}" Label="#PERCENT{P1}" LegendText="#AXISLABEL (#PERCENT)" XValueMember="ITEMS1" YValueMembers="VALUES1" BorderColor="180, 0, 0, 0" Color="180, 180, 0, 0"></asp:Series>
          </Series>
          <ChartAreas>
            <asp:ChartArea Name="ChartArea1" BackSecondaryColor="Transparent" BackColor="Transparent" ShadowColor="Transparent" BackGradientStyle="TopBottom">
            </asp:ChartArea>
          </ChartAreas>
        </asp:Chart>
      </td>
    </tr>

  </table>
    </ContentTemplate>
    <Triggers>
      <asp:AsyncPostBackTrigger ControlID="Month" EventName="SelectedIndexChanged" />
      <asp:AsyncPostBackTrigger ControlID="UserList" EventName="SelectedIndexChanged" />
    </Triggers>
  </asp:UpdatePanel>
  <asp:UpdateProgress ID="UpdateProgress1" runat="server" DisplayAfter="1">
    <ProgressTemplate>
      <asp:Image ID="ProgressImage" runat="server" ImageUrl="~/images/ProgressIndicator.gif" />
    </ProgressTemplate>
  </asp:UpdateProgress> 
  <br />
  <asp:Label ID="Label1" runat="server" EnableTheming="false" ForeColor="Red" Visible="false"></asp:Label>
</asp:Content>
