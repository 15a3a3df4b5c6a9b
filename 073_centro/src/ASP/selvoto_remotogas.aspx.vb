' Serves the remote welcome page with its permission-filtered menu. The constructor loads the
' type's string resource and file dependency list once, and sets per-request options.
' FrameworkInitialize then builds two labels and installs a render delegate that writes the whole
' HTML response. While rendering, the delegate reads the session user's option rows over ADODB and
' turns option numbers into local flags. It writes client-side menu items only for flags that are
' True, between slices of the stored resource text. It also stores electronic billing settings in
' the session, and it renders the two labels by position in the control collection.
Imports centro
Imports System.Web
Imports System.Web.UI
Imports System.Web.UI.WebControls

Namespace Global.ASP
<System.Runtime.CompilerServices.CompilerGlobalScope()>
Public Class remotogas_selvoto_remotogas_aspx
    Inherits centro.selvoto_remotogas
    Implements System.Web.IHttpAsyncHandler

    ''' <summary>
    ''' Shared by every instance of the page. It is set only after the string resource and
    ''' dependencies are loaded, so later constructions skip that work and reuse the shared values.
    ''' </summary>
    Private Shared __initialized As Boolean

    ''' <summary>
    ''' Resource text read once for the type. FrameworkInitialize points the page at it, and
    ''' WriteUTF8ResourceString then copies slices of it to the output by offset and length.
    ''' </summary>
    Private Shared __stringResource As Object

    ''' <summary>
    ''' Wrapped dependency list built once in the constructor and attached to each new instance in
    ''' FrameworkInitialize. A change to any listed file invalidates the compiled page.
    ''' </summary>
    Private Shared __fileDependencies As Object

    <DebuggerNonUserCode()>
    Public Sub New()
        ' The app-relative path is set on every instance, before the one-time block that reads
        ' resources keyed by this type.
        Me.AppRelativeVirtualPath = "~/remotogas/selvoto_remotogas.aspx"
        If Not __initialized Then
            __stringResource = ReadStringResource(GetType(remotogas_selvoto_remotogas_aspx))
            ' New String(12) allocates 13 slots, indexes 0 through 12, which the thirteen
            ' assignments below fill exactly. Adding a dependency means raising the bound as well.
            Dim dependencies As String() = New String(12) {}
            dependencies(0) = "~/remotogas/comunesremotogas/session_remoto.asp"
            dependencies(1) = "~/remoto/comunesremoto/arriba.asp"
            dependencies(2) = "~/remoto/selvoto_remoto.aspx.vb"
            dependencies(3) = "~/remotogas/selvoto_remotogas.aspx.vb"
            dependencies(4) = "~/remotogas/comunesremotogas/cuadro_mensaje.asp"
            dependencies(5) = "~/remoto/selvoto_remoto.aspx"
            dependencies(6) = "~/comunes/menu_arriba.asp"
            dependencies(7) = "~/remotogas/comunesremotogas/menu_arriba.asp"
            dependencies(8) = "~/remotogas/comunesremotogas/arriba.asp"
            dependencies(9) = "~/remoto/comunesremoto/session_remoto.asp"
            dependencies(10) = "~/remoto/comunesremoto/menu_arriba.asp"
            dependencies(11) = "~/remoto/comunesremoto/cuadro_mensaje.asp"
            dependencies(12) = "~/remotogas/selvoto_remotogas.aspx"
            __fileDependencies = Me.GetWrappedFileDependencies(dependencies)
            __initialized = True
        End If
        Server.ScriptTimeout = 30000000
        ' Asks for a single-threaded apartment, which the ADODB objects made through
        ' CreateObject in the render code do not need. BeginProcessRequest and
        ' EndProcessRequest go through the AsyncPage calls, which do not give one.
        AspCompatMode = True
    End Sub

    ''' <summary>
    ''' Returning False turns off matching of Page_* methods by name. Handlers on this page run only
    ''' if they are wired explicitly.
    ''' </summary>
    Protected Overrides ReadOnly Property SupportAutoEvents() As Boolean
        Get
            Return False
        End Get
    End Property

    <DebuggerNonUserCode()>
    Private Function __BuildControlLBienvenidos() As Label
        Dim control As Label = New Label()
        Me.LBienvenidos = control
        control.ApplyStyleSheetSkin(Me)
        control.ID = "LBienvenidos"
        control.Font.Size = FontUnit.XXLarge
        Dim parser As IParserAccessor = CType(control, IParserAccessor)
        parser.AddParsedSubObject(New LiteralControl("Bienvenidos"))
        Return control
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControlLRazonSocialES() As Label
        Dim control As Label = New Label()
        Me.LRazonSocialES = control
        control.ApplyStyleSheetSkin(Me)
        control.ID = "LRazonSocialES"
        control.Font.Size = FontUnit.Large
        control.Width = New Unit(654.0R, UnitType.Pixel)
        Return control
    End Function

    <DebuggerNonUserCode()>
    Private Sub __BuildControlTree(ByVal __ctrl As remotogas_selvoto_remotogas_aspx)
        Me.InitializeCulture()
        Dim bienvenidos As Label = Me.__BuildControlLBienvenidos()
        Dim razonSocial As Label
        Dim parser As IParserAccessor = CType(__ctrl, IParserAccessor)
        parser.AddParsedSubObject(bienvenidos)
        razonSocial = Me.__BuildControlLRazonSocialES()
        parser.AddParsedSubObject(razonSocial)
        __ctrl.SetRenderMethodDelegate(New RenderMethod(AddressOf Me.__Render__control1))
    End Sub

    ''' <summary>
    ''' Writes the full page. Resource slices run back to back: 0+6156=6156, 6156+1214=7370,
    ''' 7370+3100=10470, 10470+443=10913, 10913+2563=13476, 13476+739=14215, 14215+693=14908,
    ''' 14908+597=15505, 15505+475=15980. Several slices are written only under a flag, so each
    ''' offset must stay paired with its If block. The database work happens mid-render, and a
    ''' failure there aborts the response after the head has started.
    ''' </summary>
    Private Sub __Render__control1(ByVal __w As HtmlTextWriter, ByVal parameterContainer As Control)
        __w.Write(vbCrLf & "<!DOCTYPE HTML PUBLIC ""-//W3C//DTD HTML 4.0 Transitional//EN"">" & vbCrLf & "<HTML>" & vbCrLf & vbTab & "<HEAD>" & vbCrLf & vbTab & vbTab & "<title>Sistema Centro Selvoto REMOTO GASOLINEROS</title>" & vbCrLf & vbTab & vbTab & "<LINK rel=""stylesheet"" href=""/centro/css/Estilo1.css""></LINK>" & vbCrLf & vbTab & vbTab)
        Me.WriteUTF8ResourceString(__w, 0, 6156, True)
        ' Session values are Object, so a missing "Reportes" key (Nothing) compares as False and
        ' the extra menu line is left out.
        If Session("Reportes") = True Then
            __w.Write(vbCrLf & ",""<img src='/centro/design/menu_reporte2.gif'>&nbsp;Reportes&nbsp;&nbsp;"",""show-menu=reportes"",,"""",1" & vbCrLf)
        End If
        Me.WriteUTF8ResourceString(__w, 6156, 1214, True)
        ' Every flag is an Object that starts as Nothing. The later tests against True treat
        ' Nothing as False, so an option with no matching row leaves its menu item out. Tests
        ' against False treat Nothing as False too, which matters for administracion below.
        Dim administracion, pagosCuenta, opcion81, cancPagosCuenta, abonoCargo, conexion, configuracion, consultaEmpresa, consultaEstacion, consultaConductor, opcion89, consultaUsuario, depuracion, modificaEmpresa, modificaEstacion, modificaConductor, modificaUsuario, bajaConductor, bajaEmpresa, bajaEstacion, bajaUsuario, exportarId, repFacturas, facturaCredito, facturaDeposito, facturaRapida, finalizarManual As Object
        Dim identificador As Object = Session("idenvalidar")
        ' The connection is created and opened before the Try block. If Open fails, nothing is
        ' open yet, and the Catch does not run on that failure.
        conexion = CreateObject("Adodb.connection")
        Dim listados, productos, corteEmpresas As Object
        Dim rsOpciones As Object = CreateObject("Adodb.recordset")
        Dim rsConfig As Object = CreateObject("Adodb.recordset")
        Dim presupuesto, reimpresion, repCentro, repEmpresa, formatosTexto, sql, suspConductor, suspEmpresa, suspUsuario, transferirDepto As Object
        conexion.ConnectionString = Application("ConexionAsp")
        conexion.Open()
        Try
        ' Single quotes in the session identifier are doubled so the value stays inside the SQL
        ' literal; O'Neil becomes O''Neil. The left outer join returns one row with a null opcion
        ' for a user who has no option rows. If the identifier matches no user, the loop below
        ' sees no rows and every flag stays Nothing.
        sql = "select * from Tusuarios left outer join TOpcionesAut on Tusuarios.numusuario=TopcionesAut.numusuario where identificador='" & Replace(CStr(identificador), "'", "''") & "'"
        ' In ADO, the 2 and 3 are adOpenDynamic and adLockOptimistic. The recordset is only read
        ' forward here.
        rsOpciones.Open(sql, conexion, 2, 3)
        While Not rsOpciones.EOF
            ' A null opcion maps to 0, which matches no Case, so that row sets nothing. Repeated
            ' option numbers just set the same flag True again, and numbers not listed are
            ' ignored.
            Select Case If(IsDBNull(rsOpciones("opcion").value), 0, rsOpciones("opcion").value)
                Case 11
                    bajaEmpresa = True
                Case 12
                    modificaEmpresa = True
                Case 13
                    abonoCargo = True
                Case 14
                    suspEmpresa = True
                Case 15
                    consultaEmpresa = True
                Case 31
                    bajaConductor = True
                Case 32
                    modificaConductor = True
                Case 93
                    presupuesto = True
                Case 33
                    suspConductor = True
                Case 34
                    consultaConductor = True
                Case 41
                    bajaUsuario = True
                Case 42
                    modificaUsuario = True
                Case 43
                    suspUsuario = True
                Case 44
                    consultaUsuario = True
                Case 69
                    productos = True
                Case 65
                    finalizarManual = True
                Case 95
                    transferirDepto = True
                Case 51
                    depuracion = True
                Case 91
                    configuracion = True
                Case 107
                    corteEmpresas = True
                Case 111
                    bajaEstacion = True
                Case 112
                    modificaEstacion = True
                Case 113
                    consultaEstacion = True
                Case 57
                    repEmpresa = True
                Case 59
                    repCentro = True
                Case 97
                    exportarId = True
                Case 61
                    listados = True
                Case 63
                    formatosTexto = True
                Case 73
                    repFacturas = True
                Case 75
                    facturaDeposito = True
                Case 77
                    facturaCredito = True
                Case 79
                    facturaRapida = True
                Case 81
                    opcion81 = True
                Case 83
                    reimpresion = True
                Case 85
                    cancPagosCuenta = True
                Case 87
                    pagosCuenta = True
                Case 89
                    opcion89 = True
            End Select
            rsOpciones.movenext()
        End While
        rsOpciones.close()
        ' The 13th character of the CodigoProducto value decides the billing settings. Top 1
        ' limits the loop below to at most one pass.
        sql = "Select Top 1 FE     = SUBSTRING(Valor ,13, 1) From TConfiguracion Where Variable = 'CodigoProducto'"
        ' The default of "0" is set before the query, so an empty result still leaves
        ' FacturacionElectronica defined. MetodoFacturacionE is left at whatever an earlier
        ' request stored.
        Session("FacturacionElectronica") = "0"
        rsConfig.Open(sql, conexion, 2, 3)
        While Not rsConfig.EOF
            ' Maps the character: "1" sets FacturacionElectronica "1" and MetodoFacturacionE
            ' "BUZONFISCAL"; "2" sets "1" and an empty method; any other character sets "0" and an
            ' empty method.
            If rsConfig("FE").Value = "1" Or rsConfig("FE").Value = "2" Then
                Session("FacturacionElectronica") = "1"
                If rsConfig("FE").Value = "1" Then
                    Session("MetodoFacturacionE") = "BUZONFISCAL"
                Else
                    Session("MetodoFacturacionE") = ""
                End If
            Else
                Session("FacturacionElectronica") = "0"
                Session("MetodoFacturacionE") = ""
            End If
            rsConfig.movenext()
        End While
        rsConfig.close()
        ' Becomes False only when productos, transferirDepto and depuracion are all missing, since
        ' Nothing = False is True. For example, a user with only depuracion keeps administracion
        ' True and gets the Administracion entry in the centro menu.
        administracion = True
        If productos = False And transferirDepto = False And depuracion = False Then
            administracion = False
        End If
        ' The connection is closed on the success path and again in the Catch, which rethrows with
        ' Throw so the original exception and stack reach the caller.
        conexion.close()
        Catch
            conexion.close()
            Throw
        End Try
        ' Written only after the database block, so every flag is settled before any
        ' flag-dependent menu text goes out.
        Me.WriteUTF8ResourceString(__w, 7370, 3100, True)
        ' Each If writes one aI item into the open menu block. The order of the If blocks is the
        ' order of the items on screen. modificaEmpresa controls both the Alta and Modificacion
        ' entries.
        If modificaEmpresa = True Then
            __w.Write(vbCrLf & "        aI(""text=Alta;url=/centro/empresas/alta_empresa.aspx;"");" & vbCrLf & "        ")
        End If
        If bajaEmpresa = True Then
            __w.Write(vbCrLf & "        aI(""text=Baja;url=/centro/empresas/listar_empresas.aspx?opcion=11;"");" & vbCrLf & "        ")
        End If
        If consultaEmpresa = True Then
            __w.Write(vbCrLf & "        aI(""text=Consulta;url=/centro/empresas/listar_empresas.aspx?opcion=15;"");" & vbCrLf & "        ")
        End If
        If modificaEmpresa = True Then
            __w.Write(vbCrLf & "        aI(""text=Modificacion;url=/centro/empresas/listar_empresas.aspx?opcion=12;"");" & vbCrLf & "        ")
        End If
        If suspEmpresa = True Then
            __w.Write(vbCrLf & "        aI(""text=Susp/Activar;url=/centro/empresas/listar_empresas.aspx?opcion=14;"");" & vbCrLf & "        ")
        End If
        If abonoCargo = True Then
            __w.Write(vbTab & vbCrLf & "        aI(""text=Abono/Cargo;url=/centro/empresas/listar_empresas.aspx?opcion=13;"");" & vbCrLf & "        ")
        End If
        ' Closes the previous menu block and opens the conductores block. Each block's opening and
        ' closing strings must stay balanced, or the client script breaks.
        __w.Write(vbCrLf & "        }" & vbCrLf & "    " & vbCrLf & "    with(milonic=new menuname(""conductores"")){" & vbCrLf & "        margin=3;" & vbCrLf & "        style=vertStyle;" & vbCrLf & "        top=""offset=2"";" & vbCrLf & "        ")
        If modificaConductor = True Then
            __w.Write(vbCrLf & "        aI(""text=Alta;url=/centro/conductores/listar_alta_conductor.aspx;"");" & vbCrLf & "        ")
        End If
        If bajaConductor = True Then
            __w.Write(vbCrLf & "        aI(""text=Baja;url=/centro/conductores/listar_empresas_conductor.aspx?opcion=31;"");" & vbCrLf & "        ")
        End If
        If consultaConductor = True Then
            __w.Write(vbCrLf & "        aI(""text=Consulta;url=/centro/conductores/listar_empresas_conductor.aspx?opcion=34;"");" & vbCrLf & "        ")
        End If
        If modificaConductor = True Then
            __w.Write(vbCrLf & "        aI(""text=Modificacion;url=/centro/conductores/listar_empresas_conductor.aspx?opcion=32;"");" & vbCrLf & "        ")
        End If
        If presupuesto = True Then
            __w.Write(vbCrLf & "        aI(""text=Presupuesto;url=/centro/conductores/listar_empresas_conductor.aspx?opcion=93;"");" & vbCrLf & "        ")
        End If
        If suspConductor = True Then
            __w.Write(vbCrLf & "        aI(""text=Susp/Activar;url=/centro/conductores/listar_empresas_conductor.aspx?opcion=33;"");" & vbCrLf & "        ")
        End If
        ' Uses the same opcion=32 as the Modificacion item. The extra M=1 parameter is the only
        ' difference the target page receives.
        If modificaConductor = True Then
            __w.Write(vbCrLf & "        aI(""text=Modificacion Masiva;url=/centro/conductores/listar_empresas_conductor.aspx?opcion=32&M=1;"");" & vbCrLf & "        ")
        End If
        ' The vehiculos block uses the same flags and opcion values as conductores, pointing at
        ' the vehiculos pages.
        __w.Write(vbCrLf & "    }" & vbCrLf & "    " & vbCrLf & "    with(milonic=new menuname(""vehiculos"")){" & vbCrLf & "        margin=3;" & vbCrLf & "        style=vertStyle;" & vbCrLf & "        top=""offset=2"";" & vbCrLf & "        ")
        If modificaConductor = True Then
            __w.Write(vbCrLf & "        aI(""text=Alta;url=/centro/vehiculos/listar_alta_vehiculo.aspx;"");" & vbCrLf & "        ")
        End If
        If bajaConductor = True Then
            __w.Write(vbCrLf & "        aI(""text=Baja;url=/centro/vehiculos/listar_empresas_vehiculo.aspx?opcion=31;"");" & vbCrLf & "        ")
        End If
        If consultaConductor = True Then
            __w.Write(vbCrLf & "        aI(""text=Consulta;url=/centro/vehiculos/listar_empresas_vehiculo.aspx?opcion=34;"");" & vbCrLf & "        ")
        End If
        If modificaConductor = True Then
            __w.Write(vbCrLf & "        aI(""text=Modificacion;url=/centro/vehiculos/listar_empresas_vehiculo.aspx?opcion=32;"");" & vbCrLf & "        ")
        End If
        If presupuesto = True Then
            __w.Write(vbCrLf & "        aI(""text=Presupuesto;url=/centro/vehiculos/listar_empresas_vehiculo.aspx?opcion=93;"");" & vbCrLf & "        ")
        End If
        If suspConductor = True Then
            __w.Write(vbCrLf & "        aI(""text=Susp/Activar;url=/centro/vehiculos/listar_empresas_vehiculo.aspx?opcion=33;"");" & vbCrLf & "        ")
        End If
        If modificaConductor = True Then
            __w.Write(vbCrLf & "        aI(""text=Modificacion Masiva;url=/centro/vehiculos/listar_empresas_vehiculo.aspx?opcion=32&M=1;"");" & vbCrLf & "        ")
        End If
        ' The usuarios block uses the 41 to 44 option flags.
        __w.Write(vbCrLf & "        }" & vbCrLf & "    " & vbCrLf & "    with(milonic=new menuname(""usuarios"")){" & vbCrLf & "        margin=3;" & vbCrLf & "        style=vertStyle;" & vbCrLf & "        top=""offset=2"";" & vbCrLf & "        ")
        If modificaUsuario = True Then
            __w.Write(vbCrLf & "        aI(""text=Alta;url=/centro/usuarios/alta_usuario.aspx;"");" & vbCrLf & "        ")
        End If
        If bajaUsuario = True Then
            __w.Write(vbCrLf & "        aI(""text=Baja;url=/centro/usuarios/listar_usuarios.aspx?opcion=41;"");" & vbCrLf & "        ")
        End If
        If consultaUsuario = True Then
            __w.Write(vbCrLf & "        aI(""text=Consulta;url=/centro/usuarios/listar_usuarios.aspx?opcion=44;"");" & vbCrLf & "        ")
        End If
        If modificaUsuario = True Then
            __w.Write(vbCrLf & "        aI(""text=Modificacion;url=/centro/usuarios/listar_usuarios.aspx?opcion=42;"");" & vbCrLf & "        ")
        End If
        If suspUsuario = True Then
            __w.Write(vbCrLf & "        aI(""text=Suspender;url=/centro/usuarios/listar_usuarios.aspx?opcion=43;"");" & vbCrLf & "        ")
        End If
        ' In the centro block, Consultas is written for every user. Administracion and
        ' Configuracion depend on their flags.
        __w.Write(vbCrLf & "        }" & vbCrLf & "    " & vbCrLf & "    with(milonic=new menuname(""centro"")){" & vbCrLf & "        margin=3;" & vbCrLf & "        style=vertStyle;" & vbCrLf & "        top=""offset=2"";" & vbCrLf & "        ")
        If administracion = True Then
            __w.Write(vbCrLf & "        aI(""showmenu=administracion;text=Administracion;"");" & vbCrLf & "        ")
        End If
        __w.Write(vbCrLf & "        aI(""showmenu=consultas;text=Consultas;"");" & vbCrLf & "        ")
        If configuracion = True Then
            __w.Write(vbCrLf & "        aI(""showmenu=configuracion;text=Configuracion;"");" & vbCrLf & "        ")
        End If
        __w.Write(vbCrLf & "        }" & vbCrLf & vbCrLf & "    with(milonic=new menuname(""administracion"")){" & vbCrLf & "        margin=3;" & vbCrLf & "        style=vertStyle;" & vbCrLf & "        top=""offset=2"";" & vbCrLf & "        ")
        ' The administracion block's items are independent flags. modificaConductor also grants
        ' the ID assignment entry further down.
        If productos = True Then
            __w.Write(vbCrLf & "        aI(""text=Manejo de Productos;url=/centro/jalvero/administracion/productos/listar_productos.aspx;"");" & vbCrLf & "        ")
        End If
        If transferirDepto = True Then
            __w.Write(vbCrLf & "        aI(""text=Transferir Departamento a otra Empresa;url=/centro/jalvero/administracion/transfieredepto/transfiere_depto.aspx;"");" & vbCrLf & "        ")
        End If
        If modificaConductor = True Then
            __w.Write(vbCrLf & "        aI(""text=Asignar ID a Conductores y Vehiculos;url=/centro/jalvero/administracion/asignar_id_cond_vehi/listar_empresas_asignar_id_cond_vehi.aspx;"");" & vbCrLf & "        ")
        End If
        If depuracion = True Then
            __w.Write(vbCrLf & "        aI(""text=Depuracion de Movimientos;url=/centro/jalvero/administracion/depuracion/depuracion.aspx;"");" & vbCrLf & "        ")
        End If
        If corteEmpresas = True Then
            __w.Write(vbCrLf & "        aI(""text=Corte a Empresas de Credito;url=/centro/facturacion/marcar_desmarcar/listar_corte_empresas.aspx;"");" & vbCrLf & "        ")
        End If
        If exportarId = True Then
            __w.Write(vbCrLf & "        aI(""text=Exportar ID;url=/centro/jalvero/operacion/exportarid/exportar_id.aspx;"");" & vbCrLf & "        ")
        End If
        ' transferirDepto writes an extra resource slice at offset 10470, length 443. The next
        ' unconditional slice starts at 10913, so skipping this one leaves no gap in the offsets.
        If transferirDepto = True Then
            Me.WriteUTF8ResourceString(__w, 10470, 443, True)
        End If
        ' The estaciones submenu can be reached only through this entry, so consultaEstacion
        ' effectively controls the whole estaciones block below.
        If consultaEstacion = True Then
            __w.Write(vbCrLf & "        aI(""showmenu=estaciones;text=Estaciones;"");" & vbCrLf & "        ")
        End If
        __w.Write(vbCrLf & "        }" & vbCrLf & vbTab & vbTab & vbCrLf & "    with(milonic=new menuname(""estaciones"")){" & vbCrLf & "        margin=3;" & vbCrLf & "        style=vertStyle;" & vbCrLf & "        top=""offset=2"";" & vbCrLf & "        ")
        If modificaEstacion = True Then
            __w.Write(vbCrLf & "        aI(""text=Alta;url=/centro/jalvero/administracion/estaciones/alta_estacion.aspx;"");" & vbCrLf & "        ")
        End If
        If bajaEstacion = True Then
            __w.Write(vbCrLf & "        aI(""text=Baja;url=/centro/jalvero/administracion/estaciones/listar_estaciones.aspx?opcion=111;"");" & vbCrLf & "        ")
        End If
        ' The Consulta item is written unconditionally inside the estaciones block. It is
        ' reachable only when the entry above was shown.
        __w.Write(vbCrLf & "        aI(""text=Consulta;url=/centro/jalvero/administracion/estaciones/listar_estaciones.aspx?opcion=113;"");" & vbCrLf & "        ")
        If modificaEstacion = True Then
            ' Modificacion and the Usuarios submenu link are written together, both under
            ' modificaEstacion.
            __w.Write(vbCrLf & "        aI(""text=Modificacion;url=/centro/jalvero/administracion/estaciones/listar_estaciones.aspx?opcion=112;"");" & vbCrLf & "        aI(""showmenu=usuariosestaciones;text=Usuarios;"");" & vbCrLf & "        ")
        End If
        Me.WriteUTF8ResourceString(__w, 10913, 2563, True)
        If abonoCargo = True Then
            ' abonoCargo controls this resource slice, as well as the Abono/Cargo item in the
            ' empresas menu.
            Me.WriteUTF8ResourceString(__w, 13476, 739, True)
        End If
        If finalizarManual = True Then
            __w.Write(vbCrLf & "        aI(""text=Finalizar Manualmente una Venta;url=/centro/jalvero/operacion/manualmente/manualmente.aspx;"");" & vbCrLf & "        ")
        End If
        If pagosCuenta = True Then
            __w.Write(vbCrLf & "        aI(""text=Pagos a la Cuenta;url=/centro/jalvero/operacion/pagocuenta/pagos_cuenta.aspx;"");" & vbCrLf & "        ")
        End If
        If cancPagosCuenta = True Then
            __w.Write(vbCrLf & "        aI(""text=Canc. de Pagos a la Cuenta;url=/centro/jalvero/operacion/pagocuenta/canc_pagos_cuenta.aspx;"");" & vbCrLf & "        ")
        End If
        ' Captura de Kilometraje is written for every user, then the block closes and reportes
        ' opens.
        __w.Write(vbCrLf & "        aI(""text=Captura de Kilometraje;url=/centro/jalvero/operacion/kilometraje/kilometraje.aspx;"");" & vbCrLf & "    }" & vbCrLf & "  " & vbCrLf & "    with(milonic=new menuname(""reportes"")){" & vbCrLf & "        margin=3;" & vbCrLf & "        style=vertStyle;" & vbCrLf & "        top=""offset=2"";" & vbCrLf & "        ")
        If repEmpresa = True Then
            __w.Write(vbCrLf & "        aI(""text=Empresa;url=/centro/reportes/repempresas/listar_empresas.aspx;"");" & vbCrLf & "        ")
        End If
        If repCentro = True Then
            ' repCentro adds two items at once: Centro Selvoto and Personalizados.
            __w.Write(vbCrLf & "        aI(""text=Centro Selvoto;url=/centro/reportes/repcentro/reportes_centro.aspx;"");" & vbCrLf & "        aI(""text=Personalizados;url=/centro/reportes/reportespersonalizados/reportes_personalizados.aspx;"");" & vbCrLf & "        ")
        End If
        If listados = True Then
            __w.Write(vbCrLf & "        aI(""text=Listados;url=/centro/reportes/listados/listados.aspx;"");" & vbCrLf & "        ")
        End If
        If formatosTexto = True Then
            __w.Write(vbCrLf & "        aI(""text=Formatos Texto;url=/centro/reportes/texto/formatos_texto/listar_formatos_texto.aspx;"");" & vbCrLf & "        ")
        End If
        If repFacturas = True Then
            __w.Write(vbCrLf & "        aI(""text=Facturas;url=/centro/reportes/facturas/reportes_facturas.aspx;"");" & vbCrLf & "        ")
        End If
        __w.Write(vbCrLf & "        }" & vbCrLf & vbTab & vbTab & vbCrLf & "    with(milonic=new menuname(""facturacion"")){" & vbCrLf & "        margin=3;" & vbCrLf & "        style=vertStyle;" & vbCrLf & "        top=""offset=2"";" & vbCrLf & "        ")
        If facturaRapida = True Then
            __w.Write(vbCrLf & "        aI(""text=Factura Rapida;url=/centro/facturacion/listar_empresas_factura.aspx?opcion=4;"");" & vbCrLf & "        ")
        End If
        If facturaCredito = True Then
            __w.Write(vbCrLf & "        aI(""text=Factura Credito;url=/centro/facturacion/listar_empresas_factura.aspx?opcion=3;"");" & vbCrLf & "        aI(""text=Factura Credito Tickets;url=/centro/facturacion/listar_empresas_factura.aspx?opcion=6;"");" & vbCrLf & "        ")
        End If
        If facturaDeposito = True Then
            __w.Write(vbCrLf & "        aI(""text=Factura Deposito;url=/centro/facturacion/listar_empresas_factura.aspx?opcion=2;"");" & vbCrLf & "        aI(""text=Factura Debito;url=/centro/facturacion/listar_empresas_factura.aspx?opcion=7;"");" & vbCrLf & "        ")
        End If
        ' Shown when any one of the four billing flags is set. For example, a user with only
        ' facturaRapida still gets Facturacion Automatica.
        If repFacturas = True Or facturaDeposito = True Or facturaCredito = True Or facturaRapida = True Then
            __w.Write(vbCrLf & "        aI(""text=Facturacion Automatica;url=/centro/facturacion/factura_automatica/factura_automatica.aspx;"");" & vbCrLf & "        ")
        End If
        If reimpresion = True Then
            __w.Write(vbCrLf & "        aI(""text=ReImpresion Facturas;url=/centro/facturacion/reimpresion/reimpresion.aspx;"");" & vbCrLf & "        ")
        End If
        If pagosCuenta = True Then
            __w.Write(vbCrLf & "        aI(""text=Pagos a Facturas;url=/centro/facturacion/pagosfacturas/pagos_facturas.aspx;"");" & vbCrLf & "        ")
        End If
        ' This slice is written when any of the nine billing or payment flags is set, including
        ' opcion81 and opcion89. Neither of those two flags controls an item of its own above.
        If repFacturas = True Or facturaDeposito = True Or facturaCredito = True Or facturaRapida = True Or opcion81 = True Or reimpresion = True Or cancPagosCuenta = True Or pagosCuenta = True Or opcion89 = True Then
            Me.WriteUTF8ResourceString(__w, 14215, 693, True)
        End If
        Me.WriteUTF8ResourceString(__w, 14908, 597, True)
        __w.Write(vbCrLf & vbTab & "</HEAD>" & vbCrLf & vbTab & "<body>" & vbCrLf & vbTab & vbTab)
        __w.Write("<div id=""Div1"" style=""LEFT: 5px; POSITION: absolute; TOP: 40px""><img src=""/centro/design/radeccentro2.gif""></div>" & vbCrLf & vbCrLf)
        ' Request("mensaje") searches the query string, form, cookies and server variables in
        ' turn. Only the exact value "1" writes the dialog script, which carries the four session
        ' messages as a query string to the messages page.
        If Request("mensaje") = "1" Then
            __w.Write("<script language=""javascript""> " & vbCrLf & vbTab & "var direccion,pag;" & vbCrLf & " " & vbTab & "var xMax = screen.width, yMax = screen.height;" & vbCrLf & " " & vbTab & "var xOffset = (xMax - 400)/2, yOffset = (yMax - 300)/2; " & vbTab & vbCrLf & "      direccion=""mensaje1=")
            __w.Write(Session("mensaje1"))
            __w.Write("&mensaje2=")
            __w.Write(Session("mensaje2"))
            __w.Write("&mensaje3=")
            __w.Write(Session("mensaje3"))
            __w.Write("&mensaje4=")
            __w.Write(Session("mensaje4"))
            __w.Write(""";" & vbCrLf & "      pag=window.showModalDialog('/centro/comunes/mensajes.asp?'+direccion,'message','dialogHeight: 350px; dialogWidth: 350px; dialogTop: 150px; dialogLeft: 150px; edge: Sunken; center: Yes; help: No; resizable: No; status: No;'); " & vbCrLf & "</script>")
        End If
        ' The form posts to selvoto.aspx, not to this page. The hidden fields below carry the
        ' incoming request values on to it.
        __w.Write(vbCrLf & vbTab & vbTab & "<form id=""forma"" method=""post"" name=""forma"" action=""selvoto.aspx"">" & vbCrLf & vbTab & vbTab & vbTab & "<table class=""TablaAncha"">" & vbCrLf & vbTab & vbTab & vbTab & vbTab)
        __w.Write("<input type=""hidden"" name=""CNumEs"" value=""")
        ' Attribute encoding keeps quotes or ampersands in the incoming value from ending the
        ' value attribute early.
        __w.Write(HttpUtility.HtmlAttributeEncode(Request("CNumEs")))
        __w.Write("""> <input type=""hidden"" name=""CSobreNombre"" value=""")
        __w.Write(HttpUtility.HtmlAttributeEncode(Request("CSobreNombre")))
        __w.Write("""> <input type=""hidden"" name=""CCodAccesoRem"" value=""")
        __w.Write(HttpUtility.HtmlAttributeEncode(Request("CCodAccesoRem")))
        __w.Write(""">" & vbCrLf)
        If Session("NumUsuarioRemoto") <= 0 Then
            __w.Write(vbCrLf & vbTab & "<script>" & vbCrLf & vbTab & "location = '/centro/remotogas/movil_remotogas.aspx'" & vbCrLf & vbTab & "/*" & vbCrLf & vbTab & "var usuario_contrasena = window.showModalDialog('/centro/remotogas/comunesremotogas/validar_remoto.asp?ConexionAsp=")
            Me.WriteUTF8ResourceString(__w, 15505, 475, True)
            __w.Write(Session("Action"))
            __w.Write("&Bandera=1""" & vbCrLf & vbTab & vbTab & "document.forma.submit();" & vbCrLf & vbTab & "}" & vbCrLf & vbTab & "else" & vbCrLf & vbTab & "{" & vbCrLf & vbTab & vbTab & "location='/centro/comunes/salir.asp';" & vbCrLf & vbTab & "}*/" & vbCrLf & vbTab & "</script>" & vbCrLf)
        End If
        __w.Write(vbCrLf & vbTab & vbTab & vbTab & vbTab & "<tr>" & vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & "<td align=""middle""><br>" & vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & "<br>" & vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab)
        ' Controls(0) is LBienvenidos and Controls(1) is LRazonSocialES, as placed by
        ' __BuildControlTree. A resource slice is written between them.
        parameterContainer.Controls(0).RenderControl(__w)
        Me.WriteUTF8ResourceString(__w, 15980, 292, True)
        parameterContainer.Controls(1).RenderControl(__w)
        __w.Write("</td>" & vbCrLf & vbTab & vbTab & vbTab & vbTab & "</tr>" & vbCrLf & vbTab & vbTab & vbTab & "</TABLE>" & vbCrLf & vbTab & vbTab & "</form>" & vbCrLf & vbTab & "</body>" & vbCrLf & "</HTML>" & vbCrLf)
    End Sub

    ''' <summary>
    ''' The order matters: the resource pointer is set before the tree is built and rendering reads
    ''' slices from it. ValidateInput is called last, so request values read later, such as
    ''' Request("CNumEs") during render, are checked and throw if they hold markup.
    ''' </summary>
    <DebuggerNonUserCode()>
    Protected Overrides Sub FrameworkInitialize()
        MyBase.FrameworkInitialize()
        Me.SetStringResourcePointer(__stringResource, 0)
        Me.__BuildControlTree(Me)
        Me.AddWrappedFileDependencies(__fileDependencies)
        Me.Request.ValidateInput()
    End Sub

    <DebuggerNonUserCode()>
    Public Overrides Function GetTypeHashCode() As Integer
        Return -712335572
    End Function

    ''' <summary>
    ''' Begins the asynchronous handling of this page. The IAsyncResult it returns is the one
    ''' EndProcessRequest must later receive.
    ''' </summary>
    <DebuggerNonUserCode()>
    Public Overridable Function BeginProcessRequest(ByVal context As HttpContext, ByVal cb As AsyncCallback, ByVal data As Object) As IAsyncResult Implements IHttpAsyncHandler.BeginProcessRequest
        ' The asynchronous entry point goes through AsyncPage (Mono has no AspCompat one).
        Return Me.AsyncPageBeginProcessRequest(context, cb, data)
    End Function

    <DebuggerNonUserCode()>
    Public Overridable Sub EndProcessRequest(ByVal ar As IAsyncResult) Implements IHttpAsyncHandler.EndProcessRequest
        ' Completes the request started by BeginProcessRequest, and rethrows any error raised
        ' while the page ran.
        Me.AsyncPageEndProcessRequest(ar)
    End Sub

    <DebuggerNonUserCode()>
    Public Overrides Sub ProcessRequest(ByVal context As HttpContext)
        MyBase.ProcessRequest(context)
    End Sub
End Class
End Namespace
