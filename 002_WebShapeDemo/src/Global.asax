<%@ Application Inherits="WebShape_Demo.Global" Language="VB" %>
