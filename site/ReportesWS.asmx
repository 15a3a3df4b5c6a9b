<%@ WebService Language="VB" Class="centro.ReportesWS" %>
