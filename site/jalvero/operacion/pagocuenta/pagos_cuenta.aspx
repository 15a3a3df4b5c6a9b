<%@ Page Language="VB" AutoEventWireup="false" Inherits="ASP.jalvero_operacion_pagocuenta_pagos_cuenta_aspx" ClassName="pagos_cuenta_pagina" %>
