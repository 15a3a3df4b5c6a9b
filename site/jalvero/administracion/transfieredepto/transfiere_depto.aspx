<%@ Page Language="VB" AutoEventWireup="false" Inherits="centro.transfiere_depto" %>
<html>
<head><title>Transferir Departamento a otra Empresa</title></head>
<body>
<form id="forma" method="post" runat="server">
<input type="hidden" id="idenvalidar" runat="server" />
<input type="hidden" id="idenvalidar2" runat="server" />
<input type="hidden" id="ad" runat="server" />
<input type="hidden" id="na" runat="server" />
<input type="hidden" id="ur" runat="server" />
<input type="hidden" id="adaptador" runat="server" />
<input type="hidden" id="opcion" runat="server" />
<h3><asp:Label id="Titulo" runat="server">Transferir Departamento a otra Empresa</asp:Label></h3>
<asp:TextBox id="CProducto" runat="server" Visible="false" />
<asp:TextBox id="CNumUsuario" runat="server" Visible="false" />
<p>Usuario: <asp:Label id="LUsuario" runat="server" /></p>
<p>Empresa Origen: <asp:DropDownList id="EmpresaOrigen" runat="server" AutoPostBack="true" />
<asp:RequiredFieldValidator id="VEmpresaOrigen" runat="server" ControlToValidate="EmpresaOrigen" ErrorMessage="*" /></p>
<p>Departamento: <asp:DropDownList id="DeptoOrigen" runat="server" AutoPostBack="true" />
<asp:RequiredFieldValidator id="VDeptoOrigen" runat="server" ControlToValidate="DeptoOrigen" ErrorMessage="*" /></p>
<asp:DataGrid id="DatosConductores" runat="server" AutoGenerateColumns="false" AllowPaging="true" PageSize="10" Visible="false">
<Columns>
<asp:BoundColumn DataField="Nombre" HeaderText="Conductor" />
<asp:BoundColumn DataField="SobreNombre" HeaderText="Sobrenombre" />
</Columns>
</asp:DataGrid>
<asp:DataGrid id="DatosVehiculos" runat="server" AutoGenerateColumns="false" AllowPaging="true" PageSize="10" Visible="false">
<Columns>
<asp:BoundColumn DataField="Descripcion" HeaderText="Vehiculo" />
<asp:BoundColumn DataField="Placas" HeaderText="Placas" />
</Columns>
</asp:DataGrid>
<p>Empresa Destino: <asp:DropDownList id="EmpresaDestino" runat="server" />
<asp:RequiredFieldValidator id="VEmpresaDestino" runat="server" ControlToValidate="EmpresaDestino" ErrorMessage="*" /></p>
<asp:Button id="BtnAceptar" runat="server" Text="Aceptar" />
</form>
</body>
</html>
