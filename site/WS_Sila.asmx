<%@ WebService Language="VB" Class="centro.WS_Sila" %>
