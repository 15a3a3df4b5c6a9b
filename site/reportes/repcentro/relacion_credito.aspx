<%@ Page Language="VB" AutoEventWireup="false" Inherits="centro.relacion_credito" %>
<%@ Register TagPrefix="uc1" TagName="relacion_credito_empresa" Src="~/controles/relacion_credito_empresa.ascx" %>
<html>
<body>
<form id="Forma" method="post" runat="server">
<asp:Panel ID="PanelTitulo" runat="server">
<asp:Label ID="LRazonSocial" runat="server" /> (<asp:Label ID="LSiglas" runat="server" />)<asp:Label ID="CNumCentro" runat="server" Visible="False" /><br />
<asp:Label ID="LDireccion" runat="server" /><br />
<asp:Label ID="LCiudad" runat="server" /><br />
RFC <asp:Label ID="LRFC" runat="server" /> Tel.: <asp:Label ID="LTelefono" runat="server" /> Fax.: <asp:Label ID="LFax" runat="server" /><br />
<asp:LinkButton ID="LinkExcel" runat="server">Excel</asp:LinkButton> <a href="#" onclick="window.print();">Imprimir</a>
</asp:Panel>
<asp:Label ID="LPeriodo" runat="server" /> Fecha Emision: <asp:Label ID="LFechaEmision" runat="server" />
<h3>Centro Selvoto</h3>
<asp:DataGrid ID="DatosEmpresa" runat="server" AutoGenerateColumns="False" ShowHeader="False">
<Columns>
<asp:BoundColumn Visible="False" DataField="NumEmpresaFac" />
<asp:TemplateColumn><ItemTemplate><uc1:relacion_credito_empresa ID="relacioncredito1" runat="server" /></ItemTemplate></asp:TemplateColumn>
</Columns>
</asp:DataGrid>
Total Facturado <asp:Label ID="LTotalFacturado" runat="server" /> | Total Por Facturar <asp:Label ID="LTotalPorFacturar" runat="server" /> | Total Saldo <asp:Label ID="LTotalSaldo" runat="server" />
<h3>Selvoto</h3>
<asp:DataGrid ID="DatosEmpresa2" runat="server" AutoGenerateColumns="False" ShowHeader="False">
<Columns>
<asp:BoundColumn Visible="False" DataField="NumEmpresaFac" />
<asp:TemplateColumn><ItemTemplate><uc1:relacion_credito_empresa ID="relacioncredito2" runat="server" /></ItemTemplate></asp:TemplateColumn>
</Columns>
</asp:DataGrid>
Total Facturado <asp:Label ID="LTotalFacturado2" runat="server" /> | Total Por Facturar <asp:Label ID="LTotalPorFacturar2" runat="server" /> | Total Saldo <asp:Label ID="LTotalSaldo2" runat="server" /><br />
Total Facturado <asp:Label ID="LTotalFacturado3" runat="server" /> | Total Por Facturar <asp:Label ID="LTotalPorFacturar3" runat="server" /> | Total Saldo <asp:Label ID="LTotalSaldo3" runat="server" />
</form>
</body>
</html>
