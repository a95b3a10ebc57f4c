<%@ Page Language="C#" AutoEventWireup="false" MasterPageFile="~/Site.Master" Inherits="galroLia.wpgPritomnost" Title="Prítomnosť" %>
<asp:Content ContentPlaceHolderID="MainContent" runat="server">
  <asp:Literal ID="ltlpgname" runat="server" />
  <br />
  <div id="lblInfo" runat="server" visible="false">
    <asp:Label ID="lblInfoText" runat="server" />
  </div>
  <asp:Panel ID="AlphaFilterPanel" runat="server"></asp:Panel>
  <asp:Label ID="lblOrg" runat="server" />
  <asp:DropDownList ID="cboOrg" runat="server" />
  <br />
  <asp:Label ID="SkuLabel" runat="server" />
  <asp:DropDownList ID="SkuDropDown" runat="server" />
  <asp:GridView ID="GridView1" runat="server" AutoGenerateColumns="false" OnRowDataBound="GridView_RowDataBound" />
  <br />
</asp:Content>
