<%@ Page Language="vb" AutoEventWireup="false" src="reporte_empresa.aspx.vb" Inherits="centro.reporte_empresa" %>
<%@ Register TagPrefix="CR" Namespace="CrystalDecisions.Web" Assembly="CrystalDecisions.Web, Version=13.0.2000.0, Culture=neutral, PublicKeyToken=692fbea5521e1304" %>
<HTML>
	<HEAD>
		<title>Reporte de Empresas</title>
	</HEAD>
	<body ID="bodys" runat="server">
		<form id="forma" method="post" runat="server">
			<asp:Panel id="ReporteCrystal" Runat="server" Visible="true">
			<CR:CrystalReportViewer id="CrystalReportViewer1" runat="server" 
                Height="50px" ReportSourceID="CrystalReportSource1" 
                HasCrystalLogo="False"></CR:CrystalReportViewer>
    <CR:CrystalReportSource ID="CrystalReportSource1" runat="server" 
                EnableViewState="False">
        </CR:CrystalReportSource>
                </asp:Panel>
                <asp:Panel id="ReporteASPX" Runat="server" Visible="false">
                <table width="98%" border="0" align="center" ID="Table1">
  <tr>
    <td align="center"><font color="#000080"  size="4" face="Arial">Consulta 
    R&aacute;pida de Movimientos</font><hr color="#000080"></td>
  </tr>
  <tr>
    <td><table width="100%" border="1" cellspacing="0" ID="Table2">
        <tr>
          <td><table width="100%" border="0" ID="Table3">
              <tr> 
                <td bgcolor="#003399">&nbsp;&nbsp;&nbsp;<font color="#FFFFFF" size="2" face="Verdana, Arial, Helvetica, sans-serif"><strong>Movimientos 
                  Generales</strong></font></td>
              </tr>
              <tr> 
                <td><table width="100%" border="0" ID="Table4">
                    <tr> 
                      <td width="50%">&nbsp;&nbsp;&nbsp;&nbsp;<font size="2" face="Verdana, Arial, Helvetica, sans-serif">Periodo:</font> 
                        <font size="2" face="Verdana, Arial, Helvetica, sans-serif">
                          <asp:Label ID="LPeriodo" runat="server" Font-Bold="True"></asp:Label></font></td>
                      <td width="50%" align="right"><font size="2" face="Verdana, Arial, Helvetica, sans-serif">Fecha 
                        Emisi&oacute;n: </font><font size="2" face="Verdana, Arial, Helvetica, sans-serif">
                          <asp:Label ID="LFechaEmision" runat="server" Font-Bold="True"></asp:Label></font></td>
                    </tr>
                  </table></td>
              </tr>
              <tr> 
                <td bgcolor="#003399">&nbsp;&nbsp;&nbsp;<font face = "verdana" size ="2" color = "ffffff"><strong>Datos 
                  de la Empresa</strong></font></td>
              </tr>
              <tr> 
                <td><table width="100%" border="0" ID="Table5">
                    <tr> 
                      <td>&nbsp;&nbsp;&nbsp;&nbsp;<font size="2" face="Verdana, Arial, Helvetica, sans-serif">Raz&oacute;n 
                        Social:</font> <font size="2" face="Verdana, Arial, Helvetica, sans-serif">
                          <asp:Label ID="LRazonSocial" runat="server" Font-Bold="True"></asp:Label></font></td>
                      <td><font size="2" face="Verdana, Arial, Helvetica, sans-serif">Nombre 
                        Corto:</font> <font size="2" face="Verdana, Arial, Helvetica, sans-serif"> 
                        <asp:Label ID="LSiglas" runat="server" Font-Bold="True"></asp:Label></font></td>
                    </tr>
                    <tr> 
                      <td>&nbsp;&nbsp;&nbsp;&nbsp;<font size="2" face="Verdana, Arial, Helvetica, sans-serif">RFC:</font>
                        <font size="2" face="Verdana, Arial, Helvetica, sans-serif"><asp:Label ID="LRFC" runat="server" Font-Bold="True"></asp:Label></font></td>
                      <td>&nbsp;</td>
                    </tr>
                  </table></td>
              </tr>
              <tr> 
                <td bgcolor="#003399">&nbsp;&nbsp;&nbsp;<strong><font color="#FFFFFF" size="2" face="Verdana, Arial, Helvetica, sans-serif">Resumen 
                  General</font></strong></td>
              </tr>
              <tr> 
                <td><table width="100%" border="0" ID="Table6">
                    <tr> 
                      <td width="16%"><div align="right"><font size="2" face="Verdana, Arial, Helvetica, sans-serif">&nbsp;&nbsp;Saldo 
                          Inicial</font></div></td>
                      <td width="17%"><div align="right"><strong><font size="2" face="Verdana, Arial, Helvetica, sans-serif"><asp:Label ID="LSaldoIni" runat="server"></asp:Label>&nbsp;&nbsp;&nbsp;</font></strong></div></td>
                      <td width="16%"><div align="right"><font size="2" face="Verdana, Arial, Helvetica, sans-serif">Total 
                          Abonos</font></div></td>
                      <td width="17%"><div align="right"><strong><font size="2" face="Verdana, Arial, Helvetica, sans-serif"><asp:Label ID="LTAbonos" runat="server"></asp:Label>&nbsp;&nbsp;&nbsp;</font></strong></div></td>
                      <td width="16%"><div align="right"><font size="2" face="Verdana, Arial, Helvetica, sans-serif">Total 
                          de Movimientos</font></div></td>
                      <td width="17%"><div align="right"><font size="2"><strong><font face="Verdana, Arial, Helvetica, sans-serif"><asp:Label ID="LTMovimientos" runat="server" ></asp:Label>&nbsp;&nbsp;&nbsp;</font></strong></font></div></td>
                    </tr>
                    <tr> 
                      <td><div align="right"><font size="2" face="Verdana, Arial, Helvetica, sans-serif">&nbsp;&nbsp;Saldo 
                          Final</font></div></td>
                      <td><div align="right"><strong><font size="2" face="Verdana, Arial, Helvetica, sans-serif"><asp:Label ID="LSaldoFin" runat="server"></asp:Label>&nbsp;&nbsp;&nbsp;</font></strong></div></td>
                      <td><div align="right"><font size="2" face="Verdana, Arial, Helvetica, sans-serif">Total 
                          Cargos</font></div></td>
                      <td><div align="right"><strong><font size="2" face="Verdana, Arial, Helvetica, sans-serif"><asp:Label ID="LTConsumos" runat="server"></asp:Label>&nbsp;&nbsp;&nbsp;</font></strong></div></td>
                      <td><div align="right"><font size="2" face="Verdana, Arial, Helvetica, sans-serif">Total 
                          de Consumos</font></div></td>
                      <td><div align="right"><font size="2"><strong><font face="Verdana, Arial, Helvetica, sans-serif"><asp:Label ID="LTConsumosT" runat="server"></asp:Label>&nbsp;&nbsp;&nbsp;</font></strong></font></div></td>
                    </tr>
                    <tr> 
                      <td>&nbsp;&nbsp;</td>
                      <td><div align="right"><strong><font size="2" face="Verdana, Arial, Helvetica, sans-serif">&nbsp;&nbsp;&nbsp;</font></strong></div></td>
                      <td><div align="right"><font size="2" face="Verdana, Arial, Helvetica, sans-serif">Total 
                          Ventas</font></div></td>
                      <td><div align="right"><strong><font size="2" face="Verdana, Arial, Helvetica, sans-serif"><asp:Label ID="LTVentas" runat="server"></asp:Label>&nbsp;&nbsp;&nbsp;</font></strong></div></td>
                      <td><div align="right"></div></td>
                      <td><div align="right"><font size="2"><strong><font face="Verdana, Arial, Helvetica, sans-serif">&nbsp;&nbsp;&nbsp;</font></strong></font></div></td>
                    </tr>
                  </table></td>
              </tr>
              <tr> 
                <td><hr></td>
              </tr>			  
              <tr>
                <td align="center">				
                <asp:DataGrid id="DatosMovs" runat="server" BackColor="White" 
                        HorizontalAlign="Center" Font-Names="Verdana" Font-Size="X-Small" 
                        AutoGenerateColumns="False" Width="100%" ShowFooter="True">
                        <ItemStyle Wrap="False"></ItemStyle>
                    <HeaderStyle Font-Names="Verdana" Font-Bold="True" Wrap="False" 
                            HorizontalAlign="Center" ForeColor="White" BackColor="#000099"></HeaderStyle>
                    <Columns>
                      <asp:BoundColumn DataField="NumMov" HeaderText="Folio">
                          <ItemStyle HorizontalAlign="Center"></ItemStyle>
                      </asp:BoundColumn>
                      <asp:BoundColumn DataField="Fecha" HeaderText="Fecha">
                          <ItemStyle HorizontalAlign="Center"></ItemStyle>
                      </asp:BoundColumn>
                      <asp:BoundColumn DataField="FechaFact" HeaderText="Fecha Fact">
                          <ItemStyle HorizontalAlign="Center"></ItemStyle>
                      </asp:BoundColumn>
                      <asp:BoundColumn DataField="Conductor" HeaderText="Conductor">
                          <ItemStyle HorizontalAlign="Center"></ItemStyle>
                      </asp:BoundColumn>
                      <asp:BoundColumn DataField="Vehiculo" HeaderText="Vehiculo">
                          <ItemStyle HorizontalAlign="Center"></ItemStyle>
                      </asp:BoundColumn>
                      <asp:BoundColumn DataField="Descripcion" HeaderText="Descripcion">
                          <ItemStyle HorizontalAlign="Center"></ItemStyle>
                      </asp:BoundColumn>
                      <asp:BoundColumn DataField="TM" HeaderText="TM">
                          <ItemStyle HorizontalAlign="Center"></ItemStyle>
                      </asp:BoundColumn>
                      <asp:BoundColumn DataField="Factura" HeaderText="Factura">
                          <ItemStyle Font-Bold="False" Font-Italic="False" Font-Overline="False" 
                              Font-Strikeout="False" Font-Underline="False" HorizontalAlign="Center">
                          </ItemStyle>
                      </asp:BoundColumn>
                      <asp:BoundColumn DataField="Producto" HeaderText="Prod">
                          <ItemStyle HorizontalAlign="Center"></ItemStyle>
                      </asp:BoundColumn>
                      <asp:BoundColumn DataField="Volumen" HeaderText="Volumen" 
                              DataFormatString="{0:N}">
                          <ItemStyle HorizontalAlign="Right"></ItemStyle>
                      </asp:BoundColumn>
                      <asp:BoundColumn DataField="Monto" HeaderText="Monto" DataFormatString="{0:c}">
                          <ItemStyle HorizontalAlign="Right"></ItemStyle>
                      </asp:BoundColumn>
                      <asp:BoundColumn DataField="Saldo" HeaderText="Saldo" DataFormatString="{0:c}">
                          <ItemStyle HorizontalAlign="Right"></ItemStyle>
                      </asp:BoundColumn>
                    </Columns>
                  </asp:DataGrid>

                  </td>
              </tr>
            </table></td>
        </tr>
      </table></td>
  </tr>
  <tr>
    <td>&nbsp;</td>
  </tr>
</table>
</asp:Panel>
		</form>
	</body>
</HTML>
