Imports System.Data.SqlClient

''' <summary>
''' Web Forms page that finishes a pending fuel sale by hand. It finds a pending sale in
''' TVentasPendientes, either by folio or as the latest one, and lets the operator pick a company
''' with its department, conductor and vehicle. It then runs VentaManualTicket inside a transaction
''' that commits only after the station's web page confirms, when the station has one. Each handler
''' opens and closes its own connection, and state between postbacks lives in control values and
''' Session.
''' </summary>
Public Class finalizar_ventas_basadas_en_tickets2
    Inherits System.Web.UI.Page

#Region " Código generado por el Diseñador de Web Forms "

    'El Diseñador de Web Forms requiere esta llamada.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()

    End Sub
    Private Sub Page_Init(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Init
        'CODEGEN: el Diseñador de Web Forms requiere esta llamada de método
        'No la modifique con el editor de código.
        InitializeComponent()
    End Sub

#End Region

    ''' <summary>
    ''' Every request, postbacks included, checks the user's permission before anything else, and
    ''' the "ad" value picks between the local session user and a remote caller. Only the first
    ''' request also wires the client key handlers and reads the date bound and the centre.
    ''' </summary>
    Private Sub Page_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' A missing "ad" parameter yields Nothing, which VB compares equal to "", so an absent
        ' value and an empty one both take the local path.
        If Request.Item("ad") = "" Then
            'Codificar Cadena de Identificacion
            Try
                ' A failure in either call, or in writing the hidden field, sends the user to the
                ' error page with code 1100 and the exception text.
                Session("CadenaLID") = Identificador.ObtenerCadenaLID(Request.ServerVariables("REMOTE_ADDR"))
                ' The identifier returned by the helper is kept in Session and mirrored into the
                ' idenvalidar hidden field so it travels with the form.
                Session("idenvalidar") = Identificador.ObtenerIdentificador(Application("Conexion"), Session("IDSession"), Session("idenvalidar"), Request.Item("idenvalidar2"), 1)
                idenvalidar.Value = Session("idenvalidar")
            Catch
                Response.Redirect(Application("PaginaError") & "?back=-1&err=1100&error=" & Err.Description)
            End Try

            ' ClassSelvoto answers the permission lookup and, on success, exposes NumUsuario and
            ' SobreNombre. A result other than 0, -1, 1 or 2 matches no case below and leaves the
            ' user labels as they were.
            Dim SelvotoXML As ClassSelvoto
            SelvotoXML = New ClassSelvoto

            'Leer el Permiso de Usuario
            Select Case SelvotoXML.Permiso(Application("Conexion"), Session("idenvalidar"), 13)
                Case 0 'No se encontro el Permiso de Usuario
                    Response.Redirect(Application("PaginaError") & "?back=-1&err=0&ref=" & _
                    "Base Datos: " & Application("BD") & ", Servidor: " & Application("Servidor") & "&error=" & Err.Description)
                Case -1 'El Usuario No tiene Acceso
                    Session("mensaje1") = "Usuario no tiene Privilegios"
                    Session("mensaje2") = "Privilegio Denegado: Finalizar Venta Manual"
                    Session("mensaje3") = "Opcion: Cargo y Abono a Empresa"
                    Session("mensaje4") = ""
                    ' Response.Redirect with one argument ends the response, so the rest of
                    ' Page_Load does not run for a denied or suspended user. The four Session
                    ' mensaje keys carry the text shown on the target page.
                    Response.Redirect("/centro/selvoto.asp?mensaje=1")
                Case 1 'Tiene Acceso
                    ' CNumUsuario carries the user number that the TUsuarios query below and the
                    ' VentaManualTicket call in BtnAceptar_Click both read, so it must be filled
                    ' before those run.
                    CNumUsuario.Text = SelvotoXML.NumUsuario
                    LUsuario.Text = SelvotoXML.SobreNombre
                Case 2
                    Session("mensaje1") = "Usuario Suspendido"
                    Session("mensaje2") = "Pongase en Contacto con"
                    Session("mensaje3") = "el Administrador del Sistema"
                    Session("mensaje4") = ""
                    Response.Redirect("/centro/selvoto.asp?mensaje=1")
            End Select

            ' UR records where the session user came from: -1 for this local path and 1 for the
            ' remote path below.
            Session("UR") = -1
        Else
            ' Copying ad and na into hidden fields keeps them in the posted form.
            ad.Value = Request.Item("ad")
            na.Value = Request.Item("na")

            Dim SelvotoXML As ClassSelvoto
            SelvotoXML = New ClassSelvoto

            ' Storing the station number in Session("NumEs") limits BuscarUltimaVenta and
            ' BuscarVenta to that station's sales; the local branch never writes this key here.
            Session("NumEs") = Request.Item("na")

            'Leer el Permiso de Usuario
            Select Case SelvotoXML.PermisoRemoto(Application("Conexion"), Request.Item("ad"), 3)
                Case 0 'No se encontro el Permiso de Usuario
                    Response.Redirect(Application("PaginaError") & "?back=-1&err=0&ref=" & _
                    "Base Datos: " & Application("BD") & ", Servidor: " & Application("Servidor") & "&error=" & Err.Description)
                Case -1 'El Usuario No tiene Acceso
                    Session("mensaje1") = "Usuario no tiene Privilegios"
                    Session("mensaje2") = "Privilegio Denegado: Finalizar Venta Manual"
                    Session("mensaje3") = "Opcion: OpcionesRemoto No. 3"
                    Session("mensaje4") = ""
                    Response.Redirect("/centro/selvoto.asp?mensaje=1")
                    Exit Sub
                Case 1 'Tiene Acceso
                    CNumUsuario.Text = SelvotoXML.NumUsuario
                    LUsuario.Text = SelvotoXML.SobreNombre
                Case 2
                    Session("mensaje1") = "Usuario Suspendido"
                    Session("mensaje2") = "Pongase en Contacto con"
                    Session("mensaje3") = "el Administrador del Sistema"
                    Session("mensaje4") = ""
                    Response.Redirect("/centro/selvoto.asp?mensaje=1")
            End Select

            ' No separator is added, so with na=7 the label reads "USUARIO REMOTO7".
            LUsuarioRemoto.Text = "USUARIO REMOTO" & Session("NumEs").ToString
            Session("UR") = 1
        End If

        ' The setup below runs only on the first request, not on postbacks.
        If Not Page.IsPostBack Then
            ' Key presses in the folio, company search and description boxes call the client
            ' function submitbuscar with Button1, BtnBuscar and BtnAceptar respectively. This ties
            ' each box to the server step it feeds: BuscarVenta, BuscarEmpresas and the sale
            ' itself.
            CBusquedaNumMov.Attributes.Add("onkeypress", "javascript: submitbuscar('Button1');")
            ' Today's short date becomes the reference value of REFechaCaducidadMayor; the
            ' matching lower bound for REFechaCaducidadMenor is set from the user's record below.
            REFechaCaducidadMayor.ValueToCompare = FormatDateTime(Now, DateFormat.ShortDate)

            CBusqueda.Attributes.Add("onkeypress", "javascript: submitbuscar('BtnBuscar');")
            CDescripcion.Attributes.Add("onkeypress", "javascript: submitbuscar('BtnAceptar');")

            ' The last company search text is kept in Session, so the box is refilled when the
            ' page is opened again. An unset key is Nothing, which compares equal to "", so it is
            ' skipped.
            If Session("CBusqueda") <> "" Then
                CBusqueda.Text = Session("CBusqueda")
            End If

            Dim Consulta As String
            Dim CadenaConexion As String

            Dim Comando As SqlCommand = New SqlCommand
            Dim Reader As SQLDataReader
            Dim Conn As SqlConnection

            CadenaConexion = Application("Conexion")

            Try
                Conn = New SqlConnection(CadenaConexion)
                Conn.Open()
                Comando.Connection = Conn
            Catch
                Response.Redirect(Application("PaginaError") & "?back=-1&err=0&ref=" & _
                    "Base Datos: " & Application("BD") & ", Servidor: " & Application("Servidor") & "&error=" & Codificar.QuitarCambioDeLinea(Err.Description, ""))
            End Try

            Try 'Leer el Tiempo de Verificacion del ultimo Movimiento
                Consulta = "Select FechaCadMovs From TUsuarios Where NumUsuario = @NumUsuario"
                Comando.CommandText = Consulta
                Comando.Parameters.AddWithValue("@NumUsuario", CNumUsuario.Text)
                Reader = Comando.ExecuteReader
                ' Only the first row is read. If the user has no row, Reader.Item throws and the
                ' empty Catch leaves REFechaCaducidadMenor unset.
                Reader.Read()
                Dim FechaCadMovs As Date
                FechaCadMovs = Reader.Item("FechaCadMovs")
                Dim Minutos As Long
                ' FechaCadMovs stores a span of time as a date counted from the fixed base date in
                ' the code, and that span is subtracted from now. Example: a stored value 150
                ' minutes after the base gives Minutos = 150, so the lower bound is the current
                ' time minus 150 minutes.
                Minutos = DateDiff(DateInterval.Minute, CDate("28-01-1979"), FechaCadMovs)
                REFechaCaducidadMenor.ValueToCompare = Fechas.Fecha(DateAdd(DateInterval.Minute, -Minutos, Now))
            Catch

            Finally
                Reader.Close()
            End Try

            Try
                ' The label shows the Siglas of the first active centre the server returns
                ' (NumCentro above zero and not marked 'BORRADO.'). With no Order By, that row is
                ' whatever comes first, and an empty result leaves LCentro unchanged through the
                ' empty Catch.
                Consulta = "Select NumCentro, Siglas From TCentrosSelvoto Where NumCentro > 0 and Siglas <> 'BORRADO.'"
                Comando.CommandText = Consulta
                Reader = Comando.ExecuteReader
                Reader.Read()
                LCentro.Text = Reader.Item("Siglas")
                Reader.Close()
            Catch

            Finally
                ' Both queries share Conn, so closing it here in every outcome covers the first
                ' block too.
                Conn.Close()
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Loads the newest pending sale into the labels and into the values BtnAceptar_Click posts.
    ''' That is the row with NumVentaPorAutorizar = -1 and the highest NumVentaPendiente, limited to
    ''' Session("NumEs") when that is set. It also checks whether the station can be reached and
    ''' enables or disables BtnAceptar to match.
    ''' </summary>
    Protected Sub BuscarUltimaVenta()
        ' The button is re-enabled on every lookup so that an earlier failed station check does
        ' not keep the sale blocked.
        BtnAceptar.Enabled = True

        Dim Consulta As String
        Dim DirIPConexion As String
        Dim Opciones As String
        Dim Comando As SqlCommand = New SqlCommand
        Dim Conn As SqlConnection
        Dim Reader As SQLDataReader
        Dim CadenaConexion As String

        CadenaConexion = Application("Conexion")

        Try
            Conn = New SqlConnection(CadenaConexion)
            Conn.Open()
            Comando.Connection = Conn
        Catch
            Response.Redirect(Application("PaginaError") & "?back=-1&err=0&ref=" & _
                "Base Datos: " & Application("BD") & ", Servidor: " & Application("Servidor") & "&error=" & Err.Description)
        End Try
        ' All selection panels are hidden first, and PanelBusquedaEmpresa is shown again only once
        ' a sale is found, so the company step cannot start without a loaded sale.
        PanelAutomatico.Visible = True
        PanelBusquedaEmpresa.Visible = False
        PanelMovimiento.Visible = False
        PanelEmpresa.Visible = False
        DatosEmpresa.Visible = False
        Try
            ' An unset key returns Nothing, which VB treats as "" here, so the query covers every
            ' station.
            If Session("NumEs") = "" Then
                Consulta = "SELECT Top 1 CodAut, Producto, FechaMov, Volumen, Precio, Monto, NumEs, NumPosCarga, " & _
                           "RazonSocial, DirIPConexion=(Select DirIPConexion From TEstaciones Where NumEs = TVentasPendientes.NumEs), " & _
                           "Opciones=(Select Opciones From TEstaciones Where NumEs = TVentasPendientes.NumEs), " & _
                           "DescProducto=(Select Descripcion From TProductos Where Producto = TVentasPendientes.Producto) " & _
                           "FROM TVentasPendientes " & _
                           "Where NumVentaPorAutorizar = -1 " & _
                           "Order By NumVentaPendiente desc"
            Else
                Consulta = "SELECT Top 1 CodAut, Producto, FechaMov, Volumen, Precio, Monto, NumEs, NumPosCarga, " & _
                            "RazonSocial, DirIPConexion=(Select DirIPConexion From TEstaciones Where NumEs = TVentasPendientes.NumEs), " & _
                            "Opciones=(Select Opciones From TEstaciones Where NumEs = TVentasPendientes.NumEs), " & _
                            "DescProducto=(Select Descripcion From TProductos Where Producto = TVentasPendientes.Producto) " & _
                            "FROM TVentasPendientes " & _
                            "Where NumVentaPorAutorizar = -1 and NumEs = @NumEs " & _
                            "Order By NumVentaPendiente desc"
                Comando.Parameters.AddWithValue("@NumEs", Session("NumEs").ToString)
            End If


            Comando.CommandText = Consulta
            Reader = Comando.ExecuteReader
            ' With no matching row, Read returns False and the first Reader.Item throws, which
            ' jumps to the Catch that marks the fields NO ENCONTRADO.
            Reader.Read()
            LFolio.Text = Reader.Item("CodAut")
            ' Copying CodAut into the folio box lets Button1 reload this same sale by folio later.
            CBusquedaNumMov.Text = Reader.Item("CodAut")
            LNumEs.Text = Reader.Item("NumEs")
            LProducto.Text = Reader.Item("DescProducto")
            LDescripcion.Text = Reader.Item("RazonSocial")
            LFecha.Text = Fechas.FechaHora(Reader.Item("FechaMov"))
            LVolumen.Text = FormatNumber(Reader.Item("Volumen"), 2)
            LPrecio.Text = FormatCurrency(Reader.Item("Precio"), 2)
            LMonto.Text = FormatCurrency(Reader.Item("Monto"), 2)
            CDirIPConexion.Text = Reader.Item("DirIPConexion")
            ' The station's Opciones is read as positional flags: the first character turns on the
            ' reachability check and the remote notice, and the second turns on ticket printing.
            ' Example: "10" runs the check but hides chkImprimirTicket, while "01" skips the check
            ' and, through the Else below, also hides the checkbox and clears the address.
            Opciones = Mid(Reader.Item("Opciones"), 2, 1)
            DirIPConexion = Left(Reader.Item("Opciones"), 1)
            ' CMonto keeps the amount as plain text rounded to two decimals, unlike the
            ' currency-formatted LMonto, because it is passed as @Monto to VentaManualTicket.
            ' Example: 123.456 becomes 123.46.
            CMonto.Text = Math.Round(Reader.Item("Monto"), 2)

            ' The sale's date and time are split into CFecha and CHora so BtnAceptar_Click can
            ' rebuild the movement date from them.
            CFecha.Value = FormatDateTime(Reader.Item("FechaMov"), DateFormat.ShortDate)
            CHora.Text = Fechas.Hora4(FormatDateTime(Reader.Item("FechaMov"), DateFormat.ShortTime))

            If Opciones <> "1" Then
                chkImprimirTicket.Visible = False
            Else
                chkImprimirTicket.Visible = True
            End If

            ' VB's And does not short-circuit, so CInt runs even when the flag is off. A station
            ' number of 0 or less skips the check just as a "0" flag does.
            If CInt(LNumEs.Text) > 0 And DirIPConexion = "1" Then
                Dim URL As String
                Dim Resultado As String
                ' The station is asked through its verificar_estacion.aspx page with its own
                ' number. Only a reply equal to OK, ignoring case, counts as reachable; any other
                ' reply disables BtnAceptar so the sale cannot be applied.
                URL = "http://" & CDirIPConexion.Text.Trim & "/radecred/verificar_estacion.aspx?NumEs=" & LNumEs.Text.Trim
                Resultado = Codificar.StringGetWebPage(URL, 1000)
                If UCase(Resultado) = "OK" Then
                    LConn1.Text = "Conn OK"
                    LConn1.ForeColor = System.Drawing.Color.Green
                Else
                    LConn1.Text = "Conn Error"
                    LConn1.ForeColor = System.Drawing.Color.Red
                    BtnAceptar.Enabled = False
                End If
            Else
                ' An empty address is what tells BtnAceptar_Click to skip the station notice and
                ' commit at once.
                CDirIPConexion.Text = ""
                chkImprimirTicket.Visible = False
            End If
            PanelBusquedaEmpresa.Visible = True
            ' Focus moves to the company search box, the next step of the flow.
            Javascript.SetFocusControl("CBusqueda", Page)
        Catch
            LFolio.Text = "NO ENCONTRADO"
            LProducto.Text = "NO ENCONTRADO"
            LFecha.Text = "NO ENCONTRADO"
            LVolumen.Text = "NO ENCONTRADO"
            LPrecio.Text = "NO ENCONTRADO"
            LMonto.Text = "NO ENCONTRADO"
            LNumEs.Text = ""
            LConn1.Text = ""
            LDescripcion.Text = "NO ENCONTRADO"
            ' The error text and the query are shown in Titulo to show why no sale was loaded.
            Titulo.Text = Err.Description & Consulta
        Finally
            If Not Reader Is Nothing Then Reader.Close()
            Conn.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Finds the sale by its CodAut folio given in NumMov, limited to Session("NumEs") when that is
    ''' set, and fills the same controls as BuscarUltimaVenta.
    ''' </summary>
    Protected Sub BuscarVenta(ByVal NumMov As String)
        BtnAceptar.Enabled = True

        Dim Consulta As String
        Dim DirIPConexion As String
        Dim Opciones As String
        Dim Comando As SqlCommand = New SqlCommand
        Dim Conn As SqlConnection
        Dim Reader As SQLDataReader
        Dim CadenaConexion As String

        CadenaConexion = Application("Conexion")

        Try
            Conn = New SqlConnection(CadenaConexion)
            Conn.Open()
            Comando.Connection = Conn
        Catch
            Response.Redirect(Application("PaginaError") & "?back=-1&err=0&ref=" & _
                "Base Datos: " & Application("BD") & ", Servidor: " & Application("Servidor") & "&error=" & Err.Description)
        End Try
        PanelAutomatico.Visible = True
        PanelBusquedaEmpresa.Visible = False
        PanelMovimiento.Visible = False
        PanelEmpresa.Visible = False
        DatosEmpresa.Visible = False
        Try
            If Session("NumEs") = "" Then
                ' With no Top or Order By, if several rows share the folio, only the first one
                ' returned is read.
                Consulta = "SELECT       CodAut, Producto, FechaMov, Volumen, Precio, Monto, NumEs, NumPosCarga, " & _
                        "RazonSocial, DirIPConexion=(Select DirIPConexion From TEstaciones Where NumEs = TVentasPendientes.NumEs), " & _
                        "Opciones=(Select Opciones From TEstaciones Where NumEs = TVentasPendientes.NumEs), " & _
                        "DescProducto=(Select Descripcion From TProductos Where Producto = TVentasPendientes.Producto) " & _
                        "FROM TVentasPendientes Where CodAut = @NumMov"
                Comando.Parameters.AddWithValue("@NumMov", NumMov)
            Else
                Consulta = "SELECT       CodAut, Producto, FechaMov, Volumen, Precio, Monto, NumEs, NumPosCarga, " & _
                            "RazonSocial, DirIPConexion=(Select DirIPConexion From TEstaciones Where NumEs = TVentasPendientes.NumEs), " & _
                            "Opciones=(Select Opciones From TEstaciones Where NumEs = TVentasPendientes.NumEs), " & _
                            "DescProducto=(Select Descripcion From TProductos Where Producto = TVentasPendientes.Producto) " & _
                            "FROM TVentasPendientes " & _
                            "Where CodAut = @NumMov and NumEs = @NumEs"
                Comando.Parameters.AddWithValue("@NumMov", NumMov)
                Comando.Parameters.AddWithValue("@NumEs", Session("NumEs").ToString)
            End If


            Comando.CommandText = Consulta
            Reader = Comando.ExecuteReader
            Reader.Read()
            LFolio.Text = Reader.Item("CodAut")
            LNumEs.Text = Reader.Item("NumEs")
            LProducto.Text = Reader.Item("DescProducto")
            LDescripcion.Text = Reader.Item("RazonSocial")
            LFecha.Text = Fechas.FechaHora(Reader.Item("FechaMov"))
            LVolumen.Text = FormatNumber(Reader.Item("Volumen"), 2)
            LPrecio.Text = FormatCurrency(Reader.Item("Precio"), 2)
            LMonto.Text = FormatCurrency(Reader.Item("Monto"), 2)
            CDirIPConexion.Text = Reader.Item("DirIPConexion")
            Opciones = Mid(Reader.Item("Opciones"), 2, 1)
            DirIPConexion = Left(Reader.Item("Opciones"), 1)
            CMonto.Text = Math.Round(Reader.Item("Monto"), 2)

            CFecha.Value = FormatDateTime(Reader.Item("FechaMov"), DateFormat.ShortDate)
            CHora.Text = Fechas.Hora4(FormatDateTime(Reader.Item("FechaMov"), DateFormat.ShortTime))

            ' Unlike BuscarUltimaVenta, this never makes chkImprimirTicket visible; when the flag
            ' is "1" the checkbox keeps whatever visibility it already had.
            If Opciones <> "1" Then
                chkImprimirTicket.Visible = False
            End If

            If CInt(LNumEs.Text) > 0 And DirIPConexion = "1" Then
                Dim URL As String
                Dim Resultado As String
                URL = "http://" & CDirIPConexion.Text.Trim & "/radecred/verificar_estacion.aspx?NumEs=" & LNumEs.Text.Trim
                Resultado = Codificar.StringGetWebPage(URL, 1000)
                If UCase(Resultado) = "OK" Then
                    LConn1.Text = "Conn OK"
                    LConn1.ForeColor = System.Drawing.Color.Green
                Else
                    LConn1.Text = "Conn Error"
                    LConn1.ForeColor = System.Drawing.Color.Red
                    BtnAceptar.Enabled = False
                End If
            Else
                CDirIPConexion.Text = ""
                chkImprimirTicket.Visible = False
            End If
            PanelBusquedaEmpresa.Visible = True
            Javascript.SetFocusControl("CBusqueda", Page)
        Catch
            ' This Catch leaves Titulo untouched, so no error text is shown here.
            LFolio.Text = "NO ENCONTRADO"
            LProducto.Text = "NO ENCONTRADO"
            LFecha.Text = "NO ENCONTRADO"
            LVolumen.Text = "NO ENCONTRADO"
            LPrecio.Text = "NO ENCONTRADO"
            LMonto.Text = "NO ENCONTRADO"
            LNumEs.Text = ""
            LConn1.Text = ""
            LDescripcion.Text = "NO ENCONTRADO"
        Finally
            ' Reader is tested for Nothing because the lookup can fail before ExecuteReader
            ' returns.
            If Not Reader Is Nothing Then Reader.Close()
            Conn.Close()
        End Try
    End Sub

    Private Sub BtnBuscar_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BtnBuscar.Click
        ' DoDataBind reads the search term from Session rather than from the text box, so the term
        ' is saved first; BuscarEmpresas saves it again.
        Session("CBusqueda") = CBusqueda.Text

        BuscarEmpresas()
    End Sub

    ''' <summary>
    ''' Binds the company grid and then preselects its first row. The labels read cells 0, 2, 3 and
    ''' 7 by position, so the grid's column order must match. With an empty grid, Items(0) throws
    ''' and the Catch hides the company and movement panels.
    ''' </summary>
    Protected Sub BuscarEmpresas()
        Session("CBusqueda") = CBusqueda.Text
        DoDataBind()
        Try
            CNumEmpresa.Text = DatosEmpresa.Items(0).Cells(0).Text
            LSiglas.Text = DatosEmpresa.Items(0).Cells(2).Text
            LRazonSocial.Text = DatosEmpresa.Items(0).Cells(3).Text
            LEstadoOperEmp.Text = DatosEmpresa.Items(0).Cells(7).Text
            PanelEmpresa.Visible = True
            PanelEmpresas.Visible = True
            PanelMovimiento.Visible = True
            Javascript.SetFocusControl("CDescripcion", Page)
        Catch
            PanelEmpresa.Visible = False
            PanelEmpresas.Visible = False
            PanelMovimiento.Visible = False
            Mensaje.alert("No se Encontro Ninguna Empresa")
        End Try
    End Sub

    ''' <summary>
    ''' Fills the company grid with at most three matches, plus the department, conductor and
    ''' vehicle lists of the first company. One connection, one adapter and one DataSet serve all
    ''' four queries, and each query adds its own table to the DataSet.
    ''' </summary>
    Protected Sub DoDataBind()
        Dim Dataset As DataSet
        Dim CadenaConexion As String
        Dim Adaptador As SqlDataAdapter
        Dim Conn As SqlConnection
        Dim Consulta As String

        CadenaConexion = Application("Conexion")
        Try
            Conn = New SqlConnection(CadenaConexion)
            Conn.Open()
        Catch
            Response.Redirect(Application("PaginaError") & "?back=-1&err=0&ref=" & _
                "Base Datos: " & Application("BD") & ", Servidor: " & Application("Servidor") & "&error=" & Codificar.QuitarCambioDeLinea(Err.Description, ""))
        End Try
        Try
            ' The term is matched anywhere in RazonSocial, Siglas or RFC, for example "GAS" inside
            ' any of them. Only companies of type 1 or 2 that have at least one department and are
            ' not marked 'BORRADO.' qualify, sorted by RazonSocial. An empty term matches every
            ' qualifying company, still capped at three.
            Consulta = "Select Top 3 NumEmpresa, Siglas, RazonSocial, RFC, Round(Saldo,2) as Saldo, EstadoOper, EstadoOperEmp=(Select Descripcion From TTEstadoOper Where EstadoOper = TEmpresas.EstadoOper) " & _
                        "From TEmpresas " & _
                        "Where TipoEmpresa in (1,2) and NumEmpresa > 0 and (Select Count(*) From TDeptos Where NumEmpresa = TEmpresas.NumEmpresa) > 0 and RazonSocial <> 'BORRADO.' and " & _
                        "(RazonSocial Like '%' + @Busqueda + '%' or Siglas Like '%' + @Busqueda + '%' or RFC Like '%' + @Busqueda + '%') " & _
                        "Order By RazonSocial"

            Adaptador = New SqlDataAdapter(Consulta, Conn)
            Adaptador.SelectCommand.Parameters.AddWithValue("@Busqueda", Convert.ToString(Session("CBusqueda")))
            Dataset = New DataSet()
            Adaptador.Fill(Dataset, "TEmpresas")
            DatosEmpresa.DataSource = Dataset.Tables("TEmpresas").DefaultView
            DatosEmpresa.DataBind()
            DatosEmpresa.Visible = True

            Dim Cont As Integer
            For Cont = 0 To DatosEmpresa.Items.Count - 1
                ' Rows whose second cell reads "0" are painted red on white to set them apart.
                If DatosEmpresa.Items(Cont).Cells(1).Text = "0" Then
                    DatosEmpresa.Items(Cont).BackColor = Drawing.Color.Red
                    DatosEmpresa.Items(Cont).ForeColor = Drawing.Color.White
                End If
            Next
        Catch
            Response.Redirect(Application("PaginaError") & "?back=-2&err=-1&error=" & Codificar.QuitarCambioDeLinea(Err.Description, Consulta))
        End Try

        ' Only the first company's lists are loaded here; picking another row runs
        ' DatosEmpresa_ItemCommand, which reloads them.
        If DatosEmpresa.Items.Count > 0 Then
            Try 'Leer Departamentos
                Consulta = "Select NumDepto, Descripcion From TDeptos Where NumEmpresa = @NumEmpresa"
                Adaptador.SelectCommand.CommandText = Consulta
                ' The parameters must be cleared because the adapter's command still carries
                ' @Busqueda from the company query.
                Adaptador.SelectCommand.Parameters.Clear()
                Adaptador.SelectCommand.Parameters.AddWithValue("@NumEmpresa", DatosEmpresa.Items(0).Cells(0).Text)
                Adaptador.Fill(Dataset, "TDeptos")
                CNumDepto.DataTextField = "Descripcion"
                CNumDepto.DataValueField = "NumDepto"
                CNumDepto.DataSource = Dataset.Tables("TDeptos").DefaultView
                CNumDepto.DataBind()
            Catch
                Response.Redirect(Application("PaginaError") & "?back=-2&err=1009&error=" & Codificar.QuitarCambioDeLinea(Err.Description, Consulta))
            End Try
            Try 'Leer Conductores
                ' The 0 in both IN lists also brings in conductors stored with company or
                ' department 0, so those shared entries appear for every company.
                Consulta = "Select NumConductor, SobreNombre From TConductores Where NumEmpresa in (@NumEmpresa,0) and NumDepto in (@NumDepto,0) Order By SobreNombre"
                Adaptador.SelectCommand.CommandText = Consulta
                Adaptador.SelectCommand.Parameters.Clear()
                Adaptador.SelectCommand.Parameters.AddWithValue("@NumEmpresa", DatosEmpresa.Items(0).Cells(0).Text)
                ' The company filter requires at least one department, so the freshly bound list
                ' has a first item, and it is the selected one.
                Adaptador.SelectCommand.Parameters.AddWithValue("@NumDepto", CNumDepto.SelectedItem.Value.ToString)
                Adaptador.Fill(Dataset, "TConductores")
                CNumConductor.DataTextField = "SobreNombre"
                CNumConductor.DataValueField = "NumConductor"
                CNumConductor.DataSource = Dataset.Tables("TConductores").DefaultView
                CNumConductor.DataBind()
            Catch
                Response.Redirect(Application("PaginaError") & "?back=-2&err=-1&error=" & Codificar.QuitarCambioDeLinea(Err.Description, Consulta))
            End Try
            Try 'Leer Vehiculos
                Consulta = "Select NumVehiculo, Placas From TVehiculos Where NumEmpresa in (@NumEmpresa,0) and NumDepto in (@NumDepto,0) Order By Placas"
                Adaptador.SelectCommand.CommandText = Consulta
                Adaptador.SelectCommand.Parameters.Clear()
                Adaptador.SelectCommand.Parameters.AddWithValue("@NumEmpresa", DatosEmpresa.Items(0).Cells(0).Text)
                Adaptador.SelectCommand.Parameters.AddWithValue("@NumDepto", CNumDepto.Items(0).Value.ToString)
                Adaptador.Fill(Dataset, "TVehiculos")
                CNumVehiculo.DataTextField = "Placas"
                CNumVehiculo.DataValueField = "NumVehiculo"
                CNumVehiculo.DataSource = Dataset.Tables("TVehiculos").DefaultView
                CNumVehiculo.DataBind()
            Catch
                Response.Redirect(Application("PaginaError") & "?back=-2&err=-1&error=" & Codificar.QuitarCambioDeLinea(Err.Description, Consulta))
            Finally
                ' Conn is closed here after the vehicle query; the Else branch closes it when no
                ' company was found.
                Conn.Close()
            End Try
        Else
            Conn.Close()
            Mensaje.alert("No se Encontro Ninguna Empresa")
        End If
    End Sub

    ''' <summary>
    ''' Runs when a command in a grid row fires. It reloads departments, conductors and vehicles for
    ''' the company in that row's first cell, binding straight from readers. If that cell is above
    ''' "0", that company becomes the selected one.
    ''' </summary>
    Private Sub DatosEmpresa_ItemCommand(ByVal source As Object, ByVal e As System.Web.UI.WebControls.DataGridCommandEventArgs) Handles DatosEmpresa.ItemCommand
        Dim CadenaConexion As String
        Dim Conn As SqlConnection
        Dim Consulta As String
        Dim Comando As SqlCommand = New SqlCommand
        Dim Reader As SQLDataReader

        CadenaConexion = Application("Conexion")
        Try

            Conn = New SqlConnection(CadenaConexion)
            Conn.Open()
            Comando.Connection = Conn
        Catch
            Response.Redirect(Application("PaginaError") & "?back=-1&err=0&ref=" & _
                "Base Datos: " & Application("BD") & ", Servidor: " & Application("Servidor") & "&error=" & Codificar.QuitarCambioDeLinea(Err.Description, ""))
        End Try

        Try 'Leer Departamentos
            Consulta = "Select NumDepto, Descripcion From TDeptos Where NumEmpresa = @NumEmpresa"
            Comando.CommandText = Consulta
            Comando.Parameters.Clear()
            Comando.Parameters.AddWithValue("@NumEmpresa", e.Item.Cells(0).Text)
            Reader = Comando.ExecuteReader
            CNumDepto.DataTextField = "Descripcion"
            CNumDepto.DataValueField = "NumDepto"
            ' Binding from the open reader consumes it, and it is closed before the next
            ' ExecuteReader because a connection allows only one open reader at a time unless
            ' multiple active result sets are enabled.
            CNumDepto.DataSource = Reader
            CNumDepto.DataBind()
            Reader.Close()
        Catch
            Response.Redirect(Application("PaginaError") & "?back=-2&err=-1&error=" & Codificar.QuitarCambioDeLinea(Err.Description, Consulta))
        End Try
        Try 'Leer Conductores
            Consulta = "Select NumConductor, SobreNombre From TConductores Where NumEmpresa in (@NumEmpresa,0) and NumDepto in (@NumDepto,0) Order By SobreNombre"
            Comando.CommandText = Consulta
            Comando.Parameters.Clear()
            Comando.Parameters.AddWithValue("@NumEmpresa", e.Item.Cells(0).Text)
            Comando.Parameters.AddWithValue("@NumDepto", CNumDepto.SelectedItem.Value.ToString)
            Reader = Comando.ExecuteReader
            CNumConductor.DataTextField = "SobreNombre"
            CNumConductor.DataValueField = "NumConductor"
            CNumConductor.DataSource = Reader
            CNumConductor.DataBind()
            Reader.Close()
        Catch
            Response.Redirect(Application("PaginaError") & "?back=-2&err=-1&error=" & Codificar.QuitarCambioDeLinea(Err.Description, Consulta))
        End Try
        Try 'Leer Vehiculos
            Consulta = "Select NumVehiculo, Placas From TVehiculos Where NumEmpresa in (@NumEmpresa,0) and NumDepto in (@NumDepto,0) Order By Placas"
            Comando.CommandText = Consulta
            Comando.Parameters.Clear()
            Comando.Parameters.AddWithValue("@NumEmpresa", e.Item.Cells(0).Text)
            Comando.Parameters.AddWithValue("@NumDepto", CNumDepto.Items(0).Value.ToString)
            Reader = Comando.ExecuteReader
            CNumVehiculo.DataTextField = "Placas"
            CNumVehiculo.DataValueField = "NumVehiculo"
            CNumVehiculo.DataSource = Reader
            CNumVehiculo.DataBind()
            Reader.Close()
        Catch
            Response.Redirect(Application("PaginaError") & "?back=-2&err=-1&error=" & Codificar.QuitarCambioDeLinea(Err.Description, Consulta))
        Finally
            Conn.Close()
        End Try
        ' This is a string comparison, not a numeric one: "0" fails while text such as "5" or "12"
        ' passes. CNumEmpresa and the labels set here feed the sale in BtnAceptar_Click.
        If e.Item.Cells(0).Text > "0" Then
            CNumEmpresa.Text = e.Item.Cells(0).Text
            LRazonSocial.Text = e.Item.Cells(3).Text
            LSiglas.Text = e.Item.Cells(2).Text
            LEstadoOperEmp.Text = e.Item.Cells(7).Text
            Javascript.SetFocusControl("CDescripcion", Page)
        End If
    End Sub

    ''' <summary>
    ''' Applies the loaded sale to the chosen company: runs VentaManualTicket in a transaction,
    ''' reads the new identity as FolioCR, and sends it to the station when the sale has a station
    ''' address. It commits only if that call answers OK, can then ask the station to print the
    ''' ticket, and finally shows the outcome and hides the work panels.
    ''' </summary>
    Private Sub BtnAceptar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnAceptar.Click
        Dim Consulta As String
        Dim CadenaConexion As String
        Dim Conn As SqlConnection
        Dim Comando As SqlCommand = New SqlCommand
        Dim Reader As SQLDataReader
        Dim CtaCte As Integer
        Dim CtaBco As Integer
        Dim CtaCHK As Integer

        Dim FechaMov As String
        Dim Resultado As Boolean
        Dim URL As String
        Dim FolioCR As Integer
        Dim Transaccion As SqlTransaction
        Dim Informacion2 As String

        CadenaConexion = Application("Conexion")
        ' The selected department, conductor and vehicle values go to @CtaCte, @CtaBco and
        ' @CtaCHK. Each is converted to Integer, so an empty list (SelectedItem Nothing) throws
        ' before any connection opens.
        CtaCte = CNumDepto.SelectedItem.Value
        CtaBco = CNumConductor.SelectedItem.Value
        CtaCHK = CNumVehiculo.SelectedItem.Value

        ''''''''''''''''''''''''''''''''''''''''''''''''''
        ''' Inicia Transaccion
        Try
            Conn = New SqlConnection(CadenaConexion)
            Conn.Open()
            Transaccion = Conn.BeginTransaction
            Comando.Connection = Conn
            Comando.Transaction = Transaccion
        Catch
            Response.Redirect(Application("PaginaError") & "?back=-1&err=0&ref=" & _
                "Base Datos: " & Application("BD") & ", Servidor: " & Application("Servidor") & "&error=" & Codificar.QuitarCambioDeLinea(Err.Description, ""))
        End Try
        ' Rebuilds the movement date from the short date and the first and last two characters of
        ' CHora. Example: a CHora of "0915" gives the time "09:15".
        FechaMov = CFecha.Value & " " & Left(CHora.Text, 2) & ":" & Right(CHora.Text, 2)

        Try 'Aplicar Movimiento
            ' Set DateFormat dmy makes SQL Server read date text in this batch day first when
            ' FechaMov is converted.
            Consulta = "Set DateFormat dmy " & _
                        "Exec VentaManualTicket " & _
                        "@Folio, @NumEmpresa, @CtaCte, @CtaBco, @CtaCHK, " & _
                        "@NumUsuario, @FechaMov, @Descripcion, " & _
                         "@Monto"

            Comando.CommandText = Consulta
            Comando.Parameters.AddWithValue("@Folio", LFolio.Text)
            Comando.Parameters.AddWithValue("@NumEmpresa", CNumEmpresa.Text)
            Comando.Parameters.AddWithValue("@CtaCte", CtaCte)
            Comando.Parameters.AddWithValue("@CtaBco", CtaBco)
            Comando.Parameters.AddWithValue("@CtaCHK", CtaCHK)
            Comando.Parameters.AddWithValue("@NumUsuario", CNumUsuario.Text)
            Comando.Parameters.AddWithValue("@FechaMov", FechaMov)
            Comando.Parameters.AddWithValue("@Descripcion", CDescripcion.Text)
            Comando.Parameters.AddWithValue("@Monto", CMonto.Text)
            Comando.ExecuteNonQuery()
        Catch

            ' Rolling back before the redirect leaves no partial movement behind.
            Transaccion.Rollback()
            Response.Redirect(Application("PaginaError") & "?back=-1&err=923&error=" & Codificar.QuitarCambioDeLinea(Err.Description, Consulta))
        End Try

        ' @@IDENTITY returns the last identity value created in this connection's session,
        ' including inside the procedure, and it runs in the same transaction. The value becomes
        ' FolioCR, the folio sent to the station and shown to the user.
        Comando.CommandText = "Select @@IDENTITY as ident"
        Reader = Comando.ExecuteReader
        Reader.Read()
        FolioCR = Reader.Item("ident")
        Reader.Close()

        ' With no station address the sale is committed without a remote call; otherwise only an
        ' OK reply, ignoring case, keeps Resultado true.
        Resultado = True
        If CDirIPConexion.Text.Trim <> "" Then
            If chkImprimirTicket.Checked Then
                ' The station's actualizar_folio_CR.aspx receives the new FolioCR, the pending
                ' sale's folio, and Imprimir=1 or 0 according to the checkbox.
                URL = "http://" & CDirIPConexion.Text.Trim & "/radecred/gasolinera/operacion/ventascombustibles/actualizar_folio_CR.aspx?FolioCR=" & FolioCR.ToString & "&NumMov=" & LFolio.Text & "&Imprimir=1"
            Else
                URL = "http://" & CDirIPConexion.Text.Trim & "/radecred/gasolinera/operacion/ventascombustibles/actualizar_folio_CR.aspx?FolioCR=" & FolioCR.ToString & "&NumMov=" & LFolio.Text & "&Imprimir=0"
            End If
            Informacion2 = Codificar.StringGetWebPage(URL, 3000)
            If UCase(Informacion2) = "OK" Then

            Else
                Resultado = False
            End If
        End If

        ' The transaction stays open during the station call, so a station that fails or does not
        ' answer OK leaves the database unchanged.
        If Resultado Then
            Try
                Transaccion.Commit()
                Session("UltimoMovimiento") = "Venta Manual: " & LRazonSocial.Text & ", Monto:" & CMonto.Text & ", Folio:" & FolioCR.ToString
            Catch
                Transaccion.Rollback()
                Response.Redirect(Application("PaginaError") & "?back=-1&err=501&error=" & Codificar.QuitarCambioDeLinea(Err.Description, Consulta))
            Finally
                Conn.Close()
            End Try
        Else
            Try
                Transaccion.Rollback()
                ' The station's reply is appended so the operator sees why the sale was not
                ' applied.
                Session("UltimoMovimiento") = "Error Venta Manual, " & Informacion2
            Catch
                Transaccion.Rollback()
                Response.Redirect(Application("PaginaError") & "?back=-1&err=501&error=" & Codificar.QuitarCambioDeLinea(Err.Description, Consulta))
            Finally
                Conn.Close()
            End Try
        End If

        ' Printing is asked for only after a successful commit, and a non-OK reply is appended to
        ' the message without undoing the committed sale.
        If Resultado And chkImprimirTicket.Checked And CDirIPConexion.Text.Trim <> "" Then
            URL = "http://" & CDirIPConexion.Text.Trim & "/radecred/gasolinera/operacion/ventascombustibles/imprimir_ticket_CR.aspx?FolioCR=" & FolioCR.ToString & "&NumMov=" & LFolio.Text & "&Imprimir=1"
            Informacion2 = Codificar.StringGetWebPage(URL, 3000)
            If UCase(Informacion2) = "OK" Then

            Else
                Session("UltimoMovimiento") = Session("UltimoMovimiento") & Informacion2
            End If
        End If

        PanelInfo.Visible = True
        LInfo.Text = Session("UltimoMovimiento")
        Avance.Value = "1"
        Session("FechaFacturacion") = CFecha.Value
        Session("HoraFacturacion") = CHora.Text

        ' Whatever the outcome, the description box is reset to "Venta Ticket" and every work
        ' panel is hidden, so the next sale starts from a new lookup.
        CDescripcion.Text = "Venta Ticket"

        PanelEmpresa.Visible = False
        PanelEmpresas.Visible = False
        PanelMovimiento.Visible = False
        PanelBusquedaEmpresa.Visible = False
        PanelAutomatico.Visible = False
    End Sub

    ''' <summary>
    ''' Hides the previous result message, then loads a sale by the folio typed in CBusquedaNumMov.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        PanelInfo.Visible = False
        BuscarVenta(CBusquedaNumMov.Text)
    End Sub

    Private Sub BtnUltimaVenta_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnUltimaVenta.Click
        ' Hides the previous result message before loading the newest pending sale.
        PanelInfo.Visible = False
        BuscarUltimaVenta()
    End Sub

    ''' <summary>
    ''' When the department changes, reloads conductors and vehicles for CNumEmpresa and the new
    ''' department, including the shared entries stored with 0. The department list itself stays as
    ''' it was.
    ''' </summary>
    Private Sub CNumDepto_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CNumDepto.SelectedIndexChanged
        Dim CadenaConexion As String
        Dim Comando As SqlCommand = New SqlCommand
        Dim Conn As SqlConnection
        Dim Reader As SQLDataReader
        Dim Consulta As String
        CadenaConexion = Application("Conexion")
        Try
            Conn = New SqlConnection(CadenaConexion)
            Conn.Open()
            Comando.Connection = Conn
        Catch
            Response.Redirect(Application("PaginaError") & "?back=-1&err=0&ref=" & _
                "Base Datos: " & Application("BD") & ", Servidor: " & Application("Servidor") & "&error=" & Err.Description)
        End Try

        Try 'Leer Conductores
            Consulta = "Select NumConductor, SobreNombre From TConductores " & _
                       "Where NumEmpresa in (@NumEmpresa,0) and NumDepto in (@NumDepto,0) " & _
                       "Order By SobreNombre"
            Comando.CommandText = Consulta
            Comando.Parameters.Clear()
            Comando.Parameters.AddWithValue("@NumEmpresa", CNumEmpresa.Text)
            Comando.Parameters.AddWithValue("@NumDepto", CNumDepto.SelectedItem.Value.ToString)
            Reader = Comando.ExecuteReader
            CNumConductor.DataTextField = "SobreNombre"
            CNumConductor.DataValueField = "NumConductor"
            CNumConductor.DataSource = Reader
            CNumConductor.DataBind()
            Reader.Close()
        Catch
            Response.Redirect(Application("PaginaError") & "?back=-2&err=-1&error=" & Err.Description & "&sql=" & Consulta)
        End Try

        Try 'Leer Vehiculos
            Consulta = "Select NumVehiculo, Placas From TVehiculos Where NumEmpresa in (@NumEmpresa,0) and NumDepto in (@NumDepto,0) Order By Placas"
            Comando.CommandText = Consulta
            Comando.Parameters.Clear()
            Comando.Parameters.AddWithValue("@NumEmpresa", CNumEmpresa.Text)
            ' Here the vehicle list follows the selected department, whereas DoDataBind and
            ' DatosEmpresa_ItemCommand use the first department.
            Comando.Parameters.AddWithValue("@NumDepto", CNumDepto.SelectedItem.Value.ToString)
            Reader = Comando.ExecuteReader
            CNumVehiculo.DataTextField = "Placas"
            CNumVehiculo.DataValueField = "NumVehiculo"
            CNumVehiculo.DataSource = Reader
            CNumVehiculo.DataBind()
            Reader.Close()
        Catch
            Response.Redirect(Application("PaginaError") & "?back=-2&err=-1&error=" & Err.Description & "&sql=" & Consulta)
        Finally
            Conn.Close()
        End Try
    End Sub
End Class
