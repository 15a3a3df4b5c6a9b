<%@ Page Language="VB" AspCompat="true" AutoEventWireup="false" Explicit="false" CodeBehind="estatus_factura_electronica.aspx.vb" Inherits="centro.facturacion_mantenimiento_facturas_estatus_factura_electronica" %>

<html xmlns="http://www.w3.org/1999/xhtml">
<head id="Head1" runat="server">
    <link href="/centro/css/Estilo1.css" rel="stylesheet" />
    <title>.:CENTRO SELVOTO:.</title>
		<script>
		    function subm() {

		    }
		</script>
    <SCRIPT language="JavaScript" src="/centro/js/Calendar.js"></SCRIPT>
</head>
<body>
    <form id="form1" runat="server">
    <br /><br />
    <table class="TablaPrincipal" align="center">
        <tr>
		    <td align="middle"><asp:Label ID="Titulo" runat="server">Mantenimiento a Facturas</asp:Label></td>
        </tr>
        <tr>
            <td align="center">
                <table align="center" id="TABLE1">
                    <tr>
                        <td>
                            <table id="Table2">
                                <tr>
                                    <td align="left">
                                        <asp:Label ID="LUsuario" runat="server"></asp:Label>
                                    </td>
                                </tr>
                                <tr>
                                    <td align="left">
                                        <input id="CFechaInicial" name="CFechaInicial" runat="server" onclick="displayCalendar(this);"
                                            size="10" title="DD-MM-YYYY" type="text">
                                        <asp:TextBox ID="CHoraInicial" runat="server" Columns="1" MaxLength="4"></asp:TextBox>
                                        <asp:Button ID="BtnCincoMinutos" runat="server" Text="Ultimos 5 Minutos" Width="160px"></asp:Button>
                                    </td>
                                </tr>
                                <tr>
                                    <td align="left">
                                        <input id="CFechaFinal" name="CFechaFinal" runat="server" onclick="displayCalendar(this);"
                                            size="10" title="DD-MM-YYYY" type="text">
                                        <asp:TextBox ID="CHoraFinal" runat="server" Columns="1" MaxLength="4"></asp:TextBox>
                                    </td>
                                    <td></td>
                                    <td>
                                        <asp:Button ID="BtnUltimaHora" runat="server" Text="Ultimas Hora" Width="160px">
                                        </asp:Button>
                                    </td>
                                </tr>
                                <tr>
                                    <td align="left">
                                        <asp:DropDownList ID="ddOperacion" runat="server">
                                            <asp:ListItem Value=" ">-TODOS-</asp:ListItem>
                                            <asp:ListItem Value="GeneraCFD">-GeneraCFD-</asp:ListItem>
                                            <asp:ListItem Value="CancelaCFD">-CancelaCFD-</asp:ListItem>
                                            <asp:ListItem Value="EnviarCFD">-EnviarCFD-</asp:ListItem>
                                        </asp:DropDownList>
                                    </td>
                                    <td></td>
                                    <td>
                                        <asp:Button ID="BtnTodas" runat="server" Text="Buscar" Width="160px">
                                        </asp:Button>
                                    </td>
                                    <td>
                                        <asp:CheckBox ID="chkSoloError" runat="server" Text="Solo Transacciones con Error"
                                            Checked="True"></asp:CheckBox></td>
                                </tr>
                                <tr>
                                    <td colspan="5">
                                        <asp:Label ID="lblErrores" runat="server" ForeColor="Red"></asp:Label>
                                    </td>
                                </tr>
                                <tr>
                                    <td colspan="5" align="center">
                                        <asp:GridView ID="dgResultados" runat="server" Font-Size="Smaller" BorderColor="#999999"
                                            BorderStyle="Solid" BorderWidth="1px" BackColor="White" CellPadding="3" GridLines="Vertical"
                                            ForeColor="Black">
                                            <AlternatingRowStyle BackColor="#CCCCCC" />
                                            <Columns>
                                                <asp:CommandField DeleteText="Reactivar" ShowDeleteButton="True" />
                                            </Columns>
                                        </asp:GridView>
                                    </td>
                                </tr>
                            </table>
                        </td>
                    </tr>
                </table>
            </td>
        </tr>
    </table>
    </form>
</body>
</html>
