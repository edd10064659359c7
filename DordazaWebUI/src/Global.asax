<%@ Application Language="C#" Inherits="Dordaza.Web.UI.Global_asax" %>
