<%@ Application Language="VB" Inherits="ASP.global_asax" ClassName="centro_global" %>
