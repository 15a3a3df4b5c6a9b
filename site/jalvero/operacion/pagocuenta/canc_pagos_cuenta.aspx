<%@ Page Language="VB" AutoEventWireup="false" Inherits="ASP.jalvero_operacion_pagocuenta_canc_pagos_cuenta_aspx" ClassName="canc_pagos_cuenta_pagina" %>
