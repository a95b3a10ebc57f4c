<%@ Page Language="C#" AutoEventWireup="false" MasterPageFile="~/Site.Master" Inherits="galroLia.wpgZoznamZam" Title="Zoznam zamestnancov" %>
<asp:Content ContentPlaceHolderID="MainContent" runat="server">
  <asp:Literal ID="lblNadpis" runat="server" />
  <br />
  <div id="lblInfo" runat="server" visible="false">
    <asp:Label ID="lblInfoText" runat="server" />
  </div>
  <asp:LinkButton ID="lnkExport" runat="server" Text="Export do Excelu" />
  <asp:LinkButton ID="lnkUzav" runat="server" Text="Uzávierka" Visible="false" />
  <asp:Panel ID="pnlAX" runat="server"></asp:Panel>
  <asp:Label ID="lblOrg" runat="server" />
  <asp:DropDownList ID="cboOrg" runat="server" AutoPostBack="true" />
  <br />
  <asp:Label ID="lblSku" runat="server" />
  <asp:DropDownList ID="cboSku" runat="server" AutoPostBack="true" />
  <br />
  <div id="Div1" runat="server">
    <asp:DataList ID="DataList1" runat="server" RepeatColumns="3">
      <ItemTemplate>
        <asp:LinkButton runat="server" CommandName="zam" CommandArgument='<%# VratOsCislo((CalriTro.Zamestnanec)Container.DataItem) %>' Text='<%# VratMeno((CalriTro.Zamestnanec)Container.DataItem) %>' />
      </ItemTemplate>
    </asp:DataList>
  </div>
  <br />
</asp:Content>
