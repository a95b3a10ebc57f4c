<%@ Page Language="C#" AutoEventWireup="false" MasterPageFile="~/Site.Master" Inherits="galroLia.wpgPlanCD" Title="Plánovanie celodenných prerušení" %>
<asp:Content ContentPlaceHolderID="MainContent" runat="server">
  <asp:Literal ID="lblNadpis" runat="server" Text="Plánovanie celodenných prerušení" />
  <br />
  <div id="lblInfo" runat="server" visible="false">
    <fieldset id="fieldInfo" runat="server" class="fieldsetRedInfo">
      <asp:Label ID="lblInfoText" runat="server" />
    </fieldset>
  </div>
  <asp:Label ID="lblPrerus" runat="server" Text="Prerušenie" />
  <asp:DropDownList ID="cboPrerusenia" runat="server" />
  <br />
  <asp:Label ID="lblDatumOd" runat="server" Text="Dátum od" />
  <asp:TextBox ID="eDatumOd" runat="server" />
  <ajaxToolkit:CalendarExtender ID="eDatumOd_CalendarExtender" runat="server" TargetControlID="eDatumOd" Format="dd.MM.yyyy" />
  <asp:Label ID="lblDatumDo" runat="server" Text="do" />
  <asp:TextBox ID="eDatumDo" runat="server" />
  <ajaxToolkit:CalendarExtender ID="eDatumDo_Calendarextender" runat="server" TargetControlID="eDatumDo" Format="dd.MM.yyyy" />
  <asp:Button ID="cmdOK" runat="server" Text="OK" />
  <asp:GridView ID="gridPrehlad" runat="server" AutoGenerateColumns="false" OnRowDataBound="gridPrehlad_RowDataBound" />
  <br />
</asp:Content>
