<%@ Page language="vb" AutoEventWireup="false" debug="True" Explicit="True" CodeFile="reportes_remotogas.aspx.vb" Inherits="centro.reportes_remotogas" AspCompat="True" %> 
<%@ Register TagPrefix="msg" Namespace="BunnyBear" Assembly="msgBox" %>
<HTML>
	<HEAD>
		<LINK href="/centro/css/Estilo1.css" rel="stylesheet"></LINK>
		<!-- Reportes de Gas-->
<%if Session("Reportes") = true then %>
,"<img src='/centro/design/menu_reporte2.gif'>&nbsp;Reportes&nbsp;&nbsp;","show-menu=reportes",,"",1
<%end if %>
);
<%
'!*************************************************************************************************************************
'! Verifica las opciones que el usuario que está validado, en el centro, está autorizado
'! para manejar. Se aplica principalmente en el caso de los menus.
'!*************************************************************************************************************************
	Dim bAdministracion
	Dim bPagosFacturas
	Dim bFactAutomatica
	Dim bPagosCancelados
	Dim bAbonoCargo
	Dim cnn
	Dim bConfiguracion
	Dim bConsulta
	Dim bConsultaEstacion
	Dim bConsultaConductor
	Dim bResguardoFactura
	Dim bConsultaUsuario
	Dim bDepuracion
	Dim bModificacion
	Dim bModificaEstacion
	Dim bModificacionConductor
	Dim bModificacionUsuario
	Dim bBajaConductor
	Dim bBaja
	Dim bBajaEstacion
	Dim bBajaUsuario
	Dim bExportarId
	Dim bFacturas
	Dim bFacturaCredito
	Dim bFacturaDeposito
	Dim bFacturaRapida
	Dim manualmente
	Dim idenvalidar
	Dim bListados
	Dim bProd
	Dim bCorteEmpresas
	Dim rsTemporal
	Dim rsTemporal2
	Dim bPresupuestoConductor
	Dim bReimpresionfac
	Dim bReportesTep
	Dim bReportesEmpresa
	Dim bFormatosTexto
	Dim sql
	Dim bSuspendionConductor
	Dim bSuspendido
	Dim bSuspensionUsuario
	Dim bTransDepartamento
'obtiene los datos de opcionesaut y los pone una a una en variables, si un usuario tiene que ver el menu y no puede hacerlo
'es una consecuencia de no haber cargado la aplicacion principal
'de haber tenido acceso a la aplicacion nueva, seguramente nunca tendra ona variable de sesssion activador

    idenvalidar = Session("idenvalidar")

    cnn = CreateObject("Adodb.connection")
	rsTemporal = CreateObject("Adodb.recordset")
	rsTemporal2 = CreateObject("Adodb.recordset")

	cnn.ConnectionString = Application("ConexionAsp")
	cnn.Open()

	sql = "select * from Tusuarios left outer join TOpcionesAut on Tusuarios.numusuario=TopcionesAut.numusuario where identificador='" & Replace(CStr(idenvalidar), "'", "''") & "'"
	rsTemporal.Open(sql, cnn, 2, 3)
	While not rsTemporal.EOF
' ver si el usuario tiene asignada la aplicacio, es decir, cuenta con la tabla TopcionesAut
			select case rsTemporal("opcion").value
			'empresas
	        case 11
	            bBaja = true
	        case 12
	            bModificacion = true
	        case 13
	            bAbonoCargo = true
	        case 14
	            bSuspendido = true
	        case 15
	            bConsulta =  true
	        'conductores
	        Case 31
	            bBajaConductor= true
	        case 32
		        bModificacionConductor = true
	        case 93
		        bPresupuestoConductor = true
	        case 33
		        bSuspendionConductor = true
	        case 34
		        bConsultaConductor = true
		    'usuarios
	        Case 41
	            bBajaUsuario= true
	        case 42
		        bModificacionUsuario = true
	        case 43
		        bSuspensionUsuario = true
	        case 44
		        bConsultaUsuario = true
	        case 69
		        bProd = true
	        Case 65
	            manualmente = true
	        case 95
	            bTransDepartamento = true
	        Case 51
	            bDepuracion = true
	        case 91
		        bConfiguracion = true
			Case 107
				bCorteEmpresas = true
            'estaciones
            Case 111
                bBajaEstacion = true
            Case 112
                bModificaEstacion = true
            Case 113
                bConsultaEstacion = true
	        Case 57
	            bReportesEmpresa = true
	        case 59
		        bReportesTep = true
	        Case 97
	            bExportarId = true
		    'reportes
		    Case 61
	            bListados = true
	        Case 63
	            bFormatosTexto = true
            'facturacion
            Case 73
                bFacturas = true
            Case 75
                bFacturaDeposito = true
            Case 77
                bFacturaCredito = true
            Case 79
                bFacturaRapida = true
            Case 81 
                bFactAutomatica = true
            Case 83
                bReimpresionfac = true
            Case 85
                bPagosCancelados = true
            Case 87
                bPagosFacturas = true
            Case 89
                bResguardoFactura = true
		 end select
	
	''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
		rsTemporal.movenext()
	End While
	rsTemporal.close()
	sql = "Select Top 1 FE     = SUBSTRING(Valor ,13, 1) From TConfiguracion Where Variable = 'CodigoProducto'"
	Session("FacturacionElectronica") = "0"
	rsTemporal2.Open(sql, cnn, 2, 3)
	While not rsTemporal2.eof
		if rsTemporal2("FE").Value = "1" or rsTemporal2("FE").Value = "2" then
			Session("FacturacionElectronica") = "1"
			if rsTemporal2("FE").Value = "1" then
				Session("MetodoFacturacionE") = "BUZONFISCAL"
			else
				Session("MetodoFacturacionE") = "" 'Aqui se asigna el siguiente medio
			end if 
		else
			Session("FacturacionElectronica") = "0"
			Session("MetodoFacturacionE") = "" 'Un medio debe ser asignado al valor por defecto
		end if
		rsTemporal2.movenext()
	End While
	rsTemporal2.close()
	bAdministracion = true
	if bProd = false and bTransDepartamento = false and bDepuracion = false then
		bAdministracion = false
	end if
	'''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''

	cnn.close()
%>
	with(milonic=new menuname("empresas")){
		margin=3;
		style=vertStyle;
		top="offset=2";
<%if bModificacion = true then%>
        aI("text=Alta;url=/centro/empresas/alta_empresa.aspx;");
        <%end if%>
<%if bBaja = true then%>
        aI("text=Baja;url=/centro/empresas/listar_empresas.aspx?opcion=11;");
        <%end if%>
<%if bConsulta = true then%>
        aI("text=Consulta;url=/centro/empresas/listar_empresas.aspx?opcion=15;");
        <%end if%>
<%if bModificacion = true then%>
        aI("text=Modificacion;url=/centro/empresas/listar_empresas.aspx?opcion=12;");
        <%end if%>
<%if bSuspendido = true then%>
        aI("text=Susp/Activar;url=/centro/empresas/listar_empresas.aspx?opcion=14;");
        <%end if%>
<%if bAbonoCargo = true then%>	
        aI("text=Abono/Cargo;url=/centro/empresas/listar_empresas.aspx?opcion=13;");
        <%end if%>
        }
    
    with(milonic=new menuname("conductores")){
        margin=3;
        style=vertStyle;
        top="offset=2";
        <%if bModificacionConductor = true then%>
        aI("text=Alta;url=/centro/conductores/listar_alta_conductor.aspx;");
        <%end if%>
<%if bBajaConductor = true then%>
        aI("text=Baja;url=/centro/conductores/listar_empresas_conductor.aspx?opcion=31;");
        <%end if%>
<%if bConsultaConductor = true then%>
        aI("text=Consulta;url=/centro/conductores/listar_empresas_conductor.aspx?opcion=34;");
        <%end if%>
<%if bModificacionConductor = true then%>
        aI("text=Modificacion;url=/centro/conductores/listar_empresas_conductor.aspx?opcion=32;");
        <%end if%>
<%if bPresupuestoConductor = true then%>
        aI("text=Presupuesto;url=/centro/conductores/listar_empresas_conductor.aspx?opcion=93;");
        <%end if%>
<%if bSuspendionConductor = true then%>
        aI("text=Susp/Activar;url=/centro/conductores/listar_empresas_conductor.aspx?opcion=33;");
        <%end if%>
<%if bModificacionConductor = true then%>
        aI("text=Modificacion Masiva;url=/centro/conductores/listar_empresas_conductor.aspx?opcion=32&M=1;");
        <%end if%>
    }
    
    with(milonic=new menuname("vehiculos")){
        margin=3;
        style=vertStyle;
        top="offset=2";
        <%if bModificacionConductor = true then%>
        aI("text=Alta;url=/centro/vehiculos/listar_alta_vehiculo.aspx;");
        <%end if%>
<%if bBajaConductor = true then%>
        aI("text=Baja;url=/centro/vehiculos/listar_empresas_vehiculo.aspx?opcion=31;");
        <%end if%>
<%if bConsultaConductor = true then%>
        aI("text=Consulta;url=/centro/vehiculos/listar_empresas_vehiculo.aspx?opcion=34;");
        <%end if%>
<%if bModificacionConductor = true then%>
        aI("text=Modificacion;url=/centro/vehiculos/listar_empresas_vehiculo.aspx?opcion=32;");
        <%end if%>
<%if bPresupuestoConductor = true then%>
        aI("text=Presupuesto;url=/centro/vehiculos/listar_empresas_vehiculo.aspx?opcion=93;");
        <%end if%>
<%if bSuspendionConductor = true then%>
        aI("text=Susp/Activar;url=/centro/vehiculos/listar_empresas_vehiculo.aspx?opcion=33;");
        <%end if%>
<%if bModificacionConductor = true then%>
        aI("text=Modificacion Masiva;url=/centro/vehiculos/listar_empresas_vehiculo.aspx?opcion=32&M=1;");
        <%end if%>
        }
    
    with(milonic=new menuname("usuarios")){
        margin=3;
        style=vertStyle;
        top="offset=2";
        <%if bModificacionUsuario = true then%>
        aI("text=Alta;url=/centro/usuarios/alta_usuario.aspx;");
        <%end if%>
<%if bBajaUsuario = true then%>
        aI("text=Baja;url=/centro/usuarios/listar_usuarios.aspx?opcion=41;");
        <%end if%>
<%if bConsultaUsuario = true then%>
        aI("text=Consulta;url=/centro/usuarios/listar_usuarios.aspx?opcion=44;");
        <%end if%>
<%if bModificacionUsuario = true then%>
        aI("text=Modificacion;url=/centro/usuarios/listar_usuarios.aspx?opcion=42;");
        <%end if%>
<%if bSuspensionUsuario = true then%>
        aI("text=Suspender;url=/centro/usuarios/listar_usuarios.aspx?opcion=43;");
        <%end if%>
        }
    
    with(milonic=new menuname("centro")){
        margin=3;
        style=vertStyle;
        top="offset=2";
        <%if bAdministracion = true then %>
        aI("showmenu=administracion;text=Administracion;");
        <%end if%>
        aI("showmenu=consultas;text=Consultas;");
        <%If bConfiguracion = True Then%>
        aI("showmenu=configuracion;text=Configuracion;");
        <%end if%>
        }

    with(milonic=new menuname("administracion")){
        margin=3;
        style=vertStyle;
        top="offset=2";
        <%if bProd = true then %>
        aI("text=Manejo de Productos;url=/centro/jalvero/administracion/productos/listar_productos.aspx;");
        <%end if%>
<%if bTransDepartamento = true then %>
        aI("text=Transferir Departamento a otra Empresa;url=/centro/jalvero/administracion/transfieredepto/transfiere_depto.aspx;");
        <%end if%>
<%if bModificacionConductor = true then %>
        aI("text=Asignar ID a Conductores y Vehiculos;url=/centro/jalvero/administracion/asignar_id_cond_vehi/listar_empresas_asignar_id_cond_vehi.aspx;");
        <%end if%>
<%if bDepuracion = true then %>
        aI("text=Depuracion de Movimientos;url=/centro/jalvero/administracion/depuracion/depuracion.aspx;");
        <%End If%>
<%if bCorteEmpresas = true then %>
        aI("text=Corte a Empresas de Credito;url=/centro/facturacion/marcar_desmarcar/listar_corte_empresas.aspx;");
        <% End If%>
<%if bExportarId = true then %>
        aI("text=Exportar ID;url=/centro/jalvero/operacion/exportarid/exportar_id.aspx;");
        <%end if%>
<%if bTransDepartamento = true then 'si se tiene acceso a las claves, si se puede implementar su pantalla %>
        aI("text=Claves;url=/centro/jalvero/administracion/claves/listar_clavestransp.aspx;");
<%end if%>
<%if bConsultaEstacion = true then %>
        aI("showmenu=estaciones;text=Estaciones;");
        <%end if %>
        }
		
    with(milonic=new menuname("estaciones")){
        margin=3;
        style=vertStyle;
        top="offset=2";
        <%if bModificaEstacion = true then %>
        aI("text=Alta;url=/centro/jalvero/administracion/estaciones/alta_estacion.aspx;");
        <%END IF%>
<%if bBajaEstacion = true then %>
        aI("text=Baja;url=/centro/jalvero/administracion/estaciones/listar_estaciones.aspx?opcion=111;");
        <%END IF%>
        aI("text=Consulta;url=/centro/jalvero/administracion/estaciones/listar_estaciones.aspx?opcion=113;");
        <%if bModificaEstacion = true then %>
        aI("text=Modificacion;url=/centro/jalvero/administracion/estaciones/listar_estaciones.aspx?opcion=112;");
        aI("showmenu=usuariosestaciones;text=Usuarios;");
        <%end if%>
    }
    
    	
    with(milonic=new menuname("operacion")){
        margin=3;
        style=vertStyle;
        top="offset=2";
        aI("showmenu=cuenta;text=Cuenta de Clientes;");
        aI("showmenu=cierre;text=Cierre y Movimientos;");
        aI("showmenu=flotilla;text=Flotilla;");
<%if bAbonoCargo = true then%>
        aI("text=Facturar Ventas Canceladas;url=/centro/jalvero/operacion/facturarventas/facturarventas.aspx;");
<% End If%>
<%if manualmente = true then %>
        aI("text=Finalizar Manualmente una Venta;url=/centro/jalvero/operacion/manualmente/manualmente.aspx;");
        <%end if %>
<%if bPagosFacturas = true then%>
        aI("text=Pagos a la Cuenta;url=/centro/jalvero/operacion/pagocuenta/pagos_cuenta.aspx;");
        <%end if%>
<%if bPagosCancelados = true then%>
        aI("text=Canc. de Pagos a la Cuenta;url=/centro/jalvero/operacion/pagocuenta/canc_pagos_cuenta.aspx;");
        <% End If%>
        aI("text=Captura de Kilometraje;url=/centro/jalvero/operacion/kilometraje/kilometraje.aspx;");
    }
  
    with(milonic=new menuname("reportes")){
        margin=3;
        style=vertStyle;
        top="offset=2";
        <%if bReportesEmpresa = true then%>
        aI("text=Empresa;url=/centro/reportes/repempresas/listar_empresas.aspx;");
        <%end if %>
<%if bReportesTep = true then'este se mantiene porque tenia acceso a los reportes que no son tep%>
        aI("text=Centro Selvoto;url=/centro/reportes/repcentro/reportes_centro.aspx;");
        aI("text=Personalizados;url=/centro/reportes/reportespersonalizados/reportes_personalizados.aspx;");
        <%end if%>
<%if bListados = true then%>
        aI("text=Listados;url=/centro/reportes/listados/listados.aspx;");
        <%end if%>
<%if bFormatosTexto = true then%>
        aI("text=Formatos Texto;url=/centro/reportes/texto/formatos_texto/listar_formatos_texto.aspx;");
        <%end if%>
<%if bFacturas = true then%>
        aI("text=Facturas;url=/centro/reportes/facturas/reportes_facturas.aspx;");
        <%end if%>
        }
		
    with(milonic=new menuname("facturacion")){
        margin=3;
        style=vertStyle;
        top="offset=2";
        <%if bFacturaRapida = True then%>
        aI("text=Factura Rapida;url=/centro/facturacion/listar_empresas_factura.aspx?opcion=4;");
        <%end if%>
<%if bFacturaCredito = True then%>
        aI("text=Factura Credito;url=/centro/facturacion/listar_empresas_factura.aspx?opcion=3;");
        aI("text=Factura Credito Tickets;url=/centro/facturacion/listar_empresas_factura.aspx?opcion=6;");
        <%end if%>
<%if bFacturaDeposito = True then%>
        aI("text=Factura Deposito;url=/centro/facturacion/listar_empresas_factura.aspx?opcion=2;");
        aI("text=Factura Debito;url=/centro/facturacion/listar_empresas_factura.aspx?opcion=7;");
        <%end if%>
<%If bFacturas = True or bFacturaDeposito = True or bFacturaCredito = True or bFacturaRapida = True Then%>
        aI("text=Facturacion Automatica;url=/centro/facturacion/factura_automatica/factura_automatica.aspx;");
        <%end if%>
<%if bReimpresionfac = True then%>
        aI("text=ReImpresion Facturas;url=/centro/facturacion/reimpresion/reimpresion.aspx;");
        <%end if%>
<%if bPagosFacturas = True then%>
        aI("text=Pagos a Facturas;url=/centro/facturacion/pagosfacturas/pagos_facturas.aspx;");
        <%end if%>
        }
		
    with(milonic=new menuname("imprimir")){
        margin=3;
        style=vertStyle;
        top="offset=2";
        }

	</script>
		<SCRIPT language="JavaScript" src="/centro/js/Calendar.js"></SCRIPT>
		<script>
		function subm()
		{
			
		}
		</script>
	</HEAD>
	<body>
		<div id="Div1" style="LEFT: 5px; POSITION: absolute; TOP: 40px"><img src="/centro/design/radeccentro2.gif"></div>

<msg:msgBox id="Mensaje" runat="server"></msg:msgBox><br>
		<br>
		<form id="forma" name="forma" onsubmit="subm();" runat="server">
			<input type="hidden" name="CNumEs" value="<%=Server.HtmlEncode(Request("CNumEs"))%>"> <input type="hidden" name="CSobreNombre" value="<%=Server.HtmlEncode(Request("CSobreNombre"))%>"> <input type="hidden" name="CCodAccesoRem" value="<%=Server.HtmlEncode(Request("CCodAccesoRem"))%>">
<%if Session("NumUsuarioRemoto") <= 0 then%>
	<script>
	location = '/centro/remotogas/movil_remotogas.aspx'
	/*
	var usuario_contrasena = window.showModalDialog('/centro/remotogas/comunesremotogas/validar_remoto.asp?ConexionAsp=<%=Replace(Application("ConexionAsp"), "\", "\\")%>&Bandera=1","jalvero","dialogWidth:24;dialogHeight:12;center=yes;help=no;status=no")
	if(usuario_contrasena != null)
	{
	<%=Session("Action")%>&Bandera=1"
		document.forma.submit();
	}
	else
	{
		location='/centro/comunes/salir.asp';
	}*/
	</script>
<%end if%>
			<table class="TablaPrincipal" align="center">
				<tr>
					<td align="middle"><asp:Label id="Titulo" runat="server"> Reportes de Gasolinera</asp:Label></td>
				</tr>
				<tr>
					<td>
						<hr>
						<asp:TextBox id="CNumCentro" runat="server" Visible="False" Columns="1"></asp:TextBox></td>
				<tr>
					<td>
						<table class="TablaSecAzul" cellSpacing="0" align="center">
							<tr bgColor="#000099">
								<td>Datos Estacion de Servicio</td>
								<td width="20%">Usuario:
									<asp:Label id="LUsuario" runat="server" CssClass="Labels"></asp:Label></td>
							</tr>
							<tr>
								<td colSpan="2">
									<table class="TablaAncha" align="center">
										<tr>
											<td>Raz&oacute;n Social</td>
											<td><asp:Label id="LRazonSocialEs" runat="server" Font-Bold="True"></asp:Label></td>
											<td>Nombre Corto</td>
											<td><asp:Label id="LSiglasEs" runat="server" Font-Bold="True"></asp:Label></td>
										</tr>
										<tr>
											<td>RFC</td>
											<td><asp:Label id="LRFCEs" runat="server" Font-Bold="True"></asp:Label></td>
											<td>No. ES</td>
											<td>
												<asp:Label id="LNumEs" runat="server" Font-Bold="True"></asp:Label><asp:Label id="LRazonSocialCentro" runat="server" Font-Bold="True"></asp:Label></td>
											<td>Nombre Corto</td>
											<td><asp:Label id="LSiglasCentro" runat="server" Font-Bold="True"></asp:Label></td>
										</tr>
										<tr>
											<td>RFC</td>
											<td><asp:Label id="LRFCCentro" runat="server" Font-Bold="True"></asp:Label><asp:RadioButtonList id="TipoReporte" runat="server" CssClass="Labels" AutoPostBack="True">
													<asp:ListItem Value="0" Selected="True">Movimientos Diarios</asp:ListItem>
													<asp:ListItem Value="1">Resumen Ventas</asp:ListItem>
												</asp:RadioButtonList></td>
										</tr>
										<tr>
											<td vAlign="top" align="left">
												<table class="TablaAncha">
													<tr>
														<td>
															<asp:Panel id="PanelFechas" runat="server">
																<table class="TablaAncha">
																	<tr>
																		<td>Fecha Inicial</td>
																		<td>
																			<INPUT id="CFechaInicial" title="DD-MM-YYYY" onclick="displayCalendar(this);" size="10" name="CFechaInicial" runat="server">
																			&nbsp;
																			<asp:TextBox id="CHoraInicial" runat="server" Columns="1" MaxLength="4"></asp:TextBox></td>
																		<td>Fecha Final</td>
																		<td>
																			<INPUT id="CFechaFinal" title="DD-MM-YYYY" onclick="displayCalendar(this);" size="10" name="CFechaInicial" runat="server">
																			&nbsp;
																			<asp:TextBox id="CHoraFinal" runat="server" Columns="1" MaxLength="4"></asp:TextBox></td>
																	</tr>
																	<tr>
																		<td colSpan="2" align="middle">
																			<asp:RequiredFieldValidator id="VFechaInicial" runat="server" ControlToValidate="CFechaInicial" ErrorMessage="*"></asp:RequiredFieldValidator>
																			<asp:RequiredFieldValidator id="VHoraInicial" runat="server" ControlToValidate="CHoraInicial" ErrorMessage="*"></asp:RequiredFieldValidator>
																			<asp:CompareValidator id="REFechaInicial" runat="server" ControlToValidate="CFechaInicial" ErrorMessage="dd-mm-aaaa" Type="Date" ValueToCompare="01-01-2003" Operator="GreaterThan"></asp:CompareValidator>&nbsp;
																			<asp:RegularExpressionValidator id="REHoraInicial" runat="server" ControlToValidate="CHoraInicial" ErrorMessage="hhmm" ValidationExpression="(0[0-9]|1[0-9]|2[0-3])(0[0-9]|1[0-9]|2[0-9]|3[0-9]|4[0-9]|5[0-9])"></asp:RegularExpressionValidator></td>
																		<td colSpan="2" align="middle">
																			<asp:RequiredFieldValidator id="VFechaFinal" runat="server" ControlToValidate="CFechaFinal" ErrorMessage="*"></asp:RequiredFieldValidator>
																			<asp:RequiredFieldValidator id="VHoraFinal" runat="server" ControlToValidate="CHoraFinal" ErrorMessage="*"></asp:RequiredFieldValidator>
																			<asp:CompareValidator id="REFechaFinal" runat="server" ControlToValidate="CFechaFinal" ErrorMessage="dd-mm-aaaa" Type="Date" ValueToCompare="01-01-2003" Operator="GreaterThan"></asp:CompareValidator>&nbsp;
																			<asp:RegularExpressionValidator id="REHoraFinal" runat="server" ControlToValidate="CHoraFinal" ErrorMessage="hhmm" ValidationExpression="(0[0-9]|1[0-9]|2[0-3])(0[0-9]|1[0-9]|2[0-9]|3[0-9]|4[0-9]|5[0-9])"></asp:RegularExpressionValidator></td>
																	</tr>
																</TABLE>
															</asp:Panel></td>
													</tr>
													<tr>
														<td>
															<asp:Panel id="PanelIntervaloEmpresas" runat="server">
																<table class="TablaAngosta">
																	<tr>
																		<td>Empresa Inicial</td>
																		<td>
																			<asp:TextBox id="CEmpresaInicial" runat="server"></asp:TextBox></td>
																		<td>
																			<asp:RegularExpressionValidator id="REEmpresaInicial" runat="server" ControlToValidate="CEmpresaInicial" ErrorMessage="Error" ValidationExpression="([[a-zA-Z_.\-ñÑáéíóúÁÉÍÓÚ#0-9]*\d*\s*)*"></asp:RegularExpressionValidator></td>
																	</tr>
																	<tr>
																		<td>Empresa Final</td>
																		<td>
																			<asp:TextBox id="CEmpresaFinal" runat="server"></asp:TextBox></td>
																		<td>
																			<asp:RegularExpressionValidator id="REEmpresaFinal" runat="server" ControlToValidate="CEmpresaFinal" ErrorMessage="Error" ValidationExpression="([[a-zA-Z_.\-ñÑáéíóúÁÉÍÓÚ#0-9]*\d*\s*)*"></asp:RegularExpressionValidator></td>
																	</tr>
																</TABLE>
															</asp:Panel></td>
													</tr>
													<tr>
														<td>
															<asp:Panel id="PanelTipoEmpresa" runat="server">
																<table class="TablaAngosta">
																	<tr>
																		<td>Tipo Empresa&nbsp;&nbsp;
																		</td>
																		<td>
																			<asp:CheckBoxList id="CTipoEmpresa" runat="server" CssClass="Labels">
																				<asp:ListItem Value="2" Selected="True">Credito</asp:ListItem>
																				<asp:ListItem Value="1">Debito</asp:ListItem>
																			</asp:CheckBoxList>
																			<asp:RadioButtonList id="CTipoEmpresa2" runat="server" Visible="False" CssClass="Labels">
																				<asp:ListItem Value="2" Selected="True">Credito</asp:ListItem>
																				<asp:ListItem Value="1">Debito</asp:ListItem>
																			</asp:RadioButtonList></td>
																	</tr>
																</TABLE>
															</asp:Panel></td>
													</tr>
													<tr>
														<td>
															<asp:Panel id="PanelDetallado" runat="server" Visible="False">
																<asp:CheckBox id="ChkDetallado" runat="server" Checked="True" Text="Detallado"></asp:CheckBox>
															</asp:Panel></td>
													</tr>
												</TABLE>
											</td>
										</tr>
										<tr>
											<td></td>
											<td align="right">
												<asp:Button id="BtnAceptar" runat="server" Text="Aceptar" Width="70px"></asp:Button>&nbsp;
												<asp:Button id="BtnCancelar" runat="server" Text="Cancelar" Width="70px"></asp:Button></td>
										</tr>
									</TABLE>
								</td>
							</tr>
						</TABLE>
					</td>
				</tr>
			</table>
		</form>
	</body>
</HTML>
