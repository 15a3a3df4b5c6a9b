<%@ Page Language="VB" AspCompat="true" AutoEventWireup="false" Explicit="false" CodeBehind="nuevo_reporte_personalizado5.aspx.vb" Inherits="centro.nuevo_reporte_personalizado5" %>
<%
identificador = Session("idenvalidar")
Conn = CreateObject("Adodb.connection")
rsCatalogos = CreateObject("Adodb.recordset")
rsSQL = CreateObject("Adodb.recordset")

Conn.ConnectionString = Application("ConexionAsp")
Conn.Open

    strsql = "select * from Tusuarios left outer join TOpcionesAut on Tusuarios.numusuario=TopcionesAut.numusuario where identificador='" & Replace(CStr(identificador), "'", "''") & "'"
    
    rsCatalogos.Open(strsql, Conn, 2, 3)

    Do While NOT rsCatalogos.EOF
        SELECT CASE rsCatalogos("opcion").value
            CASE 11
                memp_baja = true
            CASE 12
                memp_mod = true
            CASE 13
                memp_abcarg = true
            CASE 14
                memp_suspact = true
            CASE 15
                memp_cons = true

            CASE 31
                mcon_baja = true
            CASE 32
                mcon_alta = true
            CASE 93
                mcon_presupuesto = true
            CASE 33
                mcon_suspact = true
            CASE 34
                mcon_cons = true

            CASE 41
                musu_baja = true
            CASE 42
                musu_alta = true
            CASE 43
                musu_suspact = true
            CASE 44
                musu_cons = true

            CASE 69
                mrap_comprar = true
            CASE 65
                madm_finaltck = true
            CASE 95
                madm_transfieredepto = true

            CASE 51
                mveh_baja = true
            CASE 91
                mveh_alta = true

            CASE 107
                mrep_factura = true

            CASE 111
                mesta_baja = true
            CASE 112
                mesta_alta = true
            CASE 113
                mesta_cons = true

            CASE 57
                mrep_empresas = true
            CASE 59
                mrep_jalvero = true
            CASE 97
                mrep_exportareid = true
            CASE 61
                mrep_ficha = true

            CASE 63
                mrep_formatotxt = true
            CASE 73
                mrad_factnuevo = true
            CASE 75
                mrad_factdepo = true
            CASE 77
                mrad_factcred = true
            CASE 79
                mrad_factrapida = true
            CASE 81
                mrad_reimpre = true
            CASE 83
                mrad_pagosfac = true
            CASE 85
                mrad_cancpagosfac = true
            CASE 87
                mrad_pagocta = true
            CASE 89
                mrad_cancpagocta = true
            End SELECT
        rsCatalogos.movenext
    Loop
    rsCatalogos.close
    
	strSQL = "Select Top 1 FE     = SUBSTRING(Valor ,13, 1) From TConfiguracion Where Variable = 'CodigoProducto'"
	Session("FacturacionElectronica") = "0"
    rsSQL.Open(strSQL, Conn, 2, 3)
    Do While Not rsSQL.Eof
		If rsSQL("FE").Value = "1" Or rsSQL("FE").Value = "2" Then
			Session("FacturacionElectronica") = "1"
			If rsSQL("FE").Value = "1" Then
				Session("MetodoFacturacionE") = "BUZONFISCAL"
			Else
				Session("MetodoFacturacionE") = ""
			End If
		Else
			Session("FacturacionElectronica") = "0"
			Session("MetodoFacturacionE") = ""
		End If
        rsSQL.MoveNext
    Loop 
    rsSQL.close

    mradecfacturacion = true
    if mrap_comprar = false and madm_transfieredepto = false and mveh_baja = false then
         mradecfacturacion = false
    end if
    
    Conn.close
%>

<style type="text/css">
    #Form1 { height: 352px; }
    #forma { height: 373px; }
</style>

        <script type="text/javascript">
<% if memp_mod = true then %>
        aI("text=Alta;url=/centro/empresas/alta_empresa.aspx;");
        <% end if
if memp_baja = true then %>
        aI("text=Baja;url=/centro/empresas/listar_empresas.aspx?opcion=11;");
        <% end if
if memp_cons = true then %>
        aI("text=Consulta;url=/centro/empresas/listar_empresas.aspx?opcion=15;");
        <% end if
if memp_mod = true then %>
        aI("text=Modificacion;url=/centro/empresas/listar_empresas.aspx?opcion=12;");
        <% end if
if memp_suspact = true then %>
        aI("text=Susp/Activar;url=/centro/empresas/listar_empresas.aspx?opcion=14;");
        <% end if
if memp_abcarg = true then %>	
        aI("text=Abono/Cargo;url=/centro/empresas/listar_empresas.aspx?opcion=13;");
        <% end if %>
        }
    
    with(milonic=new menuname("conductores")){
        margin=3;
        style=vertStyle;
        top="offset=2";
        <% if mcon_alta = true then %>
        aI("text=Alta;url=/centro/conductores/listar_alta_conductor.aspx;");
        <% end if
if mcon_baja = true then %>
        aI("text=Baja;url=/centro/conductores/listar_empresas_conductor.aspx?opcion=31;");
        <% end if
if mcon_cons = true then %>
        aI("text=Consulta;url=/centro/conductores/listar_empresas_conductor.aspx?opcion=34;");
        <% end if
    if mcon_alta = true then %>
        aI("text=Modificacion;url=/centro/conductores/listar_empresas_conductor.aspx?opcion=32;");
        <% end if
    if mcon_presupuesto = true then %>
        aI("text=Presupuesto;url=/centro/conductores/listar_empresas_conductor.aspx?opcion=93;");
        <% end if
 if mcon_suspact = true then %>
        aI("text=Susp/Activar;url=/centro/conductores/listar_empresas_conductor.aspx?opcion=33;");
        <% end if
if mcon_alta = true then %>
        aI("text=Modificacion Masiva;url=/centro/conductores/listar_empresas_conductor.aspx?opcion=32&M=1;");
        <% end if %>
    }
    
    with(milonic=new menuname("vehiculos")){
        margin=3;
        style=vertStyle;
        top="offset=2";
        <% if mcon_alta = true then %>
        aI("text=Alta;url=/centro/vehiculos/listar_alta_vehiculo.aspx;");
        <% end if
        
    if mcon_baja = true then %>
        aI("text=Baja;url=/centro/vehiculos/listar_empresas_vehiculo.aspx?opcion=31;");
        <% end if
if mcon_cons = true then %>
        aI("text=Consulta;url=/centro/vehiculos/listar_empresas_vehiculo.aspx?opcion=34;");
        <% end if
    if mcon_alta = true then %>
        aI("text=Modificacion;url=/centro/vehiculos/listar_empresas_vehiculo.aspx?opcion=32;");
        <% end if
    if mcon_presupuesto = true then %>
        aI("text=Presupuesto;url=/centro/vehiculos/listar_empresas_vehiculo.aspx?opcion=93;");
        <% end if
 if mcon_suspact = true then %>
        aI("text=Susp/Activar;url=/centro/vehiculos/listar_empresas_vehiculo.aspx?opcion=33;");
        <% end if
if mcon_alta = true then %>
        aI("text=Modificacion Masiva;url=/centro/vehiculos/listar_empresas_vehiculo.aspx?opcion=32&M=1;");
        <% end if %>
        }
    
    with(milonic=new menuname("usuarios")){
        margin=3;
        style=vertStyle;
        top="offset=2";
        <% if musu_alta = true then %>
        aI("text=Alta;url=/centro/usuarios/alta_usuario.aspx;");
        <% end if
if musu_baja = true then %>
        aI("text=Baja;url=/centro/usuarios/listar_usuarios.aspx?opcion=41;");
        <% end if
if musu_cons = true then %>
        aI("text=Consulta;url=/centro/usuarios/listar_usuarios.aspx?opcion=44;");
        <% end if
if musu_alta = true then %>
        aI("text=Modificacion;url=/centro/usuarios/listar_usuarios.aspx?opcion=42;");
        <% end if
if musu_suspact = true then %>
        aI("text=Suspender;url=/centro/usuarios/listar_usuarios.aspx?opcion=43;");
        <% end if %>
        }
    
    with(milonic=new menuname("centro")){
        margin=3;
        style=vertStyle;
        top="offset=2";
        <% if mradecfacturacion = true then %>
        aI("showmenu=administracion;text=Administracion;");
        <% end if %>
        aI("showmenu=consultas;text=Consultas;");
        <% if mveh_alta = true then %>
        aI("showmenu=configuracion;text=Configuracion;");
        <% end if %>
        }

    with(milonic=new menuname("administracion")){
        margin=3;
        style=vertStyle;
        top="offset=2";
        <% if mrap_comprar = true then %>
        aI("text=Manejo de Productos;url=/centro/jalvero/administracion/productos/listar_productos.aspx;");
        <% end if
        if madm_transfieredepto = true then %>
        aI("text=Transferir Departamento a otra Empresa;url=/centro/jalvero/administracion/transfieredepto/transfiere_depto.aspx;");
        <% 
        end if
        if mcon_alta = true then %>
        aI("text=Asignar ID a Conductores y Vehiculos;url=/centro/jalvero/administracion/asignar_id_cond_vehi/listar_empresas_asignar_id_cond_vehi.aspx;");
        <% end if
        if mveh_baja = true then %>
        aI("text=Depuracion de Movimientos;url=/centro/jalvero/administracion/depuracion/depuracion.aspx;");
        <% end if
        if mrep_factura = true then %>
        aI("text=Corte a Empresas de Credito;url=/centro/facturacion/marcar_desmarcar/listar_corte_empresas.aspx;");
        <% end if
        if mrep_exportareid = true then %>
        aI("text=Exportar ID;url=/centro/jalvero/operacion/exportarid/exportar_id.aspx;");
        <% end if
        if madm_transfieredepto = true then %>
        aI("text=Transferir Departamento a otra Empresa;url=/centro/jalvero/administracion/transfieredepto/transfiere_depto.aspx;");
        aI("text=Sistema de Puntos;url=http://puntos.example:2015/DesktopModules/LoginControl/Default.aspx?;");
        <% end if
        if mesta_cons = true then %>
        aI("showmenu=estaciones;text=Estaciones;");
        <% end if %>
        }
		
    with(milonic=new menuname("estaciones")){
        margin=3;
        style=vertStyle;
        top="offset=2";
        <% if mesta_alta = true then %>
        aI("text=Alta;url=/centro/jalvero/administracion/estaciones/alta_estacion.aspx;");
        <% end if 
        if mesta_baja = true then %>
        aI("text=Baja;url=/centro/jalvero/administracion/estaciones/listar_estaciones.aspx?opcion=111;");
        <% end if %>
        aI("text=Consulta;url=/centro/jalvero/administracion/estaciones/listar_estaciones.aspx?opcion=113;");
        <% if mesta_alta = true then %>
        aI("text=Modificacion;url=/centro/jalvero/administracion/estaciones/listar_estaciones.aspx?opcion=112;");
        aI("showmenu=usuariosestaciones;text=Usuarios;");
        <% end if %>
        aI("text=Reportes;url=/centro/jalvero/administracion/report_movs_est/listar_reportes_estaciones.aspx;");
        aI("text=Facturacion de Estaciones;url=/centro/estaciones/facturacion/automatica/factura_automatica_estaciones.aspx;");
        aI("text=Facturacion Estaciones Manual;url=/centro/estaciones/estaciones/facturacion/factura_manual_estacion.aspx;");
        aI("text=Reimpresion de FacturasEstaciones;url=/centro/estaciones/estaciones/facturacion/reimpresion_Factura_Estacion.aspx;");
        aI("text=Comprobantes de Notas de Credito;url=/centro/estaciones/estaciones/facturacion/comprobantenotasc.aspx;");
        aI("text=Comprobantes de Notas de Credito OBLERO;url=/centro/estaciones/estaciones/facturacion/comprobantenotasc_oblero.aspx;");
        <% if memp_abcarg = true then %>
        aI("text=Configuracion de Pago Automatico;url=/centro/estaciones/estaciones/facturacion/configpagoauto_oblero.aspx;");

    }

    with(milonic=new menuname("PuntosBI")){
		margin=3;
        style=vertStyle;
        top="offset=2";
        aI("text=Consulta Puntos;url=/centro/estaciones/estaciones/reportes/consulta_puntos.aspx");
        aI("text=Consulta Puntos detallado;url=/centro/estaciones/estaciones/reportes/consulta_puntos_detallado.aspx");

    
      if (mesta_alta = true) then
        aI("text=Canje de Puntos Transitorio;url=/centro/estaciones/estaciones/facturacion/canje_punto_trans/canje_punto_transistorio.aspx");
    end if

    aI("text=Reporte de Puntos;url=/centro/estaciones/estaciones/reportes/reporte_puntos.aspx");
    }
    
    with(milonic=new menuname("usuariosestaciones")){
        margin=3;
        style=vertStyle;
        top="offset=2";
        aI("text=BI;url=http://puntos.example:2015/DesktopModules/LoginControl/Default.aspx");
       
    aI("text=Reporte de Puntos;url=/centro/estaciones/estaciones/reportes/reporte_puntos.aspx");    
        <% end if
        if madm_finaltck = true then %>
        aI("text=Finalizar Manualmente una Venta;url=/centro/jalvero/operacion/manualmente/manualmente.aspx;");
        <% end if
        if mrad_pagocta = true then  %>
        aI("text=Pagos a la Cuenta;url=/centro/jalvero/operacion/pagocuenta/pagos_cuenta.aspx;");
        <% end if 
            if mrad_cancpagosfac = true then  %>
        aI("text=Canc. de Pagos a la Cuenta;url=/centro/jalvero/operacion/pagocuenta/canc_pagos_cuenta.aspx;");
        <% end if %>
        aI("text=Captura de Kilometraje;url=/centro/jalvero/operacion/kilometraje/kilometraje.aspx;");
    }
  
    with(milonic=new menuname("reportes")){
        margin=3;
        style=vertStyle;
        top="offset=2";
        <% if mrep_empresas = true then %>
        aI("text=Empresa;url=/centro/reportes/repempresas/listar_empresas.aspx;");
        <% end if
            if mrep_jalvero = true then %>
        aI("text=Centro Selvoto;url=/centro/reportes/repcentro/reportes_centro.aspx;");
        aI("text=Personalizados;url=/centro/reportes/reportespersonalizados/reportes_personalizados.aspx;");
        <% end if
        if mrep_ficha = true then %>
        aI("text=Listados;url=/centro/reportes/listados/listados.aspx;");
        <% end if
        if mrep_formatotxt = true then %>
        aI("text=Formatos Texto;url=/centro/reportes/texto/formatos_texto/listar_formatos_texto.aspx;");
        <% end if
     if mrad_factnuevo = true then %>
        aI("text=Facturas;url=/centro/reportes/facturas/reportes_facturas.aspx;");
        <% end if %>
        }
		
    with(milonic=new menuname("facturacion")){
        margin=3;
        style=vertStyle;
        top="offset=2";
        <% if mrad_factrapida = true then %>
        aI("text=Factura Rapida;url=/centro/facturacion/listar_empresas_factura.aspx?opcion=4;");
        <% end if
        if mrad_factcred = true then %>
        aI("text=Factura Credito;url=/centro/facturacion/listar_empresas_factura.aspx?opcion=3;");
        aI("text=Factura Credito Tickets;url=/centro/facturacion/listar_empresas_factura.aspx?opcion=6;");
        <% end if 
        if mrad_factdepo = true then %>
        aI("text=Factura Deposito;url=/centro/facturacion/listar_empresas_factura.aspx?opcion=2;");
        aI("text=Factura Debito;url=/centro/facturacion/listar_empresas_factura.aspx?opcion=7;");
        <% end if
        if mrad_factnuevo = true or mrad_factdepo = true or mrad_factcred = true or mrad_factrapida = true then %>
        aI("text=Facturacion Automatica;url=/centro/facturacion/factura_automatica/factura_automatica.aspx;");
        <% end if
        if mrad_pagosfac = true then %>
        aI("text=ReImpresion Facturas;url=/centro/facturacion/reimpresion/reimpresion.aspx;");
        <% end if
        if mrad_pagocta = true then %>
        aI("text=Pagos a Facturas;url=/centro/facturacion/pagosfacturas/pagos_facturas.aspx;");
        <% end if
if mrad_factnuevo = true or mrad_factdepo = true or mrad_factcred = true or mrad_factrapida = true or mrad_reimpre = true or mrad_pagosfac = true or mrad_cancpagosfac = true or mrad_pagocta = true or mrad_cancpagocta = true then
%>
        aI("text=FacturaciÃ³n Con Datos Fiscales;url=/centro/facturacion/factura_nueva/factura_nueva.aspx;");
        aI("text=Comprobante de Ingresos;url=/centro/facturacion/factura_nueva/comprobante_ing.aspx;");
        aI("text=Impresion de Facturas;url=/centro/facturacion/factura_nueva/reimpresion_Facturas.aspx;");
        aI("text=Canc. de Facturas;url=/centro/facturacion/factura_nueva/canc_facturas.aspx;");

<% end if %>
        }
    
</script>
<% 'aqui Cpersonalizados %>
<html>
	<head>
		<script type="text/javascript" src="/codigo/comunes/scripts/milonic_src.js"></script>
		<script type="text/javascript" src="/codigo/comunes/scripts/simplemenu.js"></script>
		<script type="text/javascript" src="/codigo/comunes/scripts/ajax.js"></script>
		
		<script>

		</script>
			            
		<style>
        .style1 {
	        text-align: center;
        }
        </style>
        <link href="/codigo/comunes/estilo/estilo_aplicacion.css" rel="stylesheet" type="text/css">

		
	</head>

	<body>
		<br>
		<br>
		<form runat="server" onsubmit="subm();" id="forma" name="forma">
			<input id="idenvalidar" type="hidden" name="idenvalidar" runat="server" />
<input id="idenvalidar2" type="hidden" name="idenvalidar2" runat="server" />
<input id="ad" type="hidden" name="ad" runat="server" />
<input id="na" type="hidden" name="na" runat="server" />
<input id="ur" type="hidden" name="ur" runat="server" />
<input id="adaptador" type="hidden" name="adaptador" runat="server" />
<input id="opcion" type="hidden" name="opcion" runat="server" />

			<table class="TablaPrincipal" align="center">
				<tr>
					<td align="middle"><asp:label id="Titulo" Runat="server"> Reporte Personalizado -> Paso 4<br> Prioridad de Ordenado</asp:label></td>
				</tr>
				<tr>
					<td><asp:textbox id="CNumUsuario" runat="server" visible="False" Columns="1"></asp:textbox><asp:textbox style="Z-INDEX: 0" id="CNumFormatoReporte" runat="server" visible="False" Columns="1"></asp:textbox></td>
				<tr>
					<td>
						<table class="TablaSecAzul" cellSpacing="0" align="center">
							<tr bgColor="#000099">
								<td>Datos Generales</td>
								<td width="20%">Usuario:
									<asp:label id="LUsuario" runat="server" CssClass="Labels"></asp:label></td>
							</tr>
							<tr>
								<td colSpan="2">
									<table class="TablaAncha" align="center">
										<tr>
											<td>Descripcion</td>
											<td><asp:label id="CDescripcion" runat="server" CssClass="Labels" Font-Bold="True">Label</asp:label></td>
											<td></td>
											<td></td>
										</tr>
										<tr>
											<td></td>
											<td><asp:checkbox id="ChkDetallado" runat="server" Text="Detallado" Checked="True" Enabled="False"></asp:checkbox></td>
											<td>Columnas que desea agregar</td>
											<td>Columnas Disponibles</td>						   		
										</tr>
										<tr>	
											<td></td>
											<td></td>
											<td>
											<!-- Muestra las columnas a Seleccionar -->
											<select style="Z-INDEX: 0" id="ColumnasAut" runat="server" name="ColumnasAut" 
                                                    multiple size="15"></select>
                                            </td>
											
											<td></td>
										</tr>
                                        <tr>
                                          <td></td>
                                          <td></td>
                                          <td></td>
                                          <td>
                                            <asp:button style="Z-INDEX: 0" id="BtnAceptar" runat="server" Text="Siguiente >>"></asp:button></td>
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
</HTML>
