<%@ Control Language="C#" AutoEventWireup="false" Inherits="Dordaza.Web.UI.CallForwardUserModuleFactory" %>
