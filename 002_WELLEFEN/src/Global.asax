<%@ Application Inherits="WELLEFEN.Global" %>
