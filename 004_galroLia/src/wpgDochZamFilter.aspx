<%@ Page Language="C#" AutoEventWireup="false" MasterPageFile="~/Site.Master" Inherits="galroLia.wpgDochZamFilter" Title="Spracovanie dochádzky" %>
<asp:Content ContentPlaceHolderID="MainContent" runat="server">
  <asp:Literal ID="ltlSpracDoch" runat="server" />
  <br />
  <div id="lblInfo" runat="server" visible="false">
    <asp:Label ID="lblInfoText" runat="server" />
  </div>
  <asp:UpdatePanel ID="UpdatePanel1" runat="server"><ContentTemplate>
    <asp:Label ID="lblObdobieOd" runat="server" />
    <asp:TextBox ID="txtDatumOd" runat="server" />
    <ajaxToolkit:CalendarExtender ID="txtDatumOd_CalendarExtender" runat="server" TargetControlID="txtDatumOd" Format="dd.MM.yyyy" />
    <asp:Label ID="lblObdobieDo" runat="server" />
    <asp:TextBox ID="txtDatumDo" runat="server" />
    <ajaxToolkit:CalendarExtender ID="txtDatumDo_CalendarExtender" runat="server" TargetControlID="txtDatumDo" Format="dd.MM.yyyy" />
    <asp:ImageButton ID="cmdPredMes" runat="server" ImageUrl="~/images/predmes.png" AlternateText="Predchádzajúci mesiac" ToolTip="Predchádzajúci mesiac" />
    <asp:ImageButton ID="cmdDoVcera" runat="server" ImageUrl="~/images/dovcera.png" AlternateText="Do včera" ToolTip="Do včera" />
    <asp:ImageButton ID="cmdAktPoDnesok" runat="server" ImageUrl="~/images/aktpodnesok.png" AlternateText="Aktuálny mesiac po dnešok" ToolTip="Aktuálny mesiac po dnešok" />
    <asp:ImageButton ID="cmdAktMes" runat="server" ImageUrl="~/images/aktmes.png" AlternateText="Aktuálny mesiac" ToolTip="Aktuálny mesiac" />
    <asp:ImageButton ID="cmdNaslMes" runat="server" ImageUrl="~/images/naslmes.png" AlternateText="Nasledujúci mesiac" ToolTip="Nasledujúci mesiac" />
  </ContentTemplate></asp:UpdatePanel>
  <asp:Panel ID="pnlVed" runat="server">
    <asp:RadioButton ID="opPrihlasZam" runat="server" GroupName="zam" Checked="true" />
    <asp:Label ID="lblPrihlasZam" runat="server" />
    <br />
    <asp:RadioButton ID="opPodriadZam" runat="server" GroupName="zam" />
    <asp:Label ID="lblPodriadZam" runat="server" />
  </asp:Panel>
  <asp:Button ID="cmdOK" runat="server" Text="OK" />
  <br />
</asp:Content>
