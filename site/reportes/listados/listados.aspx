<%@ Page Language="VB" AutoEventWireup="false" Inherits="centro.listados" %>
<html>
<head><title>Listados</title></head>
<body>
<form id="forma" method="post" runat="server">
<input type="hidden" id="idenvalidar" runat="server" />
<input type="hidden" id="idenvalidar2" runat="server" />
<input type="hidden" id="ad" runat="server" />
<input type="hidden" id="na" runat="server" />
<input type="hidden" id="ur" runat="server" />
<input type="hidden" id="adaptador" runat="server" />
<input type="hidden" id="opcion" runat="server" />
<h3><asp:Label id="Titulo" runat="server" Text="Listados" /></h3>
<asp:TextBox id="CNumCentro" runat="server" />
<asp:TextBox id="CNumEmpresa" runat="server" />
<p>Usuario: <asp:Label id="LUsuario" runat="server" /></p>
<p>Centro: <asp:Label id="LRazonSocialCentro" runat="server" /> <asp:Label id="LSiglasCentro" runat="server" /> <asp:Label id="LRFCCentro" runat="server" /></p>
<asp:Panel id="PanelDatosEmpresa" runat="server" Visible="false">
<p>Empresa: <asp:Label id="LRazonSocial" runat="server" /> <asp:Label id="LSiglas" runat="server" />
RFC: <asp:Label id="LRFC" runat="server" /> Saldo: <asp:Label id="LSaldo" runat="server" /></p>
</asp:Panel>
<asp:Panel id="PanelTipoReporte" runat="server">
<asp:RadioButtonList id="TipoReporte" runat="server" AutoPostBack="true">
<asp:ListItem Value="0" Selected="true">Empresas</asp:ListItem>
<asp:ListItem Value="1">Departamentos</asp:ListItem>
<asp:ListItem Value="2">Usuarios</asp:ListItem>
<asp:ListItem Value="3">Despachadores</asp:ListItem>
<asp:ListItem Value="4">Conductores (general)</asp:ListItem>
<asp:ListItem Value="5">Vehiculos (general)</asp:ListItem>
<asp:ListItem Value="6">Conductores de una empresa</asp:ListItem>
<asp:ListItem Value="7">Vehiculos de una empresa</asp:ListItem>
<asp:ListItem Value="8">Identificadores</asp:ListItem>
<asp:ListItem Value="9">Posiciones</asp:ListItem>
</asp:RadioButtonList>
<asp:Button id="BtnAceptar" runat="server" Text="Aceptar" />
<asp:Button id="BtnCancelar" runat="server" Text="Cancelar" />
</asp:Panel>
<asp:Panel id="PanelEmpresa" runat="server" Visible="false">
<p><asp:TextBox id="CBusqueda" runat="server" />
<asp:CheckBox id="Esporadicos" runat="server" Text="Esporadicos" />
<asp:Button id="BtnBuscar" runat="server" Text="Buscar" /></p>
<asp:DataGrid id="DatosEmpresas" runat="server" AutoGenerateColumns="false" AllowPaging="true" PageSize="20">
<Columns>
<asp:BoundColumn DataField="NumEmpresa" HeaderText="Num" />
<asp:BoundColumn DataField="EstadoOper" HeaderText="Estado" />
<asp:BoundColumn DataField="Siglas" HeaderText="Siglas" />
<asp:BoundColumn DataField="RazonSocial" HeaderText="Razon Social" />
<asp:BoundColumn DataField="Saldo" HeaderText="Saldo" />
<asp:BoundColumn DataField="RFC" HeaderText="RFC" />
<asp:ButtonColumn CommandName="Select" Text="Seleccionar" />
</Columns>
</asp:DataGrid>
<asp:Button id="BtnRegresar" runat="server" Text="Regresar" />
</asp:Panel>
</form>
</body>
</html>
