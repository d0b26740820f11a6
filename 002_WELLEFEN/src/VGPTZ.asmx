<%@ WebService Class="WELLEFEN.Service1" %>
