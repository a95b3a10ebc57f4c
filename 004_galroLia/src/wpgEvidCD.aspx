<%@ Page Language="C#" AutoEventWireup="false" Inherits="galroLia.wpgEvidCD" %>
<!DOCTYPE html>
<html>
<head id="Head1" runat="server">
  <meta charset="utf-8" />
  <title>Evidencia celodenných prerušení</title>
  <link href="Site.css" rel="stylesheet" />
  <script src="scripts/svydo.js"></script>
</head>
<body>
  <form id="form1" runat="server">
    <asp:ScriptManager ID="ScriptManager1" runat="server" />
  <asp:Literal ID="lblNadpis" runat="server" Text="Evidencia celodenných prerušení" />
  <br />
  <div id="lblInfo" runat="server" visible="false">
    <fieldset id="fieldInfo" runat="server" class="fieldsetRedInfo">
      <asp:Label ID="lblInfoText" runat="server" />
    </fieldset>
  </div>
  <asp:Label ID="lblPrerus" runat="server" Text="Prerušenie" />
  <asp:DropDownList ID="cboPrerusenia" runat="server" />
  <asp:RadioButton ID="opCD" runat="server" GroupName="typ" Checked="true" />
  <asp:Label ID="Label8" runat="server" Text="Zaevidovať ako prerušenie" />
  <br />
  <asp:RadioButton ID="opPD" runat="server" GroupName="typ" />
  <asp:Label ID="Label9" runat="server" Text="Zaevidovať ako korekciu prerušenia" />
  <br />
  <asp:Label ID="lblDatumOd" runat="server" Text="Dátum od" />
  <asp:TextBox ID="eDatumOd" runat="server" />
  <ajaxToolkit:CalendarExtender ID="eDatumOd_CalendarExtender" runat="server" TargetControlID="eDatumOd" Format="dd.MM.yyyy" />
  <asp:Label ID="lblDatumDo" runat="server" Text="do" />
  <asp:TextBox ID="eDatumDo" runat="server" />
  <ajaxToolkit:CalendarExtender ID="eDatumDo_Calendarextender" runat="server" TargetControlID="eDatumDo" Format="dd.MM.yyyy" />
  <asp:RadioButton ID="opSDobou" runat="server" GroupName="doba" Checked="true" />
  <asp:Label ID="Label1" runat="server" Text="Podľa pracovnej doby" />
  <br />
  <asp:CheckBox ID="chkDni0000" runat="server" />
  <asp:Label ID="Label2" runat="server" Text="Aj dni s nulovým fondom" />
  <br />
  <asp:CheckBox ID="chkSviatokCezDobu" runat="server" />
  <asp:Label ID="Label3" runat="server" Text="Aj sviatky" />
  <br />
  <asp:RadioButton ID="opBezDoby" runat="server" GroupName="doba" />
  <asp:Label ID="Label5" runat="server" Text="Bez pracovnej doby" />
  <br />
  <asp:CheckBox ID="chkSoNe" runat="server" />
  <asp:Label ID="Label6" runat="server" Text="Aj soboty a nedele" />
  <br />
  <asp:CheckBox ID="chkSviatok" runat="server" />
  <asp:Label ID="Label7" runat="server" Text="Aj sviatky" />
  <br />
  <asp:CheckBox ID="chkPrepisat" runat="server" />
  <asp:Label ID="Label4" runat="server" Text="Prepísať zaevidované prerušenia" />
  <br />
  <asp:Button ID="cmdOK" runat="server" Text="OK" />
  <br />
  </form>
</body>
</html>
