<%@ Page Language="VB" AutoEventWireup="false" Inherits="jalvero_operacion_importarmovimientos_importar_ventas_selvoto" %>
<%@ Register TagPrefix="ajax" Namespace="AjaxControlToolkit" Assembly="AjaxControlToolkit" %>
<%@ Register TagPrefix="uc" TagName="BusquedaAjax" Src="~/controles/busquedaajax.ascx" %>
<html>
<head><title>Importar Ventas</title></head>
<body>
<form id="forma" runat="server">
<ajax:ToolkitScriptManager ID="ToolkitScriptManager1" runat="server" />
<input type="hidden" id="idenvalidar" runat="server" />
<input type="hidden" id="idenvalidar2" runat="server" />
<input type="hidden" id="ad" runat="server" />
<input type="hidden" id="na" runat="server" />
<input type="hidden" id="ur" runat="server" />
<input type="hidden" id="adaptador" runat="server" />
<input type="hidden" id="opcion" runat="server" />
<input type="hidden" id="Avance" runat="server" />
<asp:Label ID="Titulo" runat="server">Importar Ventas de Estacion</asp:Label>
<asp:Label ID="LUsuario" runat="server" />
<asp:TextBox ID="CNumUsuario" runat="server" Visible="False" />
<table>
<tr><td>Estacion</td><td><asp:DropDownList ID="ddEstacion" runat="server" DataTextField="Siglas" DataValueField="NumEs" /></td></tr>
<tr><td>Fecha Inicial</td><td><input type="text" id="CFechaInicial" runat="server" /> <asp:TextBox ID="CHoraInicial" runat="server" MaxLength="4" Columns="4" /></td></tr>
<tr><td>Fecha Final</td><td><input type="text" id="CFechaFinal" runat="server" /> <asp:TextBox ID="CHoraFinal" runat="server" MaxLength="4" Columns="4" /></td></tr>
<tr><td>Empresa</td><td><uc:BusquedaAjax ID="BusquedaEmpresa" runat="server" /></td></tr>
</table>
<asp:Button ID="btnBuscar" runat="server" Text="Buscar" />
</form>
</body>
</html>
