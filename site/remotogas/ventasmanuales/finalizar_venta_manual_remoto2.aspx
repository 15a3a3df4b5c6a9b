<%@ Page Language="VB" AutoEventWireup="false" Inherits="centro.finalizar_venta_manual_remoto2" %>
<%@ Register TagPrefix="msg" Namespace="BunnyBear" Assembly="msgBox" %>
<html>
<head><title>Venta Manual Finalizada</title></head>
<body>
<form id="forma" method="post" runat="server">
<msg:msgBox id="Mensaje" runat="server" />
<h3><asp:Label id="Titulo" runat="server">Venta Manual Finalizada</asp:Label></h3>
<asp:TextBox id="CNumVentaPendiente" runat="server" Visible="false" />
<p>Usuario: <asp:Label id="LUsuario" runat="server" /></p>
<p>Razon Social: <asp:Label id="LRazonSocial" runat="server" /></p>
<p>Fecha: <asp:Label id="LFechaMov" runat="server" /></p>
<p>Estacion: <asp:Label id="LNumEs" runat="server" /></p>
<p>Monto: <asp:Label id="LMonto" runat="server" /></p>
<p>Posicion de Carga: <asp:Label id="LNumPosCarga" runat="server" /></p>
<p>Codigo de Registro: <asp:Label id="LCodAut2" runat="server" /></p>
<input type="hidden" id="LCodAut2Aux" runat="server" />
<p><asp:Button id="BtnRegresar" runat="server" Text="Regresar" /></p>
</form>
</body>
</html>
