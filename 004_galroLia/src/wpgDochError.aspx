<%@ Page Language="C#" AutoEventWireup="false" Inherits="galroLia.wpgDochError" %>
<!DOCTYPE html>
<html>
<head runat="server">
  <meta charset="utf-8" />
  <title>Chyba</title>
  <link href="Site.css" rel="stylesheet" />
</head>
<body>
  <fieldset class="fieldsetRedInfo">
    <asp:Label ID="lblInfoText" runat="server" />
  </fieldset>
  <a href="Default.aspx">Úvod</a>
</body>
</html>
