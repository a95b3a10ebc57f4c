<%@ Page Language="C#" AutoEventWireup="false" MasterPageFile="~/Site.Master" Inherits="galroLia.wpgElZiadSchval" Title="Schvaľovanie žiadostí" %>
<asp:Content ContentPlaceHolderID="MainContent" runat="server">
  <asp:ImageButton ID="cmdExcel" runat="server" ImageUrl="~/images/excel.png" AlternateText="Excel" ToolTip="Excel" />
  <br />
  <asp:Literal ID="lblNadpis" runat="server" />
  <br />
  <div id="lblInfo" runat="server" visible="false">
    <fieldset id="fieldInfo" runat="server" class="fieldsetRedInfo">
      <asp:Label ID="lblInfoText" runat="server" />
    </fieldset>
  </div>
  <asp:Label ID="lblPreObdobieOd" runat="server" />
  <asp:TextBox ID="eDatumObdOd" runat="server" />
  <ajaxToolkit:CalendarExtender ID="CalendarExtender1" runat="server" TargetControlID="eDatumObdOd" Format="dd.MM.yyyy" />
  <asp:Label ID="lblPreObdobieDo" runat="server" />
  <asp:TextBox ID="eDatumObdDo" runat="server" />
  <ajaxToolkit:CalendarExtender ID="CalendarExtender2" runat="server" TargetControlID="eDatumObdDo" Format="dd.MM.yyyy" />
  <asp:Label ID="Label3" runat="server" />
  <asp:CheckBox ID="chkNevybavene" runat="server" />
  <asp:Label ID="lblNevybavene" runat="server" />
  <asp:CheckBox ID="chkSchvalene" runat="server" />
  <asp:Image ID="Image2" runat="server" ImageUrl="~/images/ezaccept.png" />
  <asp:Label ID="lblSchvalene" runat="server" />
  <asp:CheckBox ID="chkZamietnute" runat="server" />
  <asp:Image ID="Image1" runat="server" ImageUrl="~/images/ezcancelled.png" />
  <asp:Label ID="lblZamietnute" runat="server" />
  <asp:Label ID="lblObdobieOd" runat="server" />
  <asp:TextBox ID="eDatumOd" runat="server" />
  <ajaxToolkit:CalendarExtender ID="eDatumOd_CalendarExtender" runat="server" TargetControlID="eDatumOd" Format="dd.MM.yyyy" />
  <asp:Label ID="lblDo" runat="server" />
  <asp:TextBox ID="eDatumDo" runat="server" />
  <ajaxToolkit:CalendarExtender ID="eDatumDo_CalendarExtender" runat="server" TargetControlID="eDatumDo" Format="dd.MM.yyyy" />
  <asp:Label ID="lblZiadatel" runat="server" />
  <asp:DropDownList ID="cboZiadatel" runat="server" />
  <br />
  <asp:Label ID="lblOrg" runat="server" />
  <asp:DropDownList ID="cboOrg" runat="server" />
  <br />
  <asp:Label ID="lblSku" runat="server" />
  <asp:DropDownList ID="cboSku" runat="server" />
  <br />
  <asp:Label ID="lblPrer" runat="server" />
  <asp:DropDownList ID="cboPrer" runat="server" />
  <asp:LinkButton ID="cmdFilter" runat="server" Text="Zobraziť výber" />
  <asp:LinkButton ID="lnkSchvalitVsetky" runat="server" Text="Schváliť všetky" />
  <br />
  <div id="divZamietnutAll" runat="server">
    <asp:LinkButton ID="lnkZamietnutVsetky" runat="server" Text="Zamietnuť všetky" />
  </div>
  <br />
  <asp:Label ID="lblPocet" runat="server" Visible="false" />
  <asp:GridView ID="gridPrehlad" runat="server" AutoGenerateColumns="false" OnRowDataBound="gridPrehlad_RowDataBound" />
  <br />
</asp:Content>
