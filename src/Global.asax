<%@ Application Codebehind="Global.asax.vb" Inherits="UniversidadeLanvevio.MvcApplication" Language="VB" %>
