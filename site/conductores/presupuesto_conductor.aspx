<%@ Page Language="VB" AutoEventWireup="false" Inherits="centro.presupuesto_conductor" %>
<html>
<head><title>Presupuesto Conductor</title></head>
<body>
<form id="forma" method="post" runat="server">
<input type="hidden" id="idenvalidar" runat="server" />
<input type="hidden" id="idenvalidar2" runat="server" />
<input type="hidden" id="ad" runat="server" />
<input type="hidden" id="na" runat="server" />
<input type="hidden" id="ur" runat="server" />
<input type="hidden" id="adaptador" runat="server" />
<input type="hidden" id="opcion" runat="server" />
<h3><asp:Label id="Titulo" runat="server">Presupuesto Conductor</asp:Label></h3>
<p>Usuario: <asp:Label id="LUsuario" runat="server" /></p>
<asp:TextBox id="CNumEmpresa" runat="server" />
<asp:TextBox id="CNumConductor" runat="server" />
<asp:TextBox id="CNumUsuario" runat="server" />
<asp:TextBox id="CTipoSaldo" runat="server" />
<p>Identificador: <asp:Label id="LIdentificador" runat="server" /> Estado: <asp:Label id="LEstadoOper" runat="server" /></p>
<p>Nombre: <asp:Label id="LNombre" runat="server" /> SobreNombre: <asp:Label id="LSobreNombre" runat="server" /></p>
<p>Depto: <asp:Label id="LDepto" runat="server" /> Tipo de saldo: <asp:Label id="LTipoSaldo" runat="server" /></p>
<p>Presupuesto: <asp:Label id="LPresupuesto" runat="server" /> <asp:Label id="NoAplica" runat="server" Visible="false">No Aplica</asp:Label></p>
<p><asp:Label id="LDisponible1" runat="server" />: <asp:Label id="LCreditoMax" runat="server" /></p>
<p><asp:Label id="LDisponible2" runat="server" />: <asp:TextBox id="CPresupuestoManual" runat="server" />
<asp:TextBox id="LUnidadDeSaldo" runat="server" ReadOnly="true" />
<asp:DropDownList id="CUnidadDeSaldo" runat="server" />
<asp:RequiredFieldValidator id="VCreditoMax" runat="server" ControlToValidate="CPresupuestoManual" ErrorMessage="*" />
<asp:RangeValidator id="RECreditoMax" runat="server" ControlToValidate="CPresupuestoManual" Type="Double" MinimumValue="0" MaximumValue="999999999" ErrorMessage="*" /></p>
<asp:CheckBox id="ChkImprimir" runat="server" Text="Imprimir comprobante" />
<asp:Button id="BtnAceptar" runat="server" Text="Aceptar" />
<asp:Button id="BtnCancelar" runat="server" Text="Cancelar" CausesValidation="false" />
</form>
</body>
</html>
