<%@ Control Language="VB" AutoEventWireup="false" Inherits="ASP.controles_controlfacturacionelectronica_ascx" ClassName="controlFacturacionElectronica_control" %>
<asp:RadioButtonList id="Opcion" runat="server">
<asp:ListItem Value="1" Selected="True">Abrir el PDF</asp:ListItem>
<asp:ListItem Value="2">Enviar por correo</asp:ListItem>
<asp:ListItem Value="3">No abrir el PDF</asp:ListItem>
</asp:RadioButtonList>
