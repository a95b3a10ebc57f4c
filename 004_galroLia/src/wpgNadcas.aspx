<%@ Page Language="C#" AutoEventWireup="false" MasterPageFile="~/Site.Master" Inherits="galroLia.wpgNadcas" Title="Prehľad nadčasov" %>
<asp:Content ContentPlaceHolderID="MainContent" runat="server">
  <asp:ImageButton ID="cmdExcel" runat="server" ImageUrl="~/images/excel.png" AlternateText="Excel" ToolTip="Excel" />
  <br />
  <asp:Literal ID="ltlpgname" runat="server" />
  <br />
  <div id="lblInfo" runat="server" visible="false">
    <asp:Label ID="lblInfoText" runat="server" />
  </div>
  <asp:UpdatePanel ID="UpdatePanel1" runat="server"><ContentTemplate>
    <asp:Label ID="lblObdobieOd" runat="server" Text="Obdobie od" />
    <asp:TextBox ID="txtDatumOd" runat="server" />
    <ajaxToolkit:CalendarExtender ID="txtDatumOd_CalendarExtender" runat="server" TargetControlID="txtDatumOd" Format="dd.MM.yyyy" />
    <asp:Label ID="lblObdobieDo" runat="server" Text="do" />
    <asp:TextBox ID="txtDatumDo" runat="server" />
    <ajaxToolkit:CalendarExtender ID="txtDatumDo_CalendarExtender" runat="server" TargetControlID="txtDatumDo" Format="dd.MM.yyyy" />
    <asp:ImageButton ID="cmdPredMes" runat="server" ImageUrl="~/images/predmes.png" AlternateText="Predchádzajúci mesiac" ToolTip="Predchádzajúci mesiac" />
    <asp:ImageButton ID="cmdAktMes" runat="server" ImageUrl="~/images/aktmes.png" AlternateText="Aktuálny mesiac" ToolTip="Aktuálny mesiac" />
    <asp:ImageButton ID="cmdNaslMes" runat="server" ImageUrl="~/images/naslmes.png" AlternateText="Nasledujúci mesiac" ToolTip="Nasledujúci mesiac" />
  </ContentTemplate></asp:UpdatePanel>
  <br />
  <asp:Label ID="lblOrg" runat="server" />
  <asp:DropDownList ID="cboOrg" runat="server" />
  <br />
  <asp:Label ID="lblSku" runat="server" />
  <asp:DropDownList ID="cboSku" runat="server" />
  <br />
  <asp:Label ID="lblTrv" runat="server" Text="Nadčas dlhší ako" />
  <asp:TextBox ID="eCas" runat="server" />
  <ajaxToolkit:MaskedEditExtender ID="MaskedEditExtender2" runat="server" TargetControlID="eCas" Mask="99:99" MaskType="Time" />
  <asp:LinkButton ID="cmdFilter" runat="server" Text="Zobraziť výber" />
  <asp:GridView ID="GridView1" runat="server" AutoGenerateColumns="false" OnRowDataBound="GridView_RowDataBound" />
  <br />
</asp:Content>
