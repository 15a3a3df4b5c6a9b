<%@ WebService Language="VB" Class="centro.WSBusquedas" %>
