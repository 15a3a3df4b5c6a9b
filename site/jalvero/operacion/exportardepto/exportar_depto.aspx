<%@ Page Language="VB" AutoEventWireup="false" Inherits="centro.exportar_depto" %>
<html>
<head><title>Exportar Departamento</title></head>
<body>
<form id="forma" method="post" runat="server">
<input type="hidden" id="idenvalidar" runat="server" />
<input type="hidden" id="idenvalidar2" runat="server" />
<input type="hidden" id="ad" runat="server" />
<input type="hidden" id="na" runat="server" />
<input type="hidden" id="ur" runat="server" />
<input type="hidden" id="adaptador" runat="server" />
<input type="hidden" id="opcion" runat="server" />
<h3><asp:Label id="Titulo" runat="server">Exportar Departamento</asp:Label></h3>
<asp:TextBox id="CProducto" runat="server" Visible="false" />
<asp:TextBox id="CNumUsuario" runat="server" Visible="false" />
<asp:TextBox id="CSiglas" runat="server" Visible="false" />
<p>Usuario: <asp:Label id="LUsuario" runat="server" /></p>
<p>Empresa: <asp:DropDownList id="EmpresaOrigen" runat="server" AutoPostBack="true" />
<asp:RequiredFieldValidator id="VEmpresaOrigen" runat="server" ControlToValidate="EmpresaOrigen" ErrorMessage="*" /></p>
<p>Departamento: <asp:DropDownList id="DeptoOrigen" runat="server" AutoPostBack="true" />
<asp:RequiredFieldValidator id="VDeptoOrigen" runat="server" ControlToValidate="DeptoOrigen" ErrorMessage="*" /></p>
<p>Estacion: <asp:DropDownList id="CNumEs" runat="server" /></p>
<asp:DataGrid id="DatosConductores" runat="server" Visible="false" AutoGenerateColumns="false" AllowPaging="true">
<Columns>
<asp:BoundColumn DataField="Nombre" HeaderText="Nombre" />
<asp:BoundColumn DataField="SobreNombre" HeaderText="SobreNombre" />
</Columns>
</asp:DataGrid>
<asp:DataGrid id="DatosVehiculos" runat="server" Visible="false" AutoGenerateColumns="false" AllowPaging="true">
<Columns>
<asp:BoundColumn DataField="Descripcion" HeaderText="Descripcion" />
<asp:BoundColumn DataField="Placas" HeaderText="Placas" />
</Columns>
</asp:DataGrid>
<p><asp:CheckBox id="ChkSeguirUtilizando" runat="server" Text="Poder seguir utilizando este Departamento" /></p>
<asp:Label id="lblArchivoTXT" runat="server" Visible="false" />
<asp:Label id="lblArchivoTXT0" runat="server" Visible="false" />
<p><asp:Label id="lblMensaje" runat="server" /></p>
<asp:Button id="BtnAceptar" runat="server" Text="Transferir" />
<asp:Button id="btnDescargarArchivo" runat="server" Text="Descargar Archivo" Visible="false" CausesValidation="false" />
</form>
</body>
</html>
