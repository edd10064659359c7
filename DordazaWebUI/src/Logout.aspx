<%@ Page Language="C#" AutoEventWireup="false" Inherits="Dordaza.Web.UI.Logout" %>
