<%@ Page Language="VB" AutoEventWireup="false" AspCompat="true" Inherits="centro.actualizar_ip_estacion" CodeBehind="actualizar_ip_estacion.aspx.vb" %>
<%@ import Namespace="System.Collections" %>
<%@ import Namespace="System.Configuration"%>

<html>
	<head>
		<LINK rel="stylesheet" type="text/css" href="/estilos.css">
        <link href="/centro/mask/jquery.mask.css" rel="stylesheet" type="text/css" />
        <script type="text/javascript" src="/jquery.min.js"></script>
        <script type="text/javascript" src="/centro/mask/jquery.mask.js"></script>
					
<%
	Dim idenvalidar = Session("idenvalidar")
		
	Dim ConexionAsp
	Dim RecuperaOpciones
	Dim RecuperaFE

	Dim SqlOpciones

	ConexionAsp=CreateObject("Adodb.connection")
	RecuperaOpciones=CreateObject("Adodb.recordset")
	RecuperaFE=CreateObject("Adodb.recordset")

	ConexionAsp.ConnectionString=Application("ConexionAsp")
	ConexionAsp.Open

	SqlOpciones="select * from Tusuarios left outer join TOpcionesAut on Tusuarios.numusuario=TopcionesAut.numusuario where identificador='" & Replace(CStr(idenvalidar), "'", "''") & "'"

	RecuperaOpciones.Open(SqlOpciones, ConexionAsp,2 , 3)

	DIM PuedeEmpresaAlta
	DIM PuedeEmpresaBaja
	DIM PuedeEmpresaConsulta
	DIM PuedeEmpresaSuspender
	DIM PuedeEmpresaAbonoCargo
	
	DIM PuedeConductorBaja
	DIM PuedeConductorModificacion
	DIM PuedeConductorSuspender
	DIM PuedeConductorConsulta
	DIM PuedeConductorPresupuesto
	
	DIM PuedeVehiculoBaja
	DIM PuedeVehiculoModificacion
	DIM PuedeVehiculoSuspender
	DIM PuedeVehiculoConsulta
	
	DIM PuedeFacturacionAutomatica
	DIM PuedeFacturasRapida
	DIM PuedeFacturasCredito
	DIM PuedeFacturasDeposito
	DIM PuedeReimpresionFactura
	DIM PuedeProductosCentro
	DIM PuedeFacturasDebito
	DIM PuedeFacturasCreditoTic
	DIM PuedePagosFacturas
	
	DIM PuedeExportarReportesFacturas
	DIM PuedeExportarReportesListados
	DIM PuedeExportarReportesCentro
	DIM PuedeExportarReportesPersonalizados
	DIM PuedeExportarReportesFormatos
	DIM PuedeExportarReportesEmpresa
	
	DIM PuedeConsultasEmpresasEFactura
	DIM PuedeConsultasEmpresaSaldos
	DIM PuedeConsultasCentroGasolinerasFacturas
	DIM PuedeConsultasEmpresaGasolinerasFacturas
	DIM PuedeConsultasEmpresaOtros
	DIM PuedeConsultasEmpresaFacturas
	
	DIM PuedeProductosAlta
	DIM PuedeProductosBaja
	
	While NOT RecuperaOpciones.EOF	
		Select Case RecuperaOpciones("opcion").value					
			Case 11
				PuedeEmpresaBaja=true
			case 12
				PuedeEmpresaAlta=true
			case 13				
				PuedeEmpresaAbonoCargo=true
			case 14
				PuedeEmpresaSuspender=true
			case 15
				PuedeEmpresaConsulta=true
			
			Case 31
				PuedeConductorBaja=true
			case 32
				PuedeConductorModificacion=true
			case 93
				PuedeConductorPresupuesto=true
			case 33
				PuedeConductorSuspender=true
			case 34
				PuedeConductorConsulta=true
			
			Case 41
				PuedeVehiculoBaja=true
			case 42
				PuedeVehiculoModificacion=true
			case 43
				PuedeVehiculoSuspender=true
			case 44
				PuedeVehiculoConsulta=true
			
			case 69
				PuedeFacturacionAutomatica=true
			case 65
				PuedeFacturasRapida=true
			case 95
                PuedeFacturasCreditoTic = true
			case 51
                PuedeFacturasCredito = true
			case 91
				PuedeFacturasDeposito=true
			case 107
				PuedeFacturasDebito = true
			case 111
				PuedeReimpresionFactura=true
			case 112
				PuedePagosFacturas = true
			case 113
				PuedeProductosCentro=true
				
			case 57
				PuedeExportarReportesFacturas=true
			case 59
				PuedeExportarReportesListados=true
			case 97
				PuedeExportarReportesCentro=true
			case 61
				PuedeExportarReportesPersonalizados=true
			case 63
				PuedeExportarReportesFormatos=true
			case 73
				PuedeExportarReportesEmpresa=true
				
			case 75
				PuedeConsultasEmpresaSaldos=true
			case 77
				PuedeConsultasCentroGasolinerasFacturas=true
			case 79
				PuedeConsultasEmpresasEFactura=true
			case 81
				PuedeConsultasEmpresaGasolinerasFacturas=true
			case 83
				PuedeConsultasEmpresaOtros=true
			case 85
				PuedeConsultasEmpresaFacturas=true
					
			case 87
				PuedeProductosAlta=true
			case 89
				PuedeProductosBaja=true
		end select
		RecuperaOpciones.movenext
	End While
	RecuperaOpciones.close
	
	'Obtenemos la configuracion FE de la empresa
	SqlOpciones = "Select Top 1 FE     = SUBSTRING(Valor ,13, 1) From TConfiguracion Where Variable = 'CodigoProducto'"
    Session("FacturacionElectronica") = "0"
	
	RecuperaFE.Open(SqlOpciones, ConexionAsp,2 , 3)
	While Not RecuperaFE.EOF        
        If RecuperaFE("FE").Value = "1" OR RecuperaFE("FE").Value = "2" Then
            Session("FacturacionElectronica") = "1"

            If RecuperaFE("FE").Value = "1" Then
                Session("MetodoFacturacionE") = "BUZONFISCAL"
            Else
                Session("MetodoFacturacionE") = ""
            End If
        Else            
            Session("FacturacionElectronica") = "0"
            Session("MetodoFacturacionE") = ""
        End If            
		RecuperaFE.movenext
	End While
	RecuperaFE.close

	DIM PuedeModificarManual
	PuedeModificarManual=true
	If PuedeFacturacionAutomatica=false AND PuedeFacturasCreditoTic=false _
	 AND PuedeFacturasCredito=false Then
		PuedeModificarManual=false
	End If

	ConexionAsp.close
%>
<script>
function movimientos(){
    milonic=new menuname("movimientos");
    style=vertStyle;
    top="offset=2";
    margin=3;    
    window.document.images["movimientos_flecha_abajo"].width = 0;
    aI("text=Alta Manual;url=/centro/jalvero/operacion/manualmente/manualmente.aspx;");
    aI("text=Altas;url=/centro/selvoto.asp;");
}
    
milonic=new menuname("central");
margin=3;
style=vertStyle;
top="offset=2";
aI("showmenu=centro;text=Centro;");
	aI("showmenu=vehiculos;text=Vehiculos;");
	aI("showmenu=conductores;text=Conductores;");
	aI("showmenu=empresas;text=Empresas;");
    aI("showmenu=usuarios;text=Usuarios;");
	aI("text=Productos;url=/centro/conceptos/producto_alta3.asp;");
	aI("showmenu=facturacion;text=Facturacion;");
	aI("showmenu=reportes;text=Reportes;");
	aI("showmenu=administracion;text=Administracion;");
	
	
    with(milonic=new menuname("centro")){
        margin=3;
        style=vertStyle;
        top="offset=2";
        aI("showmenu=centro;text=Centro;");
	aI("showmenu=vehiculos;text=Vehiculos;");
	aI("showmenu=conductores;text=Conductores;");
        aI("showmenu=usuarios;text=Usuarios;");
	aI("showmenu=consultas;text=Consultas;");
	aI("text=Productos;url=/centro/conceptos/producto_alta3.asp;");
	aI("showmenu=facturacion;text=Facturacion;");
        aI("showmenu=reportes;text=Reportes;");
        aI("showmenu=configuracion;text=Configuracion;");
        }

    with(milonic=new menuname("empresas")){
        margin=3;
        style=vertStyle;
        top="offset=2";
        <%If PuedeEmpresaAlta=true Then%>
        aI("text=Alta;url=/centro/empresas/alta_empresa.aspx;");
        <%End If%>
        <%If PuedeEmpresaBaja=true Then%>
        aI("text=Baja;url=/centro/empresas/listar_empresas.aspx?opcion=11;");
        <%End If%>
        <%If PuedeEmpresaConsulta=true Then%>
        aI("text=Consulta;url=/centro/empresas/listar_empresas.aspx?opcion=15;");
        <%End If%>
        <%If PuedeEmpresaAlta=true Then%>
        aI("text=Modificacion;url=/centro/empresas/listar_empresas.aspx?opcion=12;");
        <%End If%>
        <%If PuedeEmpresaSuspender=true Then%>
        aI("text=Susp/Activar;url=/centro/empresas/listar_empresas.aspx?opcion=14;");
        <%End If%>
        <%If PuedeEmpresaAbonoCargo=true Then%>	
        aI("text=Abono/Cargo;url=/centro/empresas/listar_empresas.aspx?opcion=13;");
        <%End If%>
        }
    
    with(milonic=new menuname("conductores")){
        margin=3;
        style=vertStyle;
        top="offset=2";
        <%If PuedeConductorModificacion=true Then%>
        aI("text=Alta;url=/centro/conductores/listar_alta_conductor.aspx;");
        <%End If%>
        <%If PuedeConductorBaja=true Then%>
        aI("text=Baja;url=/centro/conductores/listar_empresas_conductor.aspx?opcion=31;");
        <%End If%>
        <%If PuedeConductorConsulta=true Then%>
        aI("text=Consulta;url=/centro/conductores/listar_empresas_conductor.aspx?opcion=34;");
        <%End If%>
        <%If PuedeConductorModificacion=true Then%>
        aI("text=Modificacion;url=/centro/conductores/listar_empresas_conductor.aspx?opcion=32;");
        <%End If%>
        <%If PuedeConductorPresupuesto=true Then%>
        aI("text=Presupuesto;url=/centro/conductores/listar_empresas_conductor.aspx?opcion=93;");
        <%End If%>
        <%If PuedeConductorSuspender=true Then%>
        aI("text=Susp/Activar;url=/centro/conductores/listar_empresas_conductor.aspx?opcion=33;");
        <%End If%>
        <%If PuedeConductorModificacion=true Then%>
        aI("text=Modificacion Masiva;url=/centro/conductores/listar_empresas_conductor.aspx?opcion=32&M=1;");
        <%End If%>
    }
    
    with(milonic=new menuname("vehiculos")){
        margin=3;
        style=vertStyle;
        top="offset=2";
        <%If PuedeConductorModificacion=true Then%>
        aI("text=Alta;url=/centro/vehiculos/listar_alta_vehiculo.aspx;");
        <%End If%>
        <%If PuedeConductorBaja=true Then%>
        aI("text=Baja;url=/centro/vehiculos/listar_empresas_vehiculo.aspx?opcion=31;");
        <%End If%>
        <%If PuedeConductorConsulta=true Then%>
        aI("text=Consulta;url=/centro/vehiculos/listar_empresas_vehiculo.aspx?opcion=34;");
        <%End If%>
        <%If PuedeConductorModificacion=true Then%>
        aI("text=Modificacion;url=/centro/vehiculos/listar_empresas_vehiculo.aspx?opcion=32;");
        <%End If%>
        <%If PuedeConductorPresupuesto=true Then%>
        aI("text=Presupuesto;url=/centro/vehiculos/listar_empresas_vehiculo.aspx?opcion=93;");
        <%End If%>
        <%If PuedeConductorSuspender=true Then%>
        aI("text=Susp/Activar;url=/centro/vehiculos/listar_empresas_vehiculo.aspx?opcion=33;");
        <%End If%>
        <%If PuedeConductorModificacion=true Then%>
        aI("text=Modificacion Masiva;url=/centro/vehiculos/listar_empresas_vehiculo.aspx?opcion=32&M=1;");
        <%End If%>
        }
    
    with(milonic=new menuname("usuarios")){
        margin=3;
        style=vertStyle;
        top="offset=2";
        <%If PuedeVehiculoModificacion=true Then%>
        aI("text=Alta;url=/centro/usuarios/alta_usuario.aspx;");
        <%End If%>
        <%If PuedeVehiculoBaja=true Then%>
        aI("text=Baja;url=/centro/usuarios/listar_usuarios.aspx?opcion=41;");
        <%End If%>
        <%If PuedeVehiculoConsulta=true Then%>
        aI("text=Consulta;url=/centro/usuarios/listar_usuarios.aspx?opcion=44;");
        <%End If%>
        <%If PuedeVehiculoModificacion=true Then%>
        aI("text=Modificacion;url=/centro/usuarios/listar_usuarios.aspx?opcion=42;");
        <%End If%>
        <%If PuedeVehiculoSuspender=true Then%>
        aI("text=Suspender;url=/centro/usuarios/listar_usuarios.aspx?opcion=43;");
        <%End If%>
        }
    
    with(milonic=new menuname("centro")){
        margin=3;
        style=vertStyle;
        top="offset=2";
        <%If PuedeModificarManual=true Then%>
        aI("showmenu=administracion;text=Administracion;");
        <%End If%>
        aI("showmenu=consultas;text=Consultas;");
        <%If PuedeFacturasDeposito=true Then%>
        aI("showmenu=configuracion;text=Configuracion;");
        <%End If%>
        }

    with(milonic=new menuname("administracion")){
        margin=3;
        style=vertStyle;
        top="offset=2";
        <%If PuedeFacturacionAutomatica=true Then%>
        aI("text=Manejo de Productos;url=/centro/jalvero/administracion/productos/listar_productos.aspx;");
        <%End If%>
        <%If PuedeFacturasCreditoTic=true Then%>
        aI("text=Transferir Departamento a otra Empresa;url=/centro/jalvero/administracion/transfieredepto/transfiere_depto.aspx;");
        <%End If%>
        <%If PuedeConductorModificacion=true Then%>
        aI("text=Asignar ID a Conductores y Vehiculos;url=/centro/jalvero/administracion/asignar_id_cond_vehi/listar_empresas_asignar_id_cond_vehi.aspx;");
        <%End If%>
        <%If PuedeFacturasCredito=true Then%>
        aI("text=Depuracion de Movimientos;url=/centro/jalvero/administracion/depuracion/depuracion.aspx;");
        <%End If%>
        <%If PuedeFacturasDebito=true Then%>
        aI("text=Corte a Empresas de Credito;url=/centro/facturacion/marcar_desmarcar/listar_corte_empresas.aspx;");
        <%End If%>
        <%If PuedeExportarReportesCentro=true Then%>
        aI("text=Exportar ID;url=/centro/jalvero/operacion/exportarid/exportar_id.aspx;");
        <%End If%>
        <%If PuedeFacturasCreditoTic=true Then%>
        <%End If%>
        <%If PuedeProductosCentro=true Then%>
        aI("showmenu=estaciones;text=Estaciones;");
        <%End If%>
        }
		
    with(milonic=new menuname("estaciones")){
        margin=3;
        style=vertStyle;
        top="offset=2";
        <%If PuedePagosFacturas=true Then%>
        aI("text=Alta;url=/centro/jalvero/administracion/estaciones/alta_estacion.aspx;");
        <%End If%>
        <%If PuedeReimpresionFactura=true Then%>
        aI("text=Baja;url=/centro/jalvero/administracion/estaciones/listar_estaciones.aspx?opcion=111;");
        <%End If%>
        aI("text=Consulta;url=/centro/jalvero/administracion/estaciones/listar_estaciones.aspx?opcion=113;");
        <%If PuedePagosFacturas=true Then%>
        aI("text=Modificacion;url=/centro/jalvero/administracion/estaciones/listar_estaciones.aspx?opcion=112;");
        aI("showmenu=usuariosestaciones;text=Usuarios;");
        <%End If%>
}
    
    with(milonic=new menuname("usuariosestaciones")){
    margin=3;
    style=vertStyle;
    top="offset=2";
    aI("text=Alta con Default;width="+115*screen.width/800+";url=javascript:AltaDefault(0);");
    aI("text=Alta Manual;url=/centro/jalvero/operacion/manualmente/manualmente.aspx;");
    aI("text=Alta ID Default;url=javascript:alta_id_default();");
    aI("text=Alta ID Default Trans. Mayor;url=javascript:AltaDefaultIDMayor();");
    aI("text=Gas Vehicular;url=../centro/usuarios/listar_usuarios.aspx?opcion=44G;");
    aI("text=Modificacion;url=../centro/usuarios/listar_usuarios.aspx?opcion=415;");
    aI("text=Bloquear Usuarios Controlados;url=../centro/usuarios/listar_usuarios.aspx?opcion=416;");
    aI("text=Resetear Usuario;url=/centro/jalvero/administracion/estaciones/listar_usuarios.aspx?opcion=617;");
	aI("text=Cambiar Longitud de Placas;url=/centro/jalvero/operacion/placas/placas.aspx;");
    aI("text=Consulta;url=../centro/usuarios/listar_usuarios.aspx?opcion=44;aI('text=Bitácora;url=/centro/consultas/jalvero_gasera/bitacora_a_d.aspx;');");
        <%If PuedeEmpresaAbonoCargo=true Then%>
        <%End If%>
        <%If PuedeFacturasRapida=true Then%>
        aI("text=Finalizar Manualmente una Venta;url=/centro/jalvero/operacion/manualmente/manualmente.aspx;");
        <%End If%>
        <%If PuedeProductosAlta=true Then%>
        aI("text=Pagos a la Cuenta;url=/centro/jalvero/operacion/pagocuenta/pagos_cuenta.aspx;");
        <%End If%>
        <%If PuedeConsultasEmpresaFacturas=true Then%>
        aI("text=Canc. de Pagos a la Cuenta;url=/centro/jalvero/operacion/pagocuenta/canc_pagos_cuenta.aspx;");
        <%End If%>
        aI("text=Captura de Kilometraje;url=/centro/jalvero/operacion/kilometraje/kilometraje.aspx;");
    }
  
    with(milonic=new menuname("reportes")){
        margin=3;
        style=vertStyle;
        top="offset=2";
        <%If PuedeExportarReportesFacturas=true Then%>
        aI("text=Empresa;url=/centro/reportes/repempresas/listar_empresas.aspx;");
        <%End If%>
        <%If PuedeExportarReportesListados=true Then%>
        aI("text=Centro Selvoto;url=/centro/reportes/repcentro/reportes_centro.aspx;");
        aI("text=Personalizados;url=/centro/reportes/reportespersonalizados/reportes_personalizados.aspx;");
        <%End If%>
        <%If PuedeExportarReportesPersonalizados=true Then%>
        aI("text=Listados;url=/centro/reportes/listados/listados.aspx;");
        <%End If%>
        <%If PuedeExportarReportesFormatos=true Then%>
        aI("text=Formatos Texto;url=/centro/reportes/texto/formatos_texto/listar_formatos_texto.aspx;");
        <%End If%>        
        <%If PuedeExportarReportesEmpresa=true Then%>
        aI("text=Facturas;url=/centro/reportes/facturas/reportes_facturas.aspx;");
        <%End If%>
        }
		
    with(milonic=new menuname("facturacion")){
        margin=3;
        style=vertStyle;
        top="offset=2";
        <%If PuedeConsultasEmpresasEFactura=true Then%>
        aI("text=Factura Rapida;url=/centro/facturacion/listar_empresas_factura.aspx?opcion=4;");
        <%End If%>
        <%If PuedeConsultasCentroGasolinerasFacturas=true Then%>
        aI("text=Factura Credito;url=/centro/facturacion/listar_empresas_factura.aspx?opcion=3;");
        aI("text=Factura Credito Tickets;url=/centro/facturacion/listar_empresas_factura.aspx?opcion=6;");
        <%End If%>
        <%If PuedeConsultasEmpresaSaldos=true Then%>
        aI("text=Factura Deposito;url=/centro/facturacion/listar_empresas_factura.aspx?opcion=2;");
        aI("text=Factura Debito;url=/centro/facturacion/listar_empresas_factura.aspx?opcion=7;");
        <%End If%>
    	<%If PuedeExportarReportesEmpresa = true OR PuedeConsultasEmpresaSaldos=true OR PuedeConsultasCentroGasolinerasFacturas=true OR PuedeConsultasEmpresasEFactura=true Then%>
        aI("text=Facturacion Automatica;url=/centro/facturacion/factura_automatica/factura_automatica.aspx;");
        <%End If%>
        <%If PuedeConsultasEmpresaOtros=true Then%>
        aI("text=ReImpresion Facturas;url=/centro/facturacion/reimpresion/reimpresion.aspx;");
        <%End If%>
        <%If PuedeProductosAlta = true Then%>
        aI("text=Pagos a Facturas;url=/centro/facturacion/pagosfacturas/pagos_facturas.aspx;");
        <%End If%>
        <%If PuedeExportarReportesEmpresa = true OR PuedeConsultasEmpresaSaldos=true OR PuedeConsultasCentroGasolinerasFacturas=true OR PuedeConsultasEmpresasEFactura = true OR PuedeConsultasEmpresaGasolinerasFacturas=true OR PuedeConsultasEmpresaOtros=true OR PuedeConsultasEmpresaFacturas=true Or PuedeProductosAlta = true OR PuedeProductosBaja=true Then%>		
		aI("showmenu=emitidas;text=Facturas Emitidas;");
		<%End If%>
		}
	with(milonic=new menuname("emitidas")){
        margin=3;
        style=vertStyle;
        top="offset=2";		
        aI("text=Factura Rapida;url=/centro/facturacion/consultas/listar_facturas_emitidas.aspx?opcion=4;");
		aI("text=Factura Credito;url=/centro/facturacion/consultas/listar_facturas_emitidas.aspx?opcion=3;");
		aI("text=Factura Credito Tickets;url=/centro/facturacion/consultas/listar_facturas_emitidas.aspx?opcion=6;");
		aI("text=Factura Deposito;url=/centro/facturacion/consultas/listar_facturas_emitidas.aspx?opcion=2;");
		aI("text=Factura Debito;url=/centro/facturacion/consultas/listar_facturas_emitidas.aspx?opcion=7;");
		}
		
</script>
		<script>
		function subm()
		{
			
		}
		</script>
	</HEAD>
	<body id="Cuerpo" runat="server">
		<br>
		<br>
		<form id="forma" name="forma" onsubmit='subm();' runat="server">
			<input type="hidden" id="idenvalidar" name="idenvalidar" runat="server">
			<input type="hidden" id="idenvalidar2" name="idenvalidar2" runat="server">
			<input type="hidden" id="ad" name="ad" runat="server">
			<input type="hidden" id="na" name="na" runat="server">
			<input type="hidden" id="ur" name="ur" runat="server">
			<input type="hidden" id="adaptador" name="adaptador" runat="server">
			<input type="hidden" id="opcion" name="opcion" runat="server">

			<table width="100%" align="center">
				<tr>
					<td></td>
					<td>
						<P align="center">
							<asp:Label id="Titulo" style="Z-INDEX: 0" runat="server">Actualizar Direccion IP de Estacion</asp:Label></P>
					</td>
				</tr>
				<tr>
					<td colSpan="2">
						<hr>
						<asp:TextBox id="CNumUsuario" runat="server" visible="False" Columns="1"></asp:TextBox><asp:textbox id="CNumEs" runat="server" visible="False" Columns="1"></asp:textbox><asp:textbox id="CNumCentro" runat="server" visible="False" Columns="1"></asp:textbox></td>
				<tr>
					<td colSpan="2" align="middle">
						<table class="TablaSecAzul" cellSpacing="0" align="center">
							<tr bgColor="#000099">
								<td>Datos de Estacion</td>
								<td>Usuario:
									<asp:Label id="LUsuario" runat="server" CssClass="Labels"></asp:Label></td>
							</tr>
							<tr>
								<td colSpan="2">
									<table class="TablaAncha" id="T1" align="center">
										<tr>
											<td>No. ES</td>
											<td>
												<asp:Label id="LNumEs" runat="server" style="Z-INDEX: 0" Font-Bold="True"></asp:Label></td>
										</tr>
										<tr>
											<td>
												Raz&oacute;n Social</td>
											<td>
												<asp:Label id="LRazonSocial" runat="server" style="Z-INDEX: 0" Font-Bold="True"></asp:Label></td>
										</tr>
										<tr>
											<td>Nombre Corto</td>
											<td>
												<asp:Label id="LSiglas" style="Z-INDEX: 0" runat="server" Font-Bold="True"></asp:Label>								
<asp:TextBox id="CDirIPConexion" style="Z-INDEX: 0" runat="server" MaxLength="30"></asp:TextBox>
												<asp:Button id="BtnBuscarEnVellaro" style="Z-INDEX: 0" runat="server" Text="Buscar en Vellaro" Width="115"></asp:Button></td>
										</tr>
										<tr>
											<td colspan="2">
												<asp:Label id="LMensaje" runat="server" Font-Bold="True" ForeColor="Red" style="Z-INDEX: 0" ></asp:Label></td>
										</tr>
										<tr>
											<td></td>
											<td>
												<asp:Button id="BtnAceptar" style="Z-INDEX: 0" runat="server" text="Aceptar"></asp:Button>&nbsp;
												<INPUT id="BtnCancelar" onclick="location='/centro/selvoto.asp';" type="button" value="Cancelar" name="BtnCancelar" style="Z-INDEX: 0" runat="server"></td>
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
