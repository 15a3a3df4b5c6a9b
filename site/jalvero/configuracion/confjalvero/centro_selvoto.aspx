<%@ Page Language="VB" AutoEventWireup="false" CodeBehind="estacion_servicio.aspx.vb" Inherits="centro.estacionservicio" AspCompat="true" %>
<%
    Dim idenvalidar = Session("idenvalidar")
    Dim bd, Consulta

    Dim Active
    Dim ModificaEmpresa
    Dim ConsultaEmpresa
    Dim SuspenderEmpresa
    Dim AltaAbonoCargoEmpresa
    Dim AltaUsr
    Dim ConsultaUsr
    Dim ModificaUsr
    Dim SuspenderUsr
    Dim ModificaDatosJalveRo
    Dim ModificaEstaciones
    Dim PagoCuenta
    Dim CancPagoCuenta
    Dim ConfJalveRo
    Dim ReporteEmpresas
    Dim ReporteJalveRo
    Dim ReporteListados
    Dim ReporteTexto
    Dim ReporteFacturas
    Dim ActualizaPresupuestos
    Dim DepuraBD
    Dim AsignaId
    Dim TransfiereDepto
    Dim AsignaId2
    Dim TieneFCredito
    Dim TieneFDebito
    Dim TieneFDeposito
    Dim TieneFReImp
    Dim ExportaID
    Dim CorteEmpresasCredito
    Dim EmpresasBAT
    Dim FacturaCredito
    Dim FacturaRapida
    Dim WebTicket
    Dim ReImpresion
    Dim CancelaPagos
    Dim PagosALaCuenta
    Dim ConsultaPagos

    bd = CreateObject("Adodb.connection")
    Consulta = CreateObject("Adodb.recordset")

    Dim Consulta_FE
    Consulta_FE = CreateObject("Adodb.recordset")

    bd.ConnectionString = Application("ConexionAsp")
    bd.Open

    Dim SQL As String = "select * from Tusuarios left outer join TOpcionesAut on Tusuarios.numusuario=TopcionesAut.numusuario where identificador='" & Replace(idenvalidar & "", "'", "''") & "'"
    
    Consulta.Open(SQL, bd, 2, 3)
    While Not (Consulta.EOF)
        Select Case Consulta("opcion").value
            Case 11
                ModificaEmpresa = True
            Case 12
                AltaAbonoCargoEmpresa = True
            Case 13
                ConsultaEmpresa = True
            Case 14
                SuspenderEmpresa = True
            Case 15
                AltaUsr = True
            Case 31
                ModificaUsr = True
            Case 32
                ConsultaUsr = True
            Case 93
                ActualizaPresupuestos = True
            Case 33
                SuspenderUsr = True
            Case 34
                ModificaDatosJalveRo = True
            Case 41
                PagoCuenta = True
            Case 42
                CancPagoCuenta = True
            Case 43
                ModificaEstaciones = True
            Case 44
                ConfJalveRo = True
            Case 69
                AsignaId = True
            Case 65
                ExportaID = True
            Case 95
                DepuraBD = True
            Case 51
                CorteEmpresasCredito = True
            Case 91
                TransfiereDepto = True
            Case 107
                AsignaId2 = True
            Case 111
                EmpresasBAT = True
            Case 112
                ReporteEmpresas = True
            Case 113
                ReporteJalveRo = True
            Case 57
                ReporteListados = True
            Case 59
                ReporteTexto = True
            Case 97
                ReporteFacturas = True
            Case 61
                TieneFCredito = True
            Case 63
                TieneFDebito = True
            Case 73
                TieneFDeposito = True
            Case 75
                TieneFReImp = True
            Case 77
                FacturaCredito = True
            Case 79
                FacturaRapida = True
            Case 81
                WebTicket = True
            Case 83
                ReImpresion = True
            Case 85
                CancelaPagos = True
            Case 87
                PagosALaCuenta = True
            Case 89
                ConsultaPagos = True
        End Select
        Consulta.movenext
    End While
    Consulta.close


    SQL = "Select Top 1 FE     = SUBSTRING(Valor ,13, 1) From TConfiguracion Where Variable = 'CodigoProducto'"

    Session("FacturacionElectronica") = "0"
    Consulta_FE.Open(SQL, bd, 2, 3)
    While Not (Consulta_FE.EOF)
        If Consulta_FE("FE").Value = "1" Or Consulta_FE("FE").Value = "2" Then

            Session("FacturacionElectronica") = "1"

            If Consulta_FE("FE").Value = "1" Then
                Session("MetodoFacturacionE") = "BUZONFISCAL"
            Else
                Session("MetodoFacturacionE") = ""
            End If
        Else
            Session("FacturacionElectronica") = "0"
            Session("MetodoFacturacionE") = ""
        End If

        Consulta_FE.movenext
    End While
    Consulta_FE.close

    Active = True

    If AsignaId = False And DepuraBD = False And CorteEmpresasCredito = False Then
        Active = False
    End If

    bd.close
    %>
<HTML>
	<HEAD>
		<LINK href="/Menus/menu.css" type="text/css" rel="stylesheet">
		<script language="JScript" src="/Menus/milonic_src.js" type="text/javascript"></script>
		<script language="JScript">
        with(milonic=new menuname("empresas")){
        margin=3;
        style=vertStyle;
        top="offset=2"; 
        <%if AltaAbonoCargoEmpresa = True then%>
        aI("text=Alta;url=/centro/empresas/alta_empresa.aspx;");
        <%end if%>
        <%if ModificaEmpresa = True then%>
        aI("text=Baja;url=/centro/empresas/listar_empresas.aspx?opcion=11;");
        <% end if %>
        <%if AltaUsr = True then %>
        aI("text=Consulta;url=/centro/empresas/listar_empresas.aspx?opcion=15;");
        <%end if%>
        <%if AltaAbonoCargoEmpresa = True then %>
        aI("text=Modificacion;url=/centro/empresas/listar_empresas.aspx?opcion=12;");
        <%end if%>
        <%if SuspenderEmpresa = True then%>
        aI("text=Susp/Activar;url=/centro/empresas/listar_empresas.aspx?opcion=14;");
        <% end if %>
        <%if ConsultaEmpresa = True then%>	
        aI("text=Abono/Cargo;url=/centro/empresas/listar_empresas.aspx?opcion=13;");
        <% end if %>
        }
    
    with(milonic=new menuname("conductores")){
        margin=3;
        style=vertStyle;
        top="offset=2";
        <%if ConsultaUsr = True then%>
        aI("text=Alta;url=/centro/conductores/listar_alta_conductor.aspx;");
        <%end if%>
        <%if ModificaUsr = True then%>
        aI("text=Baja;url=/centro/conductores/listar_empresas_conductor.aspx?opcion=31;");
        <% end if %>
        <%if ModificaDatosJalveRo = True then %>
        aI("text=Consulta;url=/centro/conductores/listar_empresas_conductor.aspx?opcion=34;");
        <%end if%>
        <%if ConsultaUsr = True then%>
        aI("text=Modificacion;url=/centro/conductores/listar_empresas_conductor.aspx?opcion=32;");
        <%end if%>
        <%if ActualizaPresupuestos = True then%>
        aI("text=Presupuesto;url=/centro/conductores/listar_empresas_conductor.aspx?opcion=93;");
        <%end if%>
        <%If SuspenderUsr = True then%>
        aI("text=Susp/Activar;url=/centro/conductores/listar_empresas_conductor.aspx?opcion=33;");
        <% end if %>
        <%if ConsultaUsr = True then%>
        aI("text=Modificacion Masiva;url=/centro/conductores/listar_empresas_conductor.aspx?opcion=32&M=1;");
        <%end if%>
    }
    
    with(milonic=new menuname("vehiculos")){
        margin=3;
        style=vertStyle;
        top="offset=2";
        <%if ConsultaUsr = True then%>
        aI("text=Alta;url=/centro/vehiculos/listar_alta_vehiculo.aspx;");
        <%end if%>
        <%if ModificaUsr = True then%>
        aI("text=Baja;url=/centro/vehiculos/listar_empresas_vehiculo.aspx?opcion=31;");
        <% end if %>
        <%if ModificaDatosJalveRo = True then %>
        aI("text=Consulta;url=/centro/vehiculos/listar_empresas_vehiculo.aspx?opcion=34;");
        <%end if%>
        <%if ConsultaUsr = True then%>
        aI("text=Modificacion;url=/centro/vehiculos/listar_empresas_vehiculo.aspx?opcion=32;");
        <%end if%>
        <%if ActualizaPresupuestos = True then%>
        aI("text=Presupuesto;url=/centro/vehiculos/listar_empresas_vehiculo.aspx?opcion=93;");
        <%end if%>
        <%If SuspenderUsr = True then%>
        aI("text=Susp/Activar;url=/centro/vehiculos/listar_empresas_vehiculo.aspx?opcion=33;");
        <% end if %>
        <%if ConsultaUsr = True then%>
        aI("text=Modificacion Masiva;url=/centro/vehiculos/listar_empresas_vehiculo.aspx?opcion=32&M=1;");
        <%end if%>
        }
    
    with(milonic=new menuname("usuarios")){
        margin=3;
        style=vertStyle;
        top="offset=2";
        <%if CancPagoCuenta = True then%>
        aI("text=Alta;url=/centro/usuarios/alta_usuario.aspx;");
        <% end if %>
        <%if PagoCuenta = True then%>
        aI("text=Baja;url=/centro/usuarios/listar_usuarios.aspx?opcion=41;");
        <% end if %>
        <%if ConfJalveRo = True then %>
        aI("text=Consulta;url=/centro/usuarios/listar_usuarios.aspx?opcion=44;");
        <%end if%>
        <%if CancPagoCuenta = True then %>
        aI("text=Modificacion;url=/centro/usuarios/listar_usuarios.aspx?opcion=42;");
        <%end if%>
        <%if ModificaEstaciones = True then%>
        aI("text=Suspender;url=/centro/usuarios/listar_usuarios.aspx?opcion=43;");
        <% end if %>
        }
    
    with(milonic=new menuname("centro")){
        margin=3;
        style=vertStyle;
        top="offset=2";
        <%if Active = True then%>
        aI("showmenu=administracion;text=Administracion;");
        <% end if %>
        aI("showmenu=consultas;text=Consultas;");
        <%if TransfiereDepto = True then%>
        aI("showmenu=configuracion;text=Configuracion;");
        <% end if %>
        }

    with(milonic=new menuname("administracion")){
        margin=3;
        style=vertStyle;
        top="offset=2";
        <%if AsignaId = True then%>
        aI("text=Manejo de Productos;url=/centro/jalvero/administracion/productos/listar_productos.aspx;");
        <%end if%>
        <%if DepuraBD = True then%>
        aI("text=Transferir Departamento a otra Empresa;url=/centro/jalvero/administracion/transfieredepto/transfiere_depto.aspx;");
        <% end if %>
        <%if ConsultaUsr = True then%>
        aI("text=Asignar ID a Conductores y Vehiculos;url=/centro/jalvero/administracion/asignar_id_cond_vehi/listar_empresas_asignar_id_cond_vehi.aspx;");
        <% end if %>
        <%if CorteEmpresasCredito = True then%>
        aI("text=Depuracion de Movimientos;url=/centro/jalvero/administracion/depuracion/depuracion.aspx;");
        <% end if %>
        <%if AsignaId2 = True then%>
        aI("text=Corte a Empresas de Credito;url=/centro/facturacion/marcar_desmarcar/listar_corte_empresas.aspx;");
        <%end if%>
        <%if ReporteFacturas = True then%>
        aI("text=Exportar ID;url=/centro/jalvero/operacion/exportarid/exportar_id.aspx;");
        <%end if%>
        <%if DepuraBD = True then%>
        aI("text=Facturar BATS;url=/centro/jalvero/un_solo_proceso/facturarbats.aspx;");
        <% end if %>
        <%if ReporteJalveRo = True then%>
        aI("showmenu=estaciones;text=Estaciones;");
        <% end if %>
        }
		
    with(milonic=new menuname("estaciones")){
        margin=3;
        style=vertStyle;
        top="offset=2";
        <%if ReporteEmpresas = True then%>
        aI("text=Alta;url=/centro/jalvero/administracion/estaciones/alta_estacion.aspx;");
        <% end if %>
        <%if EmpresasBAT = True then%>
        aI("text=Baja;url=/centro/jalvero/administracion/estaciones/listar_estaciones.aspx?opcion=111;");
        <%end if%>
        aI("text=Consulta;url=/centro/jalvero/administracion/estaciones/listar_estaciones.aspx?opcion=113;");
        <%if ReporteEmpresas = True then %>
        aI("text=Modificacion;url=/centro/jalvero/administracion/estaciones/listar_estaciones.aspx?opcion=112;");
        aI("showmenu=usuariosestaciones;text=Usuarios;");
        <% end if %>
        }
    
    with(milonic=new menuname("usuariosestaciones")){
        margin=3;
        style=vertStyle;
        top="offset=2";
        aI("text=Asignacion de Usuarios;url=/centro/jalvero/administracion/usuariosestaciones/asignar_usuarios_estacion.aspx?opcion=1131;");
        aI("text=Sincronizacion de Usuarios Adicionales;url=/centro/jalvero/administracion/usuariosestaciones/listar_estaciones.aspx?opcion=1132;");
        aI("text=Sincronizacion de Usuarios Centro Selvoto;url=/centro/jalvero/administracion/usuariosestaciones/sincronizacion_usuarios_acceso.aspx;");
        }
    
    with(milonic=new menuname("operaciones")){
        margin=3;
        style=vertStyle;
        top="offset=2";    
        <%if ConsultaEmpresa = True Then%>	
        aI("text=Aplicar Movimientos Concentrados;url=/centro/jalvero/operacion/movimientos/aplicar_movimientos.aspx;");
        aI("text=Cancelar Movimientos Concentrados;url=/centro/jalvero/operacion/movimientos/movimientos_cancel.aspx;");
        <%end if%>
        <%if ExportaID = True then%>
        aI("text=Finalizar Manualmente una Venta;url=/centro/jalvero/operacion/manualmente/manualmente.aspx;");
        <%end if%>
        <%if PagosALaCuenta = True then%>
        aI("text=Pagos a la Cuenta;url=/centro/jalvero/operacion/pagocuenta/pagos_cuenta.aspx;");
        <%end if%>
        <%if CancelaPagos = True then%>
        aI("text=Canc. de Pagos a la Cuenta;url=/centro/jalvero/operacion/pagocuenta/canc_pagos_cuenta.aspx;");
        <%end if%>
        aI("text=Captura de Kilometraje;url=/centro/jalvero/operacion/kilometraje/kilometraje.aspx;");
    }
  
    with(milonic=new menuname("reportes")){
        margin=3;
        style=vertStyle;
        top="offset=2";
        <%if ReporteListados = True then%>
        aI("text=Empresa;url=/centro/reportes/repempresas/listar_empresas.aspx;");
        <%end if%>
        <%If ReporteTexto = True then%>
        aI("text=Centro Selvoto;url=/centro/reportes/repcentro/reportes_centro.aspx;");
        aI("text=Personalizados;url=/centro/reportes/reportespersonalizados/reportes_personalizados.aspx;");
        <% end if %>
        <%if TieneFCredito = True then%>
        aI("text=Listados;url=/centro/reportes/listados/listados.aspx;");
        <%end if%>
        <%If TieneFDebito = True then%>
        aI("text=Formatos Texto;url=/centro/reportes/texto/formatos_texto/listar_formatos_texto.aspx;");
        <% end if %>
        <%If TieneFDeposito = True then%>
        aI("text=Facturas;url=/centro/reportes/facturas/reportes_facturas.aspx;");
        <% end if %>
        }
		
    with(milonic=new menuname("facturacion")){
        margin=3;
        style=vertStyle;
        top="offset=2";
        <%If FacturaRapida = True then%>
        aI("text=Factura Rapida;url=/centro/facturacion/listar_empresas_factura.aspx?opcion=4;");
        <% End If
    if FacturaCredito = True then%>
        aI("text=Factura Credito;url=/centro/facturacion/listar_empresas_factura.aspx?opcion=3;");
        aI("text=Factura Credito Tickets;url=/centro/facturacion/listar_empresas_factura.aspx?opcion=6;");
        <% End If
    if TieneFReImp = true Then%>
        aI("text=Factura Deposito;url=/centro/facturacion/listar_empresas_factura.aspx?opcion=2;");
        aI("text=Factura Debito;url=/centro/facturacion/listar_empresas_factura.aspx?opcion=7;");
        <% End If
    if TieneFDeposito = True or TieneFReImp = True or FacturaCredito = True or FacturaRapida = True then%>
        aI("text=Facturacion Automatica;url=/centro/facturacion/factura_automatica/factura_automatica.aspx;");
        <% End If
    if ReImpresion = True then%>
        aI("text=ReImpresion Facturas;url=/centro/facturacion/reimpresion/reimpresion.aspx;");
        <% End If
    if PagosALaCuenta = True then%>
        aI("text=Pagos a Facturas;url=/centro/facturacion/pagosfacturas/pagos_facturas.aspx;");
        <% End If


        if TieneFDeposito = True or TieneFReImp = True or FacturaCredito = True or FacturaRapida = True or WebTicket = True or ReImpresion = True or CancelaPagos = True or PagosALaCuenta = True or ConsultaPagos = True then%>
        aI("text=Visualizacion Web Ticket;url=/centro/facturacion/verticket.aspx;");
		aI("text=Consulta de Movimientos pagados, cancelados o en espera;url=/centro/facturacion/consulta_pagos/consulta_pagos.aspx;");
        <% End If%>

        aI("text=Administrar al Sistema;url=/centro/twebrep/administracion_sistema.aspx;");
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
		<form id="forma" name="forma" onsubmit="subm();" runat="server">
			<input type="hidden" id="idenvalidar" name="idenvalidar" runat="server" />
<input type="hidden" id="idenvalidar2" name="idenvalidar2" runat="server" />
<input type="hidden" id="ad" name="ad" runat="server" />
<input type="hidden" id="na" name="na" runat="server" />
<input type="hidden" id="ur" name="ur" runat="server" />
<input type="hidden" id="adaptador" name="adaptador" runat="server" />
<input type="hidden" id="opcion" name="opcion" runat="server" />

			<table class="TablaPrincipal" align="center">
				<tr>
					<td align="middle"><asp:Label id="Titulo" runat="server"> Configuracion de Centro Selvoto</asp:Label></td>
				</tr>
				<tr>
					<td>
						<asp:TextBox id="CNumCentroAnt" runat="server" Visible="False" Columns="1"></asp:TextBox>
						<asp:TextBox id="CNumUsuario" runat="server" Columns="1" Visible="False"></asp:TextBox>
						<asp:TextBox ID="CNUEVA" runat="server" Columns="1" Visible="False"></asp:TextBox></td>
				<tr>
					<td>
						<table class="TablaSecAzul" cellSpacing="0" align="center">
							<tr bgColor="#000099">
								<td>Datos Generales</td>
								<td width="20%">Usuario:
									<asp:Label id="LUsuario" runat="server" CssClass="Labels"></asp:Label></td>
							</tr>
							<tr>
								<td colSpan="2">
									<asp:Panel id="PanelConsulta" runat="server">
										<table class="TablaAncha" id="T1" align="center">
											<tr>
												<td>Razon Social</td>
												<td>
													<asp:Label id="LRazonSocial" runat="server" Font-Bold="True"></asp:Label></td>
												<td>Nombre Corto</td>
												<td>
													<asp:Label id="LSiglas" runat="server" Font-Bold="True"></asp:Label></td>
											</tr>
											<tr>
												<td height="26">Direccion</td>
												<td height="26">
													<asp:Label id="LDireccion" runat="server" Font-Bold="True"></asp:Label></td>
												<td height="26">Ciudad</td>
												<td height="26">
													<asp:Label id="LCiudad" runat="server" Font-Bold="True"></asp:Label></td>
											</tr>
											<tr>
												<td height="26">Colonia</td>
												<td height="26">
													<asp:Label id="LColonia" runat="server" Font-Bold="True"></asp:Label></td>
												<td height="26">Estado</td>
												<td height="26">
													<asp:Label id="LEstado" runat="server" Font-Bold="True"></asp:Label></td>
											</tr>
											<tr>
												<td height="26">Codigo Postal</td>
												<td height="26">
													<asp:Label id="LCodigoPostal" runat="server" Font-Bold="True"></asp:Label></td>
												<td height="26">RFC</td>
												<td height="26">
													<asp:Label id="LRFC" runat="server" Font-Bold="True"></asp:Label></td>
											</tr>
											<tr>
												<td height="26">Telefono</td>
												<td height="26">
													<asp:Label id="LTelefono" runat="server" Font-Bold="True"></asp:Label></td>
												<td height="26">Fax</td>
												<td height="26">
													<asp:Label id="LFax" runat="server" Font-Bold="True"></asp:Label></td>
											</tr>
											<tr>
												<td height="26">IVA</td>
												<td height="26">
													<asp:Label id="LIVA" runat="server" Font-Bold="True"></asp:Label></td>
												<td height="26">Actualizar Presupuestos</td>
												<td height="26">
													<asp:Label id="LHoraActPresupuestos" runat="server" Font-Bold="True"></asp:Label></td>
											</tr>
											<tr>
												<td height="26">No. Centro</td>
												<td height="26">
													<asp:Label id="LNumCentro" runat="server" Font-Bold="True"></asp:Label></td>
												<td height="26">Puerto</td>
												<td height="26">
													<asp:Label id="LPuerto" runat="server" Font-Bold="True"></asp:Label></td>
											</tr>
											<tr>
												<td colSpan="4">
													<HR>
												</td>
											</tr>
											<tr>
												<td align="middle" colSpan="2"></td>
												<td colSpan="2">
													<asp:Button id="BtnModificar" runat="server" Text="Modificar"></asp:Button>&nbsp;
													<INPUT id="BtnAtras" onclick="location='/centro/selvoto.asp'" type="button" value="Salir" name="BtnSalir"></td>
											</tr>
										</TABLE>
									</asp:Panel>
									<asp:Panel id="PanelModifica" runat="server" Visible="False">
										<table class="TablaAncha" id="T1" align="center">
											<tr>
												<td>Razon Social</td>
												<td>
													<asp:TextBox id="CRazonSocial" runat="server" Columns="40" MaxLength="60"></asp:TextBox>
													<asp:RequiredFieldValidator id="VRazonSocial" runat="server" ControlToValidate="CRazonSocial" ErrorMessage="*"></asp:RequiredFieldValidator>
													<asp:RegularExpressionValidator id="RERazonSocial" runat="server" ControlToValidate="CRazonSocial" ErrorMessage="Error" ValidationExpression="([[a-zA-Z_.\-ñÑáéíóúÁÉÍÓÚ#0-9]*\d*\s*)*"></asp:RegularExpressionValidator></td>
												<td>Nombre Corto</td>
												<td>
													<asp:TextBox id="CSiglas" runat="server" MaxLength="15"></asp:TextBox>
													<asp:RequiredFieldValidator id="VSiglas" runat="server" ControlToValidate="CSiglas" ErrorMessage="*"></asp:RequiredFieldValidator>
													<asp:RegularExpressionValidator id="RESiglas" runat="server" ControlToValidate="CSiglas" ErrorMessage="Error" ValidationExpression="([[a-zA-Z_.\-ñÑáéíóúÁÉÍÓÚ#0-9]*\d*\s*)*"></asp:RegularExpressionValidator></td>
											</tr>
											<tr>
												<td height="26">Direccion</td>
												<td height="26">
													<asp:TextBox id="CDireccion" runat="server" Columns="40" MaxLength="50"></asp:TextBox>
													<asp:RequiredFieldValidator id="VDireccion" runat="server" ControlToValidate="CDireccion" ErrorMessage="*"></asp:RequiredFieldValidator>
													<asp:RegularExpressionValidator id="REDireccion" runat="server" ControlToValidate="CDireccion" ErrorMessage="Error" ValidationExpression="([[a-zA-Z_.\-ñÑáéíóúÁÉÍÓÚ#0-9]*\d*\s*)*"></asp:RegularExpressionValidator></td>
												<td height="26">Ciudad</td>
												<td height="26">
													<asp:TextBox id="CCiudad" runat="server" MaxLength="20"></asp:TextBox>
													<asp:RequiredFieldValidator id="VCiudad" runat="server" ControlToValidate="CCiudad" ErrorMessage="*"></asp:RequiredFieldValidator>
													<asp:RegularExpressionValidator id="RECiudad" runat="server" ControlToValidate="CCiudad" ErrorMessage="Error" ValidationExpression="([[a-zA-Z_.\-ñÑáéíóúÁÉÍÓÚ#0-9]*\d*\s*)*"></asp:RegularExpressionValidator></td>
											</tr>
											<tr>
												<td height="26">Colonia</td>
												<td height="26">
													<asp:TextBox id="CColonia" runat="server" Columns="40" MaxLength="40"></asp:TextBox>
													<asp:RequiredFieldValidator id="VColonia" runat="server" ControlToValidate="CColonia" ErrorMessage="*"></asp:RequiredFieldValidator>
													<asp:RegularExpressionValidator id="REColonia" runat="server" ControlToValidate="CColonia" ErrorMessage="Error" ValidationExpression="([[a-zA-Z_.\-ñÑáéíóúÁÉÍÓÚ#0-9]*\d*\s*)*"></asp:RegularExpressionValidator></td>
												<td height="26">Estado</td>
												<td height="26">
													<asp:DropDownList id="CEstado" runat="server"></asp:DropDownList>
													<asp:RequiredFieldValidator id="VEstado" runat="server" ControlToValidate="CEstado" ErrorMessage="*"></asp:RequiredFieldValidator></td>
											</tr>
											<tr>
												<td height="26">Codigo Postal</td>
												<td height="26">
													<asp:TextBox id="CCodigoPostal" runat="server" Columns="30" MaxLength="35"></asp:TextBox>
													<asp:RequiredFieldValidator id="VCodigoPostal" runat="server" ControlToValidate="CCodigoPostal" ErrorMessage="*"></asp:RequiredFieldValidator>
													<asp:RegularExpressionValidator id="RECodigoPostal" runat="server" ControlToValidate="CCodigoPostal" ErrorMessage="5 Numeros" ValidationExpression="\d{5}"></asp:RegularExpressionValidator></td>
												<td height="26">RFC</td>
												<td height="26">
													<asp:TextBox id="CRFC" runat="server" MaxLength="18"></asp:TextBox>
													<asp:RequiredFieldValidator id="VRFC" runat="server" ControlToValidate="CRFC" ErrorMessage="*"></asp:RequiredFieldValidator>
													<asp:RegularExpressionValidator id="RERFC" runat="server" ControlToValidate="CRFC" ErrorMessage="Error" ValidationExpression="\w*"></asp:RegularExpressionValidator></td>
											</tr>
											<tr>
												<td height="26">Telefono</td>
												<td height="26">
													<asp:TextBox id="CTelefono" runat="server" Columns="30" MaxLength="15"></asp:TextBox>
													<asp:RequiredFieldValidator id="VTelefono" runat="server" ControlToValidate="CTelefono" ErrorMessage="*"></asp:RequiredFieldValidator>
													<asp:RegularExpressionValidator id="RETelefono" runat="server" ControlToValidate="CTelefono" ErrorMessage="Error" ValidationExpression="((-)*\d*)*"></asp:RegularExpressionValidator></td>
												<td height="26">Fax</td>
												<td height="26">
													<asp:TextBox id="CFax" runat="server" MaxLength="15"></asp:TextBox>
													<asp:RequiredFieldValidator id="VFax" runat="server" ControlToValidate="CFax" ErrorMessage="*"></asp:RequiredFieldValidator>
													<asp:RegularExpressionValidator id="REFax" runat="server" ControlToValidate="CFax" ErrorMessage="Error" ValidationExpression="((-)*\d*)*"></asp:RegularExpressionValidator></td>
											</tr>
											<tr>
												<td height="26">IVA</td>
												<td height="26">
													<asp:TextBox id="CIVA" runat="server" Columns="30" MaxLength="35"></asp:TextBox>
													<asp:RequiredFieldValidator id="VIVA" runat="server" ControlToValidate="CIVA" ErrorMessage="*"></asp:RequiredFieldValidator>
													<asp:RangeValidator id="REIVA" runat="server" ControlToValidate="CIVA" ErrorMessage="0-100%" Type="Integer" MaximumValue="100" MinimumValue="0"></asp:RangeValidator></td>
												<td height="26">Actualizar Presupuestos</td>
												<td height="26">
													<asp:TextBox id="CHoraActPresupuestos" runat="server" Columns="1" MaxLength="4"></asp:TextBox>
													<asp:RequiredFieldValidator id="VHoraDeEjecucion" runat="server" ControlToValidate="CHoraActPresupuestos" ErrorMessage="*"></asp:RequiredFieldValidator>
													<asp:RegularExpressionValidator id="REHoraDeEjecucion" runat="server" ControlToValidate="CHoraActPresupuestos" ErrorMessage="hhmm" ValidationExpression="(0[0-9]|1[0-9]|2[0-3])(0[0-9]|1[0-9]|2[0-9]|3[0-9]|4[0-9]|5[0-9])"></asp:RegularExpressionValidator></td>
											</tr>
											<tr>
												<td height="26">No. Centro</td>
												<td height="26">
													<asp:TextBox id="CNumCentro" runat="server" Columns="30" MaxLength="35"></asp:TextBox>
													<asp:RequiredFieldValidator id="Requiredfieldvalidator1" runat="server" ControlToValidate="CIVA" ErrorMessage="*"></asp:RequiredFieldValidator>
													<asp:RangeValidator id="Rangevalidator1" runat="server" ControlToValidate="CIVA" ErrorMessage="0-100%" Type="Integer" MaximumValue="100" MinimumValue="0"></asp:RangeValidator></td>
												<td height="26">Puerto</td>
												<td height="26">
													<asp:TextBox id="CPuerto" runat="server" Columns="1" MaxLength="8"></asp:TextBox>
													<asp:RequiredFieldValidator id="VPuerto" runat="server" ControlToValidate="CPuerto" ErrorMessage="*"></asp:RequiredFieldValidator>
													<asp:RangeValidator id="REPuerto" runat="server" ControlToValidate="CPuerto" ErrorMessage="Entero" Type="Integer" MaximumValue="9999999" MinimumValue="0"></asp:RangeValidator></td>
											</tr>
											<tr>
												<td colSpan="4">
													<HR>
												</td>
											</tr>
											<tr>
												<td align="middle" colSpan="2"></td>
												<td colSpan="2">
													<asp:Button id="BtnGuardar" runat="server" Text="Guardar"></asp:Button>&nbsp; <INPUT id="BtnAtras" onclick="location='/centro/selvoto.asp'" type="button" value="Salir" name="BtnSalir"></td>
											</tr>
										</TABLE>
									</asp:Panel>
								</td>
							</tr>
						</table>
					</td>
				</tr>
			</table>
		</form>
	</body>
</HTML>
