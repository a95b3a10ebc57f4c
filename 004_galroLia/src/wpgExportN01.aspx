<%@ Page Language="C#" AutoEventWireup="false" Inherits="galroLia.wpgExportN01" %>
<!DOCTYPE html>
<html>
<head runat="server">
  <meta charset="utf-8" />
  <title>Export</title>
  <link href="Site.css" rel="stylesheet" />
  <script src="scripts/svydo.js"></script>
</head>
<body>
  <form id="form1" runat="server">
  <div id="divwait" runat="server">Čakajte, prosím…</div>
  </form>
</body>
</html>
