<%@ Page Language="C#" AutoEventWireup="false" Inherits="galroLia.wpgKorekciaNadcas" %>
<!DOCTYPE html>
<html>
<head runat="server">
  <meta charset="utf-8" />
  <title>Korekcia nadčasu</title>
  <link href="Site.css" rel="stylesheet" />
  <script src="scripts/svydo.js"></script>
</head>
<body>
  <form id="form1" runat="server">
    <asp:ScriptManager ID="ScriptManager1" runat="server" />
  <asp:Literal ID="lblNadpis" runat="server" />
  <br />
  <div id="lblInfo" runat="server" visible="false">
    <fieldset id="fieldInfo" runat="server" class="fieldsetRedInfo">
      <asp:Label ID="lblInfoText" runat="server" />
    </fieldset>
  </div>
  <asp:GridView ID="gridTyzdne" runat="server" AutoGenerateColumns="false" OnRowDataBound="gridTyzdne_RowDataBound" />
  <br />
  <div id="div4M" runat="server" visible="false">
    <div id="div1" runat="server"></div>
    <asp:Label ID="lblPreplNadcasRokL" runat="server" />
    <asp:Label ID="lblPreplNadcasRok" runat="server" />
    <asp:Label ID="lblPriemer4Ml" runat="server" />
    <asp:Label ID="lblPriemer4M" runat="server" />
    <asp:Label ID="lblMaxNacas4Ml" runat="server" />
    <asp:Label ID="lblMaxNacas4M" runat="server" />
  </div>
  <div id="divUdaje" runat="server">
    <asp:PlaceHolder ID="PlaceHolder1" runat="server" />
  </div>
  <asp:Button ID="cmdOK" runat="server" Text="OK" />
  <br />
  </form>
</body>
</html>
