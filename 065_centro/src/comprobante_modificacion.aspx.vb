' Builds a read-only summary of one driver or one vehicle, picked by the NumConductor or
' NumVehiculo request values. A single SqlConnection and SqlCommand serve every query. Page_Load
' runs in a fixed order: the user's nickname, then the service-centre and company address block,
' then the record's budget and limits, then its authorized products. Each step overwrites Query
' and CommandText before it executes. Section visibility is stored in Session as CSS display
' values ("inline" or "none"), chosen from TipoSaldo and the authorized-days strings, and any
' database failure redirects to the error page.
Imports System
Imports System.ComponentModel
Imports System.Data.SqlClient
Imports System.Drawing
Imports System.Web
Imports System.Web.SessionState
Imports System.Web.UI
Imports System.Web.UI.WebControls
Imports System.Web.UI.HtmlControls
Partial Public Class comprobante_modificacion
    Inherits System.Web.UI.Page


    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()

    End Sub

    ''' <summary>
    ''' Runs before Load and only calls the designer initializer, whose body is empty, so it has no
    ''' other effect on the page.
    ''' </summary>
    Private Sub Page_Init(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Init
        '
        ' CODEGEN: El Diseñador de Web Forms requiere esta llamada de método
        '
        InitializeComponent()
    End Sub

#Region " Código generado por el Diseñador de Web Forms "


#End Region

    ''' <summary>
    ''' Fills every label in one pass and reuses Query, Cmd and readerDatos across all the steps, so
    ''' the order of the blocks below matters; each block assumes the reader from the block before
    ''' it was closed.
    ''' </summary>
    Private Sub Page_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim bdConexion As SqlConnection
        Dim readerDatos As SqlDataReader

        'DECLARACION DE VARIABLES
        Dim Query As String
        Dim Conexion As String

        Dim Cmd As New SqlCommand
        Dim NumConductor, NumVehiculo, NumUsuario As Integer
        ' Application state also supplies PaginaError, BD and Servidor, which are read later to
        ' build the error redirect URLs.
        Conexion = Application("Conexion")

        'OBTENIENDO PARAMETROS 
        If IsNumeric(Request("NumConductor")) Then NumConductor = Request("NumConductor")
        If IsNumeric(Request("NumVehiculo")) Then NumVehiculo = Request("NumVehiculo")
        ' A value of -1 marks a remote caller, and the lookup below is skipped for it.
        NumUsuario = Request("NumUsuario")

        LFecha.Text = Fechas.FechaHora(Now)

        ' The request value is HTML-encoded, so any markup in it is shown as text instead of
        ' rendered.
        LBitacora.Text = Server.HtmlEncode(Request("Bitacora"))
        'ASIGNAN VALORES DEFAULT A LAS VARIABLE
        If IsNumeric(NumConductor) = False Then
            NumConductor = 0
        End If

        If IsNumeric(NumVehiculo) = False Then
            NumVehiculo = 0
        End If

        'ABRIENDO LA BASE DE DATOS
        Try
            ' If opening fails, the redirect carries the database and server names from
            ' Application state, and Err.Description passes through Codificar.QuitarCambioDeLinea
            ' first.
            bdConexion = New SqlConnection(Conexion)
            bdConexion.Open()
            Cmd.Connection = bdConexion

        Catch
            Response.Redirect(Application("PaginaError") + "?back=-1&err=0&ref=Base Datos: " + Application("BD") + ", Servidor: " + Application("Servidor") + "&error=" + Codificar.QuitarCambioDeLinea(Err.Description, ""))
        End Try

        ' A remote caller gets a fixed label and no query, so Query stays unassigned until the
        ' record query below.
        If NumUsuario = -1 Then
            LUsuario.Text = "REMOTO"
        Else
            Try
                ' The numeric user id is concatenated into the statement, and only the first row
                ' is read.
                Query = "Select SobreNombre From TUsuarios Where NumUsuario = " & NumUsuario.ToString

                Cmd.CommandText = Query

                readerDatos = Cmd.ExecuteReader
                ' Errors here are swallowed by the empty Catch, which leaves LUsuario unchanged.
                readerDatos.Read()
                LUsuario.Text = readerDatos.Item("SobreNombre")
            Catch
            Finally
                readerDatos.Close()
            End Try
        End If

        Try
            ' If both ids are positive, the vehicle query assigned next overwrites this one, so
            ' the vehicle wins: NumConductor=5 and NumVehiculo=8 query vehicle 8. If neither is
            ' positive, Query still holds the earlier statement, the column reads below fail, and
            ' the Catch redirects.
            If NumConductor > 0 Then
                ' The company is joined through the driver's NumEmpresa, but the centre side is
                ' only filtered (NumCentro > 0 and Siglas other than 'BORRADO.'), so the centre
                ' address comes from the first matching row returned.
                Query = "Select 	TCentrosSelvoto.RazonSocial As RazonSocialES, " & _
                "TCentrosSelvoto.Siglas As SiglasES, " & _
                "TCentrosSelvoto.Direccion As DireccionES, " & _
                "TCentrosSelvoto.Colonia As ColoniaES, " & _
                "TCentrosSelvoto.Ciudad As CiudadES, " & _
                "EstadoES=(Select Descripcion From TEstados Where Estado = TCentrosSelvoto.Estado), " & _
                "TCentrosSelvoto.CodigoPostal As CodigoPostalES, " & _
                "TCentrosSelvoto.RFC As RFCES, " & _
                "TCentrosSelvoto.Telefono As TelefonoES, " & _
                "TCentrosSelvoto.Fax As FaxES, " & _
                "TEmpresas.RazonSocial As RazonSocial, " & _
                "TEmpresas.Siglas As Siglas, " & _
                "TEmpresas.Direccion As Direccion, " & _
                "TEmpresas.Colonia As Colonia, " & _
                "TEmpresas.Ciudad As Ciudad, " & _
                "Estado=(Select Descripcion From TEstados Where Estado = TEmpresas.Estado), " & _
                "TEmpresas.CodigoPostal As CodigoPostal, " & _
                "TEmpresas.RFC As RFC, " & _
                "TEmpresas.Telefono As Telefono, " & _
                "TEmpresas.Fax As Fax " & _
                "From TConductores, TEmpresas, TCentrosSelvoto Where 	TConductores.NumEmpresa = TEmpresas.NumEmpresa and TCentrosSelvoto.NumCentro > 0 " & _
                "and TCentrosSelvoto.Siglas <> 'BORRADO.' and NumConductor = " & _
                NumConductor.ToString
            End If

            If NumVehiculo > 0 Then
                Query = "Select 	TCentrosSelvoto.RazonSocial As RazonSocialES, " & _
                "TCentrosSelvoto.Siglas As SiglasES, " & _
                "TCentrosSelvoto.Direccion As DireccionES, " & _
                "TCentrosSelvoto.Colonia As ColoniaES, " & _
                "TCentrosSelvoto.Ciudad As CiudadES, " & _
                "EstadoES=(Select Descripcion From TEstados Where Estado = TCentrosSelvoto.Estado), " & _
                "TCentrosSelvoto.CodigoPostal As CodigoPostalES, " & _
                "TCentrosSelvoto.RFC As RFCES, " & _
                "TCentrosSelvoto.Telefono As TelefonoES, " & _
                "TCentrosSelvoto.Fax As FaxES, " & _
                "TEmpresas.RazonSocial As RazonSocial, " & _
                "TEmpresas.Siglas As Siglas, " & _
                "TEmpresas.Direccion As Direccion, " & _
                "TEmpresas.Colonia As Colonia, " & _
                "TEmpresas.Ciudad As Ciudad, " & _
                "Estado=(Select Descripcion From TEstados Where Estado = TEmpresas.Estado), " & _
                "TEmpresas.CodigoPostal As CodigoPostal, " & _
                "TEmpresas.RFC As RFC, " & _
                "TEmpresas.Telefono As Telefono, " & _
                "TEmpresas.Fax As Fax " & _
                "From TVehiculos, TEmpresas, TCentrosSelvoto Where 	TVehiculos.NumEmpresa = TEmpresas.NumEmpresa and TCentrosSelvoto.NumCentro > 0 " & _
                "and TCentrosSelvoto.Siglas <> 'BORRADO.' and NumVehiculo = " & _
                NumVehiculo.ToString
            End If
            'Dirrecion ES
            Cmd.CommandText = Query
            readerDatos = Cmd.ExecuteReader
            readerDatos.Read()
            ' Columns ending in ES hold the centre's data and the unsuffixed ones the company's;
            ' each label joins trimmed fields with fixed captions, such as "Col.:" and "C.P.:".
            Me.LRazonSocialES.Text = Trim(readerDatos.Item("RazonSociales")) & " (" & Trim(readerDatos.Item("SiglasES")) & ")"
            Me.LDireccionES.Text = Trim(readerDatos.Item("DireccionES")) & " Col.:" & Trim(readerDatos.Item("ColoniaES"))
            Me.LCiudadES.Text = Trim(readerDatos.Item("CiudadES")) & ", " & Trim(readerDatos.Item("EstadoES")) & " C.P.:" & Trim(readerDatos.Item("CodigoPostalES"))
            Me.LTelefonoES.Text = "Tel.:" & Trim(readerDatos.Item("TelefonoES"))
            Me.LRFCES.Text = "RFC " & Trim(readerDatos.Item("RFCES"))
            Me.LFaxES.Text = "Fax.:" & Trim(readerDatos.Item("FaxES"))

            'Dirrecion
            Me.LRazonSocial.Text = Trim(readerDatos.Item("RazonSocial")) & " (" & Trim(readerDatos.Item("Siglas")) & ")"
            Me.LDireccion.Text = Trim(readerDatos.Item("Direccion")) & " Col.:" & Trim(readerDatos.Item("Colonia"))
            Me.LCiudad.Text = Trim(readerDatos.Item("Ciudad")) & ", " & Trim(readerDatos.Item("Estado")) & " C.P.:" & Trim(readerDatos.Item("CodigoPostal"))
            Me.LTelefono.Text = "Tel.:" & Trim(readerDatos.Item("Telefono"))
            Me.LRFC.Text = "RFC " & Trim(readerDatos.Item("RFC"))
            Me.LFax.Text = "Fax.:" & Trim(readerDatos.Item("Fax"))
        Catch
            ' A single-argument Response.Redirect ends the request, so the connection is closed
            ' before redirecting.
            bdConexion.Close()
            Response.Redirect(Application("PaginaError") + "?back=-1&err=-1&ref=&error=" + Codificar.QuitarCambioDeLinea(Err.Description, Query))
        Finally
            ' Closing happens on both success and failure, because the next query needs the
            ' connection free of open readers.
            If readerDatos IsNot Nothing Then readerDatos.Close()
        End Try


        ' This follows the same precedence as the address query: a positive NumVehiculo replaces
        ' this statement.
        If NumConductor > 0 Then
            Query = "Select	Nombre, SobreNombre, CreditoMax, PresupuestoManual, CargaMax, CargaMaxPeriodo, VentasUltimoPeriodo, FechaCaducidad, DiasAutSem, DiasAut, HorasAut, TipoSaldo, " & _
            "EstadoOper=(Select Descripcion From TTEstadoOper Where EstadoOper = TConductores.EstadoOper)," & _
            "Depto=(Select Descripcion From TDeptos Where NumDepto = TConductores.Numdepto)," & _
            "SecDespCond=(Select Descripcion From TTSecDespacho Where SecDespacho = TConductores.SecDespacho)," & _
            "TipoPeriodo=(Select Descripcion From TTipoPeriodo Where TipoPeriodo = TConductores.TipoPeriodo)," & _
            "UnidadDeSaldo=(Select Descripcion From TTUnidadDeSaldo Where UnidadDeSaldo = TConductores.UnidadDeSaldo)," & _
            "TipoSaldoD=(Select Descripcion From TTipoSaldo Where TipoSaldo = TConductores.TipoSaldo) " & _
            "From TConductores Where NumConductor = " & NumConductor.ToString()
            Me.LDatos.Text = "Datos de el Conductor"

        End If

        If NumVehiculo > 0 Then
            ' The vehicle's Descripcion and Placas are aliased to Nombre and SobreNombre, so the
            ' same reading code serves both record types.
            Query = "Select	Nombre=Descripcion, SobreNombre=Placas, CreditoMax, PresupuestoManual, CargaMax, CargaMaxPeriodo, VentasUltimoPeriodo, FechaCaducidad, DiasAutSem, DiasAut, HorasAut, TipoSaldo, " & _
            "EstadoOper=(Select Descripcion From TTEstadoOper Where EstadoOper = TVehiculos.EstadoOper)," & _
            "Depto=(Select Descripcion From TDeptos Where NumDepto = TVehiculos.Numdepto)," & _
            "SecDespCond=(Select Descripcion From TTSecDespacho Where SecDespacho = TVehiculos.SecDespacho)," & _
            "TipoPeriodo=(Select Descripcion From TTipoPeriodo Where TipoPeriodo = TVehiculos.TipoPeriodo)," & _
            "UnidadDeSaldo=(Select Descripcion From TTUnidadDeSaldo Where UnidadDeSaldo = TVehiculos.UnidadDeSaldo)," & _
            "TipoSaldoD=(Select Descripcion From TTipoSaldo Where TipoSaldo = TVehiculos.TipoSaldo) " & _
            "From TVehiculos Where NumVehiculo = " & NumVehiculo.ToString()
            Me.LDatos.Text = "Datos de el Vehiculo"
        End If

        'CARGANDO TIPO DE SALDO
        Try
            Cmd.CommandText = Query
            readerDatos = Cmd.ExecuteReader
            readerDatos.Read()

            ' The captions depend on which query ran, so when both ids are positive the vehicle
            ' captions match the vehicle data.
            If NumConductor > 0 AndAlso NumVehiculo <= 0 Then
                Me.LNombre.Text = "Nombre: " + readerDatos.Item("Nombre")
                Me.LPlacas.Text = "Sobre Nombre: " + readerDatos.Item("SobreNombre")
            Else
                Me.LNombre.Text = "Descripcion: " + readerDatos.Item("Nombre")
                Me.LPlacas.Text = "Placas: " + readerDatos.Item("SobreNombre")
            End If
            ' A digit count of -1 makes FormatNumber use the regional default number of decimals,
            ' and the unit description is appended to each money value.
            CCreditoMax.Text = "Presupuesto: " + FormatNumber(readerDatos.Item("CreditoMax"), -1) + " " + readerDatos.Item("UnidadDeSaldo").ToString
            CVentasUltimoPeriodo.Text = FormatNumber(readerDatos.Item("VentasUltimoPeriodo"), -1) + " " + readerDatos.Item("UnidadDeSaldo").ToString
            CPresupuestoManual.Text = FormatNumber(readerDatos.Item("PresupuestoManual"), -1) + " " + readerDatos.Item("UnidadDeSaldo").ToString
            ' CargaMax is shown with 2 decimals plus " Litros", while CargaMaxPeriodo gets 2
            ' decimals and no unit.
            CCargaMax.Text = FormatNumber(readerDatos.Item("CargaMax"), 2) + " Litros"
            CCargaMaxPeriodo.Text = FormatNumber(readerDatos.Item("CargaMaxPeriodo"), 2)
            CFechaCaducidad.Text = FormatDateTime(readerDatos.Item("FechaCaducidad"), DateFormat.ShortDate)
            LEstadoOper.Text = "Estado Operacion: " + readerDatos.Item("EstadoOper")
            LDepto.Text = "Departamento: " + readerDatos.Item("Depto")
            CSecDespCond.Text = readerDatos.Item("SecDespCond")
            CTipoPeriodo.Text = readerDatos.Item("TipoPeriodo")
            CUnidadDeSaldo.Text = readerDatos.Item("UnidadDeSaldo")
            CTipoSaldo.Text = readerDatos.Item("TipoSaldoD")

            ' TipoSaldo 0 or 1 shows OlvidandoSumando and PresupuestoDisponible, 2 shows only
            ' CargaLibre, and 3 shows only PresupuestoDisponible. Any other value leaves these
            ' Session keys as earlier requests set them.
            Select Case CInt(readerDatos.Item("TipoSaldo"))
                Case 0, 1
                    Session("OlvidandoSumando") = "inline"
                    Session("PresupuestoDisponible") = "inline"
                    Session("CargaLibre") = "none"

                Case 2
                    Session("OlvidandoSumando") = "none"
                    Session("PresupuestoDisponible") = "none"
                    Session("CargaLibre") = "inline"

                Case 3
                    Session("OlvidandoSumando") = "none"
                    Session("PresupuestoDisponible") = "inline"
                    Session("CargaLibre") = "none"

            End Select


            'CARGANDO DIAS AUTORIZADOS
            'Colocando el quer semanal o mensual
            If readerDatos.Item("DiasAut") = "0000000000000000000000000000000" Then
                ' When DiasAut is all zeros, only the weekly view is shown, DiasAutorizados
                ' becomes 7, and the monthly hidden value is reset to 31 zeros.
                Session("DiasSemanales") = "inline"
                Session("DiasMensuales") = "none"
                DiasAutorizados.Text = "7"
                VarDiasAutorizadosSemanal.Value = readerDatos.Item("DiasAutSem")
                VarDiasAutorizadosMensual.Value = "0000000000000000000000000000000"
            Else
                ' When DiasAut has any non-zero character but DiasAutSem is all zeros, only the
                ' monthly view is shown and DiasAutorizados becomes 31.
                If readerDatos.Item("DiasAutSem") = "0000000" Then
                    Session("DiasSemanales") = "none"
                    Session("DiasMensuales") = "inline"
                    DiasAutorizados.Text = "31"
                    VarDiasAutorizadosMensual.Value = readerDatos.Item("DiasAut")
                    VarDiasAutorizadosSemanal.Value = "0000000"
                Else
                    ' When both strings have non-zero characters, both views are shown,
                    ' DiasAutorizados is -1, and both raw strings are copied.
                    Session("DiasSemanales") = "inline"
                    Session("DiasMensuales") = "inline"
                    DiasAutorizados.Text = "-1"
                    VarDiasAutorizadosSemanal.Value = readerDatos.Item("DiasAutSem")
                    VarDiasAutorizadosMensual.Value = readerDatos.Item("DiasAut")
                End If
            End If

            VarHorasAutorizadas.Value = readerDatos.Item("HorasAut")
            ' The reader must be closed here, because a SqlConnection allows only one open reader
            ' by default and the products query below reuses Cmd.
            readerDatos.Close()

            'CARGANDO LOS PRODUCTOS AUTORRIZADOS EN UN LABELc2
            Try
                If NumConductor > 0 Then
                    ' Authorized products are keyed by record number plus TipoRegistro, 'c' for a
                    ' driver and 'v' for a vehicle; as above, a positive vehicle id overwrites the
                    ' driver statement.
                    Query = "Select Descripcion From TProductos Where Producto in (Select Producto From TProductosAut Where NumRegistro = " & NumConductor.ToString() & " and TipoRegistro = 'c')"
                End If

                If NumVehiculo > 0 Then
                    Query = "Select Descripcion From TProductos Where Producto in (Select Producto From TProductosAut Where NumRegistro = " & NumVehiculo.ToString() & " and TipoRegistro = 'v')"
                End If

                Cmd.CommandText = Query
                readerDatos = Cmd.ExecuteReader
                ' Descriptions are appended with ", " between them; for example, rows A and B give
                ' "A, B", and no rows leave the label empty.
                While readerDatos.Read()
                    If ProductosAut.Text <> "" Then
                        ProductosAut.Text = ProductosAut.Text & ", "
                    End If
                    ProductosAut.Text = ProductosAut.Text + readerDatos.Item("Descripcion")
                End While

            Catch
                ' Both the inner and outer handlers redirect with back=-2 and pass the failing
                ' Query to Codificar.QuitarCambioDeLinea alongside the message.
                Response.Redirect(Application("PaginaError") + "?back=-2&err=-1&error=" + Codificar.QuitarCambioDeLinea(Err.Description, Query))
            Finally
            End Try
        Catch
            Response.Redirect(Application("PaginaError") + "?back=-2&err=-1&error=" + Codificar.QuitarCambioDeLinea(Err.Description, Query))
        Finally
            ' This runs after the products loop as well as on failure; it closes whichever reader
            ' was opened last, then the connection.
            readerDatos.Close()
            bdConexion.Close()
        End Try

        ' The previous budget is not read from the database; it is taken from the request and
        ' HTML-encoded before display.
        Me.LPresupuestoAnt.Text = "Presupuesto Anterior: " & Server.HtmlEncode(Request("CreditoMaxAnt"))


    End Sub

End Class
