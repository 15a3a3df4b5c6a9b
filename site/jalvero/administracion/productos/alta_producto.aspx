<%@ Page Language="vb" AutoEventWireup="false" ASPCompat="true" Debug="true" Inherits="centro.alta_producto" CodeBehind="alta_producto.aspx.vb"%>
<HTML>
	<HEAD>
		<TITLE>Centro Computarizado de Servicios</TITLE>
		<LINK href="/centro/css/pmenu.css" type="text/css" rel="styleSheet">
		<LINK href="/centro/css/centro.css" type="text/css" rel="styleSheet">
		<%
			dim idenvalidar
			dim acPermiso
			Dim Ebaja, Emod, Eabo, Eactsus, Econ, Cbaja, Cmod, CPresu, Csusact, Ccons
			Dim Ubaja, Umod, susp, cons, Concentro, finven, transfi, Depmov, ConfGral, corteemp
			Dim Eicentro, Emcentro, Pcentro, repemp, repcentro, xcel, Rlistados, RformatosT, RFacturas
			Dim FactDepos, FactCred, FactRap, Path, Reimp, pcuenta, Pagosxfact, catkm
			Dim Strsql
		
	idenvalidar=Session("idenvalidar")

		Dim Conexion
		Conexion = CreateObject("Adodb.connection")
		Dim Rs_opciones
		Rs_opciones = CreateObject("Adodb.recordset")
		Dim Rs
		Rs = CreateObject("Adodb.recordset")

		Conexion.ConnectionString = Application("ConexionAsp")
		Conexion.Open()
		
		Strsql="select * from Tusuarios left outer join TOpcionesAut on Tusuarios.numusuario=TopcionesAut.numusuario where identificador='" & Replace(idenvalidar & "", "'", "''") & "'"
		Rs_opciones.Open(Strsql,Conexion,2,3)
		While Not Rs_opciones.EOF
			Select Case Rs_opciones("opcion").value
			Case 11	'Empresa Baja
				Ebaja=True
			Case 12	'Empresa Modificar
				Emod=True
			Case 13	'Empresa Abon/Cargo
				Eabo=True
			Case 14 'Empresa activar/suspender
				Eactsus=True
			Case 15	'Empresa consulta
				Econ=True
			Case 31	'Conductor Baja
				Cbaja=True
			Case 32	'Conductor Modificar
				Cmod=True
			Case 93	'Conductor Presupuesto
				CPresu=True
			Case 33 'Conductor activar/suspender
				Csusact=True
			Case 34	'Conductor Consulta
				Ccons=True
			Case 41	'Usuario Baja
				Ubaja=True
			Case 42  	'Usuario Modificacion
				Umod=True
			Case 43 	'Usuario suspender
				susp=True
			Case 44     ' usuario consulta
				cons=True
			
			Case 69  'Administracion de productos
				Concentro=True
			Case 65 'Finalizar venta manualmente
				finven=True
				
			
			Case 95 'Transferir deptos
				transfi=True
				

			Case 51
				Depmov=True
			Case 91 'Configuracion general
				ConfGral=True
				
			Case 107 'Facturacion corte a empresas de credito
				corteemp=True
				
			Case 111
				Eicentro=True
			Case 112
				Emcentro=True
			Case 113
				Pcentro=True
			Case 57
				repemp=True
			Case 59
				repcentro=True
			Case 97
				xcel=True
			Case 61 'temporal
				Rlistados=True
			Case 63 'Temporal
				RformatosT=True
			Case 73 ' Facturas
				RFacturas=True
		
			Case 75 'Factura Deposito
				FactDepos=True
			Case 77 'Factura Credito
				FactCred=True
			Case 79 'Factura Rapida
				FactRap=True
			Case 81 'Pagos a la cuenta
				Path=True
			Case 83				
				Reimp=True
			Case 85 'Cancelar Pago a la cuenta
				pcuenta=True
			Case 87
				Pagosxfact=True
			Case 89 'Captura Kilometraje
				catkm=True
			End Select

			Rs_opciones.movenext()
		End While

			Rs_opciones.close()
		   

'Funcionalidad Facturacion Electronica ====================================================================
STRSQL="Select Top 1 FE     = SUBSTRING(Valor ,13, 1) From TConfiguracion Where Variable = 'CodigoProducto'"
Session("FacturacionElectronica")="0"
Rs.Open(Strsql,Conexion,2,3)
While Not Rs.EOF
		If (Rs("FE").Value = "1") or (Rs("FE").Value = "2") Then 
		Session("FacturacionElectronica")="1"
		If Rs("FE").Value = "1" Then
			Session("MetodoFacturacionE")= "BUZONFISCAL"
		Else
		Session("MetodoFacturacionE")= ""
		End If
		Else
		Session("FacturacionElectronica")="0"
		Session("MetodoFacturacionE")= ""
		End If
	Rs.movenext()
End While
	Rs.close()
'==========================================================================================================

	acPermiso=true

	if (Concentro=false)and (transfi=false)and (Depmov=false)  then
		acPermiso=false					
	end if

		
		Conexion.Close()
		%>
		<SCRIPT language="JavaScript" src="/centro/comunes/menu_arriba.asp"></SCRIPT>
		<SCRIPT language="JavaScript">
		if (window != window.top)
					top.location.href = location.href;

        }
		
		with(milonic=new menuname("empresas")){
        margin=3;
        style=vertStyle;
        top="offset=2";
        <%if Emod = true then%>
        aI("text=Alta;url=/centro/empresas/alta_empresa.aspx;");
        <%end if%>
        <%if Ebaja = true then%>
        aI("text=Baja;url=/centro/empresas/listar_empresas.aspx?opcion=11;");
        <%end if%>
        <%if Econ = true then%>
        aI("text=Consulta;url=/centro/empresas/listar_empresas.aspx?opcion=15;");
        <%end if%>
        <%if Emod = true then%>
        aI("text=Modificacion;url=/centro/empresas/listar_empresas.aspx?opcion=12;");
        <%end if%>
        <%if Eactsus = true then%>
        aI("text=Susp/Activar;url=/centro/empresas/listar_empresas.aspx?opcion=14;");
        <%end if%>
        <%if Eabo = true then%>	
        aI("text=Abono/Cargo;url=/centro/empresas/listar_empresas.aspx?opcion=13;");
        <%end if%>
        }
    
    with(milonic=new menuname("conductores")){
        margin=3;
        style=vertStyle;
        top="offset=2";
        <%if Cmod = true then%>
        aI("text=Alta;url=/centro/conductores/listar_alta_conductor.aspx;");
        <%end if%>
        <%if Cbaja = true then%>
        aI("text=Baja;url=/centro/conductores/listar_empresas_conductor.aspx?opcion=31;");
        <%end if%>
        <%if Ccons = true then%>
        aI("text=Consulta;url=/centro/conductores/listar_empresas_conductor.aspx?opcion=34;");
        <%end if%>
        <%if Cmod = true then%>
        aI("text=Modificacion;url=/centro/conductores/listar_empresas_conductor.aspx?opcion=32;");
        <%end if%>
        <%if CPresu = true then%>
        aI("text=Presupuesto;url=/centro/conductores/listar_empresas_conductor.aspx?opcion=93;");
        <%end if%>
        <%if Csusact = true then%>
        aI("text=Susp/Activar;url=/centro/conductores/listar_empresas_conductor.aspx?opcion=33;");
        <%end if%>
        <%if Cmod = true then%>
        aI("text=Modificacion Masiva;url=/centro/conductores/listar_empresas_conductor.aspx?opcion=32&M=1;");
        <%end if%>
    }
    
    with(milonic=new menuname("vehiculos")){
        margin=3;
        style=vertStyle;
        top="offset=2";
        <%if Cmod = true then%>
        aI("text=Alta;url=/centro/vehiculos/listar_alta_vehiculo.aspx;");
        <%end if%>
        <%if Cbaja = true then%>
        aI("text=Baja;url=/centro/vehiculos/listar_empresas_vehiculo.aspx?opcion=31;");
        <%end if%>
        <%if Ccons = true then%>
        aI("text=Consulta;url=/centro/vehiculos/listar_empresas_vehiculo.aspx?opcion=34;");
        <%end if%>
        <%if Cmod = true then%>
        aI("text=Modificacion;url=/centro/vehiculos/listar_empresas_vehiculo.aspx?opcion=32;");
        <%end if%>
        <%if CPresu = true then%>
        aI("text=Presupuesto;url=/centro/vehiculos/listar_empresas_vehiculo.aspx?opcion=93;");
        <%end if%>
        <%if Csusact = true then%>
        aI("text=Susp/Activar;url=/centro/vehiculos/listar_empresas_vehiculo.aspx?opcion=33;");
        <%end if%>
        <%if Cmod = true then%>
        aI("text=Modificacion Masiva;url=/centro/vehiculos/listar_empresas_vehiculo.aspx?opcion=32&M=1;");
        <%end if%>
        }
    
    with(milonic=new menuname("usuarios")){
        margin=3;
        style=vertStyle;
        top="offset=2";
        <%if Umod = true then%>
        aI("text=Alta;url=/centro/usuarios/alta_usuario.aspx;");
        <%end if%>
        <%if Ubaja = true then%>
        aI("text=Baja;url=/centro/usuarios/listar_usuarios.aspx?opcion=41;");
        <%end if%>
        <%if cons = true then%>
        aI("text=Consulta;url=/centro/usuarios/listar_usuarios.aspx?opcion=44;");
        <%end if%>
        <%if Umod = true then%>
        aI("text=Modificacion;url=/centro/usuarios/listar_usuarios.aspx?opcion=42;");
        <%end if%>
        <%if susp = true then%>
        aI("text=Suspender;url=/centro/usuarios/listar_usuarios.aspx?opcion=43;");
        <%end if%>
        }
    
    with(milonic=new menuname("centro")){
        margin=3;
        style=vertStyle;
        top="offset=2";
        <%if acPermiso=true then %>
        aI("showmenu=administracion;text=Administracion;");
        <%end if%>
        aI("showmenu=consultas;text=Consultas;");
        <%if ConfGral=true then%>
        aI("showmenu=configuracion;text=Configuracion;");
        <%end if%>
        }

    with(milonic=new menuname("administracion")){
        margin=3;
        style=vertStyle;
        top="offset=2";
        <%if Concentro=true then%>
        aI("text=Manejo de Productos;url=/centro/jalvero/administracion/productos/listar_productos.aspx;");
        <%end if%>
        <%if transfi=true then%>
        aI("text=Transferir Departamento a otra Empresa;url=/centro/jalvero/administracion/transfieredepto/transfiere_depto.aspx;");
        <%end if%>
        <%if Cmod=true then%>
        aI("text=Asignar ID a Conductores y Vehiculos;url=/centro/jalvero/administracion/asignar_id_cond_vehi/listar_empresas_asignar_id_cond_vehi.aspx;");
        <%end if%>
        <%if Depmov=true then%>
        aI("text=Depuracion de Movimientos;url=/centro/jalvero/administracion/depuracion/depuracion.aspx;");
        <%end if%>
        <%if corteemp=true then%>
        aI("text=Corte a Empresas de Credito;url=/centro/facturacion/marcar_desmarcar/listar_corte_empresas.aspx;");
        <%end if%>
        <%if xcel=true then%>
        aI("text=Exportar ID;url=/centro/jalvero/operacion/exportarid/exportar_id.aspx;");
        <%end if%>
		<%if transfi=true then%>
				<%end if%>
        <%if Pcentro=true then%>
        aI("showmenu=estaciones;text=Estaciones;");
        <%end if%>
        }
		
    with(milonic=new menuname("estaciones")){
        margin=3;
        style=vertStyle;
        top="offset=2";
        <%if Emcentro=true then%>
        aI("text=Alta;url=/centro/jalvero/administracion/estaciones/alta_estacion.aspx;");
        <%end if%>
        <%if Eicentro=true then%>
        aI("text=Baja;url=/centro/jalvero/administracion/estaciones/listar_estaciones.aspx?opcion=111;");
        <%end if%>
        aI("text=Consulta;url=/centro/jalvero/administracion/estaciones/listar_estaciones.aspx?opcion=113;");
        <%if Emcentro=true then%>
        aI("text=Modificacion;url=/centro/jalvero/administracion/estaciones/listar_estaciones.aspx?opcion=112;");
        aI("showmenu=usuariosestaciones;text=Usuarios;");
        <%end if%>
		}	
		
		with(milonic=new menuname("usuariosestaciones")){
        margin=3;
        style=vertStyle;
        top="offset=2";
        aI("text=Alta;url=/centro/jalvero/administracion/estaciones/usuarios/alta_usuario_estaciones.aspx;");
        aI("text=Baja;url=/centro/jalvero/administracion/estaciones/usuarios/listar_usuarios_estaciones.aspx?opcion=121;");
        aI("text=Consulta;url=/centro/jalvero/administracion/estaciones/usuarios/listar_usuarios_estaciones.aspx?opcion=123;");
        aI("text=Modificacion;url=/centro/jalvero/administracion/estaciones/usuarios/listar_usuarios_estaciones.aspx?opcion=122;");
        }
	
    with(milonic=new menuname("operacion")){
        margin=3;
        style=vertStyle;
        top="offset=2";
		<%if Eabo=true then%>
				<%end if%>
        <%if finven=true then%>
        aI("text=Finalizar Manualmente una Venta;url=/centro/jalvero/operacion/manualmente/manualmente.aspx;");
        <%end if%>
        <%if Pagosxfact=true then%>
        aI("text=Pagos a la Cuenta;url=/centro/jalvero/operacion/pagocuenta/pagos_cuenta.aspx;");
        <%end if%>
        <%if pcuenta=true then%>
        aI("text=Canc. de Pagos a la Cuenta;url=/centro/jalvero/operacion/pagocuenta/canc_pagos_cuenta.aspx;");
        <%end if%>
        aI("text=Captura de Kilometraje;url=/centro/jalvero/operacion/kilometraje/kilometraje.aspx;");
    }
  
    with(milonic=new menuname("reportes")){
        margin=3;
        style=vertStyle;
        top="offset=2";
        <%if repemp=true then%>
        aI("text=Empresa;url=/centro/reportes/repempresas/listar_empresas.aspx;");
        <%end if%>
        <%if repcentro=true then%>
        aI("text=Centro Selvoto;url=/centro/reportes/repcentro/reportes_centro.aspx;");
        aI("text=Personalizados;url=/centro/reportes/reportespersonalizados/reportes_personalizados.aspx;");
        <%end if%>
        <%if Rlistados=true then%>
        aI("text=Listados;url=/centro/reportes/listados/listados.aspx;");
        <%end if%>
        <%if RformatosT=true then%>
        aI("text=Formatos Texto;url=/centro/reportes/texto/formatos_texto/listar_formatos_texto.aspx;");
        <%end if%>
        <%if RFacturas=true then%>
        aI("text=Facturas;url=/centro/reportes/facturas/reportes_facturas.aspx;");
        <%end if%>
        }
		
    with(milonic=new menuname("facturacion")){
        margin=3;
        style=vertStyle;
        top="offset=2";
        <%if FactRap=true then%>
        aI("text=Factura Rapida;url=/centro/facturacion/listar_empresas_factura.aspx?opcion=4;");
        <%end if%>
        <%if FactCred=true then%>
        aI("text=Factura Credito;url=/centro/facturacion/listar_empresas_factura.aspx?opcion=3;");
        aI("text=Factura Credito Tickets;url=/centro/facturacion/listar_empresas_factura.aspx?opcion=6;");
        <%end if%>
        <%if FactDepos=true then%>
        aI("text=Factura Deposito;url=/centro/facturacion/listar_empresas_factura.aspx?opcion=2;");
        aI("text=Factura Debito;url=/centro/facturacion/listar_empresas_factura.aspx?opcion=7;");
        <%end if%>
        <%if RFacturas=true or FactDepos=true or FactCred=true or FactRap=true then%>
        aI("text=Facturacion Automatica;url=/centro/facturacion/factura_automatica/factura_automatica.aspx;");
        <%end if%>
        <%if Reimp=true then%>
        aI("text=ReImpresion Facturas;url=/centro/facturacion/reimpresion/reimpresion.aspx;");
        <%end if%>
        <%if Pagosxfact=true then%>
        aI("text=Pagos a Facturas;url=/centro/facturacion/pagosfacturas/pagos_facturas.aspx;");
        <%end if%>
		<%if RFacturas=true or FactDepos=true or FactCred=true or FactRap=true or Path=true or Reimp=true or pcuenta=true or Pagosxfact=true or catkm=true then%>
		//aI("text=Facturacion Electronica;url=#;");
		<%end if%>
	 }
    
    drawMenus();
          // -->
		</SCRIPT>
		<SCRIPT language="JavaScript" src="/centro/js/listas3.js"></SCRIPT>
		<script>
		function subm()
		{			

		}
		</script>
	</HEAD>
	<body>
		<br>
		<br>
		<form id="forma" name="forma" onsubmit="subm();" runat="server">
			<input type="hidden" id="idenvalidar" name="idenvalidar" runat="server">
<input type="hidden" id="idenvalidar2" name="idenvalidar2" runat="server">
<input type="hidden" id="ad" name="ad" runat="server">
<input type="hidden" id="na" name="na" runat="server">
<input type="hidden" id="ur" name="ur" runat="server">
<input type="hidden" id="adaptador" name="adaptador" runat="server">
<input type="hidden" id="opcion" name="opcion" runat="server">

			<table class="TablaPrincipal" align="center">
				<tr>
					<td align="middle"><asp:label id="Titulo" runat="server"> Alta de Productos</asp:label></td>
				</tr>
				<tr>
					<td><asp:textbox id="CProducto" runat="server" Visible="False" Columns="1"></asp:textbox>&nbsp;
						<asp:textbox id="CNumUsuario" runat="server" Visible="False" Columns="1"></asp:textbox></td>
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
									<table class="TablaAncha" id="T1" align="center">
										<tr>
											<td>Codigo</td>
											<td><asp:textbox id="CCodigo" runat="server" Columns="20" MaxLength="15"></asp:textbox>
												<asp:requiredfieldvalidator id="VCodigo" runat="server" ControlToValidate="CCodigo" ErrorMessage="*"></asp:requiredfieldvalidator>
												<asp:regularexpressionvalidator id="RECodigo" runat="server" ControlToValidate="CCodigo" ErrorMessage="Error"
													ValidationExpression="(\d*\w*)*"></asp:regularexpressionvalidator></td>
											<td>Precio</td>
											<td>
												<asp:textbox id="CPrecio" runat="server" Columns="13" MaxLength="10"></asp:textbox>
												<asp:requiredfieldvalidator id="VPrecio" runat="server" ControlToValidate="CPrecio" ErrorMessage="*"></asp:requiredfieldvalidator>
												<asp:rangevalidator id="REPrecio" runat="server" ControlToValidate="CPrecio" ErrorMessage="5600.99" MaximumValue="922337203685477.5807"
													MinimumValue="-922337203685477.5807" Type="Double"></asp:rangevalidator></td>
										</tr>
										<tr>
											<td>Descripcion</td>
											<td><asp:textbox id="CDescripcion" runat="server" Columns="20" MaxLength="60"></asp:textbox>
												<asp:requiredfieldvalidator id="VDescripcion" runat="server" ControlToValidate="CDescripcion" ErrorMessage="*"></asp:requiredfieldvalidator>
												<asp:regularexpressionvalidator id="REDescripcion" runat="server" ControlToValidate="CDescripcion" ErrorMessage="Error"
													ValidationExpression="([[a-zA-Z_.\-ñÑáéíóúÁÉÍÓÚ#0-9]*\d*\s*)*"></asp:regularexpressionvalidator></td>
											<td>
												Precio Facturacion</td>
											<td><asp:textbox id="CPrecioFact" runat="server" Columns="13" MaxLength="10"></asp:textbox>
												<asp:requiredfieldvalidator id="VPrecioFact" runat="server" ControlToValidate="CPrecioFact" ErrorMessage="*"></asp:requiredfieldvalidator>
												<asp:rangevalidator id="REPrecioFact" runat="server" ControlToValidate="CPrecioFact" ErrorMessage="5600.99"
													MinimumValue="-922337203685477.5807" MaximumValue="922337203685477.5807" Type="Double"></asp:rangevalidator></td>
										</tr>
										<tr>
											<td>Disponibles</td>
											<td><asp:textbox id="CDisponibles" runat="server" Columns="20" MaxLength="10"></asp:textbox>
												<asp:requiredfieldvalidator id="VDisponibles" runat="server" ControlToValidate="CDisponibles" ErrorMessage="*"></asp:requiredfieldvalidator>
												<asp:rangevalidator id="REDisponibles" runat="server" ControlToValidate="CDisponibles" ErrorMessage="5600"
													MaximumValue="2147483646" MinimumValue="-2147483646" Type="Integer"></asp:rangevalidator></td>
											<td></td>
											<td></td>
										</tr>
										<tr>
											<td colspan="4"><hr>
											</td>
										</tr>
										<tr>
											<td>Tipo Producto</td>
											<td>
												<asp:DropDownList id="CTipo" runat="server" AutoPostBack="True">
													<asp:ListItem Value="0" Selected="True">Productos</asp:ListItem>
													<asp:ListItem Value="1">Combustibles</asp:ListItem>
													<asp:ListItem Value="2">Vales</asp:ListItem>
													<asp:ListItem Value="4">Tipo IVA</asp:ListItem>
												</asp:DropDownList></td>
											<td>
												<asp:Label id="LFolioVales" runat="server" visible="false">Folio Vales</asp:Label></td>
											<td><asp:TextBox id="CFolioVales" Columns="13" MaxLength="10" visible="false" runat="server"></asp:TextBox>
												<asp:RequiredFieldValidator id="VFolioVales" ControlToValidate="CFolioVales" ErrorMessage="*"
													runat="server"></asp:RequiredFieldValidator>
												<asp:RangeValidator id="REFolioVales" runat="server" ControlToValidate="CFolioVales" ErrorMessage="5600.99"
													MinimumValue="-922337203685477.5807" MaximumValue="922337203685477.5807" Type="Double"></asp:RangeValidator></td>
										</tr>
										<tr>
											<td colspan="4"><hr>
											</td>
										</tr>
										<tr>
											<td align="middle" colSpan="2"></td>
											<td></td>
											<td>
												<asp:Button id="BtnAceptar" runat="server" Text="Aceptar"></asp:Button></td>
										</tr>
									</table>
</form>
		<script>
			document.forma.CCodigo.focus();
		</script>
	</body>
</HTML>
