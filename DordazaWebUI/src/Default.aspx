<%@ Page Language="C#" AutoEventWireup="false" Inherits="Dordaza.Web.UI._Default" %>
<!DOCTYPE html>
<html>
<head><title>SIP Server Administration</title></head>
<frameset rows="60,*">
  <frame name="top" src="Top.aspx" />
  <frameset cols="200,*">
    <frame name="menu" src="TaskMenu.aspx" />
    <frame name="main" src="Main.aspx" />
  </frameset>
</frameset>
</html>
