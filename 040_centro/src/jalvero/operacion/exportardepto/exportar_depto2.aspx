<%@ Page Language="vb" Debug="true" AutoEventWireup="false" Inherits="centro.exportar_depto2" CodeFile="exportar_depto2.aspx.vb" EnableSessionState="true" AspCompat="true" CodeBehind="exportar_depto2.aspx.vb"  %>
<%@ Register TagPrefix="cc1" Namespace="BunnyBear" Assembly="msgBox" %>
<!--#include file="../../../comunes/sql.aspx"-->
<%
Dim bajaempre,altaempre,abonocargo,susactempre,consultaempre
Dim bajaconductor,modifconductor,presupvehe,susactconductor,consultaconductor
Dim bajauser,modifuser,suspuser,consultauser
Dim maniproductos,fact,exportaid,depuracion,configuracion,cortaempre
Dim bajaestacion,modifestacion,estaciones
Dim reporteempre,reportecentro,asignarid,reportefact2,formatostex,reportefact
Dim facturasdeps,facturascreds,facturascredsi,correos,reimpfact,canceldepop,pagoscuenta,cambiop
Dim Adm
Dim identificador
Dim sqlmm
Dim rsmm,rsfacelec
Dim Conn
	identificador=Session("idenvalidar")
	conn = CreateObject("Adodb.connection")
	rsmm = CreateObject("Adodb.recordset")
	rsfacelec = CreateObject("Adodb.recordset")
	Conn.ConnectionString = Application("ConexionAsp")
	Conn.Open()
	Try
	sqlmm="select * from Tusuarios left outer join TOpcionesAut on Tusuarios.numusuario=TopcionesAut.numusuario where identificador='" & Replace(Convert.ToString(identificador), "'", "''") & "'"
	rsmm.Open(sqlmm,conn,2,3)
	while not (rsmm.eof)
		select case If(IsDBNull(rsmm("opcion").value), 0, rsmm("opcion").value)
			case 11
				bajaempre=true
			case 12
				altaempre=true
			case 13
				abonocargo=true
			case 14
				susactempre=true
			case 15
				consultaempre=true
			case 31				
				bajaconductor=true
			case 32	
				modifconductor=true
			case  93
				presupvehe=true
			case  33
				susactconductor=true
			case 34
				consultaconductor=true
			case 41
				bajauser=true
			case 42
				modifuser=true
			case 43	
				suspuser=true
			case 44
				consultauser=true
			case 69
				maniproductos=true
			case 65
				fact=true
			case 95
				exportaid=true
			case 51
				depuracion=true
			case 91
				configuracion=true
			case 107
				cortaempre=true
			case 111
				bajaestacion=true
			case 112
				modifestacion=true
			case 113
				estaciones=true
			case 57				
				reporteempre=true
			case 59
				reportecentro=true
			case 97
				asignarid=true
			case 61
				reportefact2=true
			case 63
				formatostex=true
			case 73
				reportefact=true
			case 75
				facturasdeps=true
			case 77
				facturascreds=true
			case 79
				facturascredsi=true
			case 81
				correos=true
			case 83
				reimpfact=true
			case 85
				canceldepop=true
			case 87
				pagoscuenta=true
			case 89
				cambiop=true
		end select
		rsmm.movenext
	end while
	rsmm.close
	'Obteniendo la configuracion de facturacion ELECTRONICA
	sqlmm="Select Top 1 FE     = SUBSTRING(Valor ,13, 1) From TConfiguracion Where Variable = 'CodigoProducto'"
  	Session("FacturacionElectronica") = "0"			
  	rsfacelec.Open(sqlmm,conn,2,3)
	while not (rsfacelec.eof)
  		If rsfacelec("FE").Value = "1"  or rsfacelec("FE").Value = "2" then 
			Session("FacturacionElectronica") = "1"
			If rsfacelec("FE").Value = "1" then
	  			Session("MetodoFacturacionE") = "BUZONFISCAL"  
	  		Else  
				Session("MetodoFacturacionE") = ""
			End If  	
  		Else  
			Session("FacturacionElectronica") = "0"
			Session("MetodoFacturacionE") = ""
	  	End If
		rsfacelec.movenext
	end while
	rsfacelec.close
	''''''FIN FE ''''''''''''''
	
	Adm=true
	if maniproductos=false and exportaid=false and depuracion=false then
		Adm=false
	end if
	'cargar menu de superior
	Finally
		conn.close
	End Try
%>
<!--#include file="../../../comunes/menu_arriba.asp"-->
<!--#include file="../../../comunes/arriba.asp"-->
<!--#include file="../../../comunes/idents.asp"-->
<HTML>
	<HEAD>
		<title>Sistema para Control Administrativo de Combustible</title>
		<LINK href="../../../framework.css" type="text/css" rel="stylesheet">
		<script type="text/javascript" src="../../../comunes/milonic_src_3.js"></SCRIPT>
		<SCRIPT type="text/javascript" src="../../../comunes/ie.js"></SCRIPT>
        <SCRIPT type="text/jscript" src="../../../comunes/menu_ie_form.asp"></SCRIPT>
        <script type="text/javascript">
        <!--
        with(milonic=new menuname("empresas")){
        margin=3;
        style=vertStyle;
        top="offset=2";
        <% if altaempre=true then %>
        aI("text=Alta;url=/centro/empresas/alta_empresa.aspx;");
        <% end if %>
        <% if bajaempre=true then %>
        aI("text=Baja;url=/centro/empresas/listar_empresas.aspx?opcion=11;");
        <% end if %>
        <% if consultaempre=true then %>
        aI("text=Consulta;url=/centro/empresas/listar_empresas.aspx?opcion=15;");
        <% end if %>
        <% if altaempre=true then %>
        aI("text=Modificacion;url=/centro/empresas/listar_empresas.aspx?opcion=12;");
        <% end if %>
        <% if susactempre=true then %>
        aI("text=Susp/Activar;url=/centro/empresas/listar_empresas.aspx?opcion=14;");
        <% end if %>
        <% if abonocargo = true then %>	
        aI("text=Abono/Cargo;url=/centro/empresas/listar_empresas.aspx?opcion=13;");
        <% end if %>
        }
    
    with(milonic=new menuname("conductores")){
        margin=3;
        style=vertStyle;
        top="offset=2";
        <% if modifconductor=true then%>
        aI("text=Alta;url=/centro/conductores/listar_alta_conductor.aspx;");
        <% end if %>
        <% if bajaconductor=true then%>
        aI("text=Baja;url=/centro/conductores/listar_empresas_conductor.aspx?opcion=31;");
        <% end if %>
        <% if consultaconductor=true then%>
        aI("text=Consulta;url=/centro/conductores/listar_empresas_conductor.aspx?opcion=34;");
        <% end if %>
        <% if modifconductor=true then%>
        aI("text=Modificacion;url=/centro/conductores/listar_empresas_conductor.aspx?opcion=32;");
        <% end if %>
        <% if presupvehe=true then%>
        aI("text=Presupuesto;url=/centro/conductores/listar_empresas_conductor.aspx?opcion=93;");
        <% end if %>
        <% if susactconductor=true then%>
        aI("text=Susp/Activar;url=/centro/conductores/listar_empresas_conductor.aspx?opcion=33;");
        <% end if %>
        <% if modifconductor=true then%>
        aI("text=Modificacion Masiva;url=/centro/conductores/listar_empresas_conductor.aspx?opcion=32&M=1;");
        <% end if %>
    }
    
    with(milonic=new menuname("vehiculos")){
        margin=3;
        style=vertStyle;
        top="offset=2";
        <% if modifconductor=true then%>
        aI("text=Alta;url=/centro/vehiculos/listar_alta_vehiculo.aspx;");
        <% end if %>
        <% if bajaconductor=true then%>
        aI("text=Baja;url=/centro/vehiculos/listar_empresas_vehiculo.aspx?opcion=31;");
        <% end if %>
        <% if consultaconductor=true then%>
        aI("text=Consulta;url=/centro/vehiculos/listar_empresas_vehiculo.aspx?opcion=34;");
        <% end if %>
        <% if modifconductor=true then%>
        aI("text=Modificacion;url=/centro/vehiculos/listar_empresas_vehiculo.aspx?opcion=32;");
        <% end if %>
        <% if presupvehe=true then%>
        aI("text=Presupuesto;url=/centro/vehiculos/listar_empresas_vehiculo.aspx?opcion=93;");
        <% end if %>
        <% if susactconductor=true then%>
        aI("text=Susp/Activar;url=/centro/vehiculos/listar_empresas_vehiculo.aspx?opcion=33;");
        <% end if %>
        <% if modifconductor=true then%>
        aI("text=Modificacion Masiva;url=/centro/vehiculos/listar_empresas_vehiculo.aspx?opcion=32&M=1;");
        <% end if %>
        }
    
    with(milonic=new menuname("usuarios")){
        margin=3;
        style=vertStyle;
        top="offset=2";
        <% if modifuser=true then%>
        aI("text=Alta;url=/centro/usuarios/alta_usuario.aspx;");
        <% end if %>
        <% if bajauser=true then%>
        aI("text=Baja;url=/centro/usuarios/listar_usuarios.aspx?opcion=41;");
        <% end if %>
        <% if consultauser=true then%>
        aI("text=Consulta;url=/centro/usuarios/listar_usuarios.aspx?opcion=44;");
        <% end if %>
        <% if modifuser=true then%>
        aI("text=Modificacion;url=/centro/usuarios/listar_usuarios.aspx?opcion=42;");
        <% end if %>
        <% if suspuser=true then%>
        aI("text=Suspender;url=/centro/usuarios/listar_usuarios.aspx?opcion=43;");
        <% end if %>
        }
    
    with(milonic=new menuname("centro")){
        margin=3;
        style=vertStyle;
        top="offset=2";
        <% if Adm=true then%>
        aI("showmenu=administracion;text=Administracion;");
        <% end if %>
        aI("showmenu=consultas;text=Consultas;");
        <% if configuracion=true then%>
        aI("showmenu=configuracion;text=Configuracion;");
        <% end if %>
        }

    with(milonic=new menuname("administracion")){
        margin=3;
        style=vertStyle;
        top="offset=2";
        <% if maniproductos = true then %>
        aI("text=Manejo de Productos;url=/centro/jalvero/administracion/productos/listar_productos.aspx;");
        <% end if %>
        <% if exportaid=true then%>
        aI("text=Transferir Departamento a otra Empresa;url=/centro/jalvero/administracion/transfieredepto/transfiere_depto.aspx;");
        <% end if %>
        <% if modifconductor=true then %>
        aI("text=Asignar ID a Conductores y Vehiculos;url=/centro/jalvero/administracion/asignar_id_cond_vehi/listar_empresas_asignar_id_cond_vehi.aspx;");
        <% end if %>
        <% if depuracion=true then%>
        aI("text=Depuracion de Movimientos;url=/centro/jalvero/administracion/depuracion/depuracion.aspx;");
        <% end if %>
	   	<% if cortaempre = true then %>
        aI("text=Corte a Empresas de Credito;url=/centro/facturacion/marcar_desmarcar/listar_corte_empresas.aspx;");
        <% end if %>
        <% if asignarid=true then%>
        aI("text=Exportar ID;url=/centro/jalvero/operacion/exportarid/exportar_id.aspx;");
        <% end if %>
        <% if exportaid=true then%>
		aI("text=Importar ID;url=/centro/jalvero/administracion/transfieredepto/importar_id.aspx;");		
		<% end if %>
        <% if estaciones=true then%>
        aI("showmenu=estaciones;text=Estaciones;");
        <% end if %>
        }
		
    with(milonic=new menuname("estaciones")){
        margin=3;
        style=vertStyle;
        top="offset=2";
        <% if modifestacion=true then%>
        aI("text=Alta;url=/centro/jalvero/administracion/estaciones/alta_estacion.aspx;");
        <% end if %>
        <% if bajaestacion=true then%>
        aI("text=Baja;url=/centro/jalvero/administracion/estaciones/listar_estaciones.aspx?opcion=111;");
        <% end if %>
        aI("text=Consulta;url=/centro/jalvero/administracion/estaciones/listar_estaciones.aspx?opcion=113;");
        <% if modifestacion=true then%>
        aI("text=Modificacion;url=/centro/jalvero/administracion/estaciones/listar_estaciones.aspx?opcion=112;");
        aI("showmenu=usuariosestaciones;text=Usuarios;");
        <% end if %>
        }

    with(milonic=new menuname("usuariosestaciones")){
        margin=3;
        style=vertStyle;
        top="offset=2";
        aI("text=Consulta de Denominaciones;url=/centro/jalvero/administracion/estaciones/listar_denominaciones.aspx?opcion=6011;");
        aI("text=Modificar Datos USuario;url=/centro/jalvero/administracion/estaciones/listar_usuarios_estaciones.aspx?opcion=6015;");
        }
    
    with(milonic=new menuname("operaciones")){
        margin=3;
        style=vertStyle;
        top="offset=2";
        <% if abonocargo=true then%>
        aI("text=Pago de Empresas;url=/centro/empresas/listar_empresas.aspx?opcion=13;");
        <% end if %>
        <% if fact=true then %>
        aI("text=Finalizar Manualmente una Venta;url=/centro/jalvero/operacion/manualmente/manualmente.aspx;");
        <% end if %>
        <% if pagoscuenta=true then %>
        aI("text=Pagos a la Cuenta;url=/centro/jalvero/operacion/pagocuenta/pagos_cuenta.aspx;");
        <% end if %>
        <% if canceldepop=true then%>
        aI("text=Canc. de Pagos a la Cuenta;url=/centro/jalvero/operacion/pagocuenta/canc_pagos_cuenta.aspx;");
        <% end if %>
        aI("text=Captura de Kilometraje;url=/centro/jalvero/operacion/kilometraje/kilometraje.aspx;");
    }
  
    with(milonic=new menuname("reportes")){
        margin=3;
        style=vertStyle;
        top="offset=2";
        <% if reporteempre = true then%>
        aI("text=Empresa;url=/centro/reportes/repempresas/listar_empresas.aspx;");
        <% end if %>
        <% if reportecentro = true then %>
        aI("text=Centro Selvoto;url=/centro/reportes/repcentro/reportes_centro.aspx;");
        aI("text=Personalizados;url=/centro/reportes/reportespersonalizados/reportes_personalizados.aspx;");
        <% end if %>
        <% if reportefact2 = true then%>
        aI("text=Listados;url=/centro/reportes/listados/listados.aspx;");
        <% end if %>
        <% if formatostex = true then %>
        aI("text=Formatos Texto;url=/centro/reportes/texto/formatos_texto/listar_formatos_texto.aspx;");
        <% end if %>
        <% if reportefact = true then%>
        aI("text=Facturas;url=/centro/reportes/facturas/reportes_facturas.aspx;");
        <% end if %>
        }
		
    with(milonic=new menuname("facturacion")){
        margin=3;
        style=vertStyle;
        top="offset=2";
        <% if facturascredsi = true then%>
        aI("text=Factura Rapida;url=/centro/facturacion/listar_empresas_factura.aspx?opcion=4;");
        <% end if %>
        <% if facturascreds = true then%>
        aI("text=Factura Credito;url=/centro/facturacion/listar_empresas_factura.aspx?opcion=3;");
        aI("text=Factura Credito Tickets;url=/centro/facturacion/listar_empresas_factura.aspx?opcion=6;");
        <% end if %>
        <%  if facturasdeps =true then %>
        aI("text=Factura Deposito;url=/centro/facturacion/listar_empresas_factura.aspx?opcion=2;");
        aI("text=Factura Debito;url=/centro/facturacion/listar_empresas_factura.aspx?opcion=7;");
        <% end if %>
        <% if reportefact = true or facturasdeps = true or facturascreds = true or facturascredsi = true then%>
        aI("text=Facturacion Automatica;url=/centro/facturacion/factura_automatica/factura_automatica.aspx;");
        <% end if %>
        <% if reimpfact = true then%>
        aI("text=ReImpresion Facturas;url=/centro/facturacion/reimpresion/reimpresion.aspx;");
        <% end if %>
        <% If pagoscuenta = true then %>
        aI("text=Pagos a Facturas;url=/centro/facturacion/pagosfacturas/pagos_facturas.aspx;");
        <% end if %>
        <% If reportefact = true or facturasdeps =true or facturascreds = true or facturascredsi = true or correos = true or reimpfact = true or canceldepop = true or pagoscuenta = true or cambiop = true then %>
		aI("text=Importar Facturas;url=/centro/facturacion/transfieretic/exportar_facturacion.aspx;");
		<% end if %>
        }
		<script>
		function subm()
		{			
			
		}
		</script>
	</HEAD>
	<body>
		<br>
		<br>
		<form id="forma" name="forma" runat="server" onsubmit="subm();">
            <cc1:msgbox id="Mensaje" runat="server"></cc1:msgbox>
			<INPUT id="idenvalidar"  runat ="server" type="hidden" name="idenvalidar">
<INPUT id="idenvalidar2"  runat ="server" type="hidden" name="idenvalidar2">
<INPUT id="ad"  runat ="server" type="hidden" name="ad">
<INPUT id="na"  runat ="server" type="hidden" name="na">
<INPUT id="ur"  runat ="server" type="hidden" name="ur">
<INPUT id="adaptador" runat ="server" type="hidden" name="adaptador">
<INPUT id="opcion" runat ="server" type="hidden" name="opcion">

			<table class="TablaPrincipal" align="center">
				<tr>
					<td align="middle"><asp:label id="Titulo" runat="server"> Exportar Empresa</asp:label></td>
				</tr>
				<tr>
					<td><asp:TextBox id="CSiglas" runat="server" Visible="False" Columns="1"></asp:TextBox>&nbsp;
						<asp:TextBox id="CNumUsuario" runat="server" Visible="False" Columns="1"></asp:TextBox></td>
				<tr>
					<td>
						<table class="TablaSecAzul" cellSpacing="0" align="center">
							<tr bgColor="#000099">
								<td align="right">Usuario:
									<asp:label id="LUsuario" runat ="server" CssClass="Labels"></asp:label>
								</td>
								<td>
									<asp:DropDownList id="EmpresaOrigen" runat="server" AutoPostBack="True"></asp:DropDownList><asp:RequiredFieldValidator id="VEmpresaOrigen" runat="server" ErrorMessage="*" ControlToValidate="EmpresaOrigen"></asp:RequiredFieldValidator></td>
								<td align="middle"><asp:label id="Label1" runat="server" CssClass="Labels" Font-Bold="true" ForeColor="White" Style="Z-INDEX: 0">Datos de la Empresa</asp:label></td>
							</tr>
							<tr>
								<td><table width="100%" class="TablaAncha">
										<tr>
											<td><FONT size="1">Raz&oacute;n Social</FONT></td>
											<td><asp:label id="LRazonSocial" runat="server" Font-Bold="True" Font-Size="Smaller"></asp:label><FONT size="1"></FONT></td>
											<td><FONT size="1">Nombre Corto</FONT></td>
											<td><asp:label id="LSiglas" runat="server" Font-Bold="True" Font-Size="Smaller"></asp:label><FONT size="1"></FONT></td>
										</tr>
										<tr>
											<td><FONT size="1">Direcci&oacute;n</FONT></td>
											<td><asp:label id="LDireccion" runat="server" Font-Bold="True" Font-Size="Smaller"></asp:label><FONT size="1"></FONT></td>
											<td><FONT size="1">Ciudad</FONT></td>
											<td><asp:label id="LCiudad" runat="server" Font-Bold="True" Font-Size="Smaller"></asp:label><FONT size="1"></FONT></td>
										</tr>
										<tr>
											<td><FONT size="1">Colonia</FONT></td>
											<td><asp:label id="LColonia" runat="server" Font-Bold="True" Font-Size="Smaller"></asp:label><FONT size="1"></FONT></td>
											<td><FONT size="1">Estado</FONT></td>
											<td><asp:label id="LEstado" runat="server" Font-Bold="True" Font-Size="Smaller"></asp:label><FONT size="1"></FONT></td>
										</tr>
										<tr>
											<td><FONT size="1">C&oacute;digo Postal</FONT></td>
											<td><asp:label id="LCodigoPostal" runat="server" Font-Bold="True" Font-Size="Smaller"></asp:label><FONT size="1"></FONT></td>
											<td><FONT size="1">RFC</FONT></td>
											<td><asp:label id="LRFC" runat="server" Font-Bold="True" Font-Size="Smaller"></asp:label><FONT size="1"></FONT></td>
										</tr>
										<tr>
											<td><FONT size="1">Tel&eacute;fono</FONT></td>
											<td><asp:label id="LTelefono" runat="server" Font-Bold="True" Font-Size="Smaller"></asp:label><FONT size="1"></FONT></td>
											<td><FONT size="1">CURP</FONT></td>
											<td>
												<asp:label id="LCURP" runat="server" Font-Bold="True" Font-Size="Smaller"></asp:label><FONT size="1"></FONT></td>
										</tr>
										<tr>
											<td><FONT size="1">Fax</FONT></td>
											<td><asp:label id="LFax" runat="server" Font-Bold="True" Font-Size="Smaller"></asp:label><FONT size="1"></FONT></td>
											<td><FONT size="1">Cr&eacute;dito M&aacute;ximo</FONT></td>
											<td><asp:label id="LCreditoMaximo" runat="server" Font-Bold="True" Font-Size="Smaller"></asp:label><FONT size="1"></FONT></td>
										</tr>
										<tr>
											<td><FONT size="1">Cod. Acceso R.</FONT></td>
											<td><asp:label id="LCodAccesoRem" runat="server" Font-Bold="True" Font-Size="Smaller"></asp:label><FONT size="1"></FONT></td>
											<td><FONT size="1">Tipo Empresa</FONT></td>
											<td><asp:label id="LTipoEmpresa" runat="server" Font-Bold="True" Font-Size="Smaller" style="Z-INDEX: 0"></asp:label><FONT size="1"></FONT></td>
										</tr>
										<tr>
											<td height="17"><FONT size="1">D&iacute;as Cr&eacute;dito Facturas</FONT></td>
											<td height="17"><asp:label id="LDiasCreditoFact" runat="server" Font-Bold="True" Font-Size="Smaller"></asp:label><FONT size="1"></FONT></td>
											<td height="17"><FONT size="1">Edo. Operaci&oacute;n</FONT></td>
											<td height="17"><asp:label id="LEstadoOper" runat="server" Font-Bold="True" Font-Size="Smaller"></asp:label><FONT size="1"></FONT></td>
										</tr>
										<tr>
											<td><FONT size="1">No. Conductores</FONT></td>
											<td><asp:label id="LNumConductores" runat="server" Font-Bold="True" Font-Size="Smaller"></asp:label><FONT size="1"></FONT></td>
											<td rowspan="2"><FONT size="1">Susp. al llegar<br>
													a Fact. Vencidas</FONT></td>
											<td rowspan="2">
												<asp:label id="LNumFactVencidas" runat="server" Font-Bold="True" Font-Size="Smaller"></asp:label><FONT size="1"></FONT></td>
										</tr>
										<tr>
											<td><FONT size="1">No. Vehiculos</FONT></td>
											<td><asp:label id="LNumVehiculos" runat="server" Font-Bold="True" Font-Size="Smaller"></asp:label></td>
											<td>
												<asp:label id="LNumeroCuenta" runat="server" Font-Bold="True" Style="Z-INDEX: 0" Font-Size="Smaller"></asp:label></td>
										</tr>
									</table>
								</td>
							</tr>
							<tr bgcolor="#ffffff">
								<td vAlign="top" align="middle" colspan="2"><asp:datagrid id="DatosConductores" runat="server" Visible="False" ShowFooter="True"
										Width="95%" HorizontalAlign="Center" AutoGenerateColumns="False" AllowPaging="True" Font-Names="Verdana" Font-Size="XSmall">
										<PagerStyle Mode="NumericPages"></PagerStyle>
										<ItemStyle Font-Size="Smaller"></ItemStyle>
										<HeaderStyle Font-Names="Verdana" Font-Bold="True" Wrap="False" HorizontalAlign="Center"
											ForeColor="White" BackColor="#000099"></HeaderStyle>
										<Columns>
											<asp:BoundColumn DataField="SobreNombre" HeaderText="Nombre Corto">
												<ItemStyle Font-Bold="True"></ItemStyle>
											</asp:BoundColumn>
											<asp:BoundColumn DataField="Nombre" HeaderText="Nombre"></asp:BoundColumn>
											<asp:BoundColumn DataField="Departamento" HeaderText="Depto"></asp:BoundColumn>
										</Columns>
									</asp:datagrid></td>
								<td vAlign="top" align="middle"><asp:datagrid id="DatosVehiculos" runat="server" Visible="False" ShowFooter="True"
										Width="95%" HorizontalAlign="Center" AutoGenerateColumns="False" AllowPaging="True" Font-Names="Verdana"
										Font-Size="XSmall">
										<PagerStyle Mode="NumericPages"></PagerStyle>
										<ItemStyle Font-Size="Smaller"></ItemStyle>
										<HeaderStyle Font-Names="Verdana" Font-Bold="True" Wrap="False" HorizontalAlign="Center"
											ForeColor="White" BackColor="#000099"></HeaderStyle>
										<Columns>
											<asp:BoundColumn DataField="Placas" HeaderText="No. Economico">
												<ItemStyle Font-Bold="True"></ItemStyle>
											</asp:BoundColumn>
											<asp:BoundColumn DataField="Descripcion" HeaderText="Descripcion"></asp:BoundColumn>
											<asp:BoundColumn DataField="Departamento" HeaderText="Depto"></asp:BoundColumn>
										</Columns>
									</asp:datagrid></td>
							</tr>
							<tr bgcolor="#ffffff">
								<td height="42" colspan="3">
									<asp:CheckBox id="ChkSeguirUtilizando" runat="server" AutoPostBack="True" Text="Poder seguir utilizando esta Empresa"
										Style="Z-INDEX: 0" Checked="True"></asp:CheckBox></td>
							</tr>
							<tr>
								<td align="middle" colSpan="3">
									<asp:Button id="BtnAceptar" runat="server" Text="Transferir"></asp:Button></td>
							</tr>
						</table>
					</td>
				</tr>
			</table>
		</form>
	</body>
</HTML>
