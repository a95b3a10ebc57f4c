<%@ Page Language="C#" AutoEventWireup="false" Inherits="galroLia.wpgPrerus2" %>
<!DOCTYPE html>
<html>
<head runat="server">
  <meta charset="utf-8" />
  <title>Prerušenia</title>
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
  <asp:Label ID="lblZamL" runat="server" />
  <asp:Label ID="lblZam" runat="server" />
  <asp:Label ID="lblObdobieL" runat="server" />
  <asp:Label ID="lblObdobie" runat="server" />
  <asp:GridView ID="gridPrerus" runat="server" AutoGenerateColumns="false" OnRowDataBound="gridPrerus_RowDataBound" />
  <asp:LinkButton ID="lnkZiadost" runat="server" Text="Žiadosť o opravu" Visible="false" />
  <asp:Button ID="cmdClose" runat="server" Text="Zavrieť" />
  <br />
  </form>
</body>
</html>
