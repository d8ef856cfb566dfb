<%@ Application Inherits="MvcApplication" Language="VB" %>
