<%@ WebService Language="VB" Class="centro.WS_Lectura" %>
