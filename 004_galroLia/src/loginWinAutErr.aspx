<%@ Page Language="C#" AutoEventWireup="false" %>
<!DOCTYPE html>
<html>
<head>
  <meta charset="utf-8" />
  <title>Prihlásenie</title>
  <link href="Site.css" rel="stylesheet" />
</head>
<body>
  <fieldset class="fieldsetRedInfo">Prihlásenie cez Windows nie je povolené: používateľ nie je zamestnancom systému SVYDO.</fieldset>
  <a href="login.aspx">Prihlásenie</a>
</body>
</html>
