Imports System.Data.SqlClient

''' <summary>
''' Web Forms page for cancelling movements stored in TMovs. The user finds a movement by folio, or
''' by company and time range, and BuscarNota previews how cancelling it would change one or two
''' balances. BtnCancelarNota_Click then runs the reversing SQL in one transaction, and for some
''' sales it also notifies the station's web server. State between postbacks lives in hidden labels
''' and text boxes (CTipoMov, CNumEmpresa, CNumEmpresa2, BanderaEmpresa, LMonto1, LConn1, and
''' others). This means BuscarNota must fill them in an earlier request before the cancel button is
''' used.
''' </summary>
Public Class cancelar_movimientos
    Inherits System.Web.UI.Page

    'El Diseñador de Web Forms requiere esta llamada.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()

    End Sub

    Private Sub Page_Init(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Init
        'CODEGEN: El Diseñador de Web Forms requiere esta llamada de método
        'No la modifique con el editor de código.
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Runs on every request, postbacks included, before any button handler, so the identity,
    ''' permission and centre checks guard every action. Response.Redirect(url) ends the request, so
    ''' nothing after a redirect runs.
    ''' </summary>
    Private Sub Page_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        '¿Está autentificado el usuario?
        Try
            ' Stores in session a value derived from the client's remote address.
            Session("CadenaLID") = Identificador.ObtenerCadenaLID(Request.ServerVariables("REMOTE_ADDR"))

            ' Computes the validation identifier from the connection string, the session ID, the
            ' previous session value and the posted idenvalidar2 field. It then copies the result
            ' into the idenvalidar control so the page carries it forward.
            Session("idenvalidar") = Identificador.ObtenerIdentificador(Application("Conexion"), Session("IDSession"), _
    Session("idenvalidar"), Request("idenvalidar2"), 1)
            idenvalidar.Value = Session("idenvalidar")
        Catch
            ' Any failure in identification sends the user to the configured error page with code
            ' 1100, passing the error text through QuitarCambioDeLinea.
            Response.Redirect(Application("PaginaError") + "?back=-1&err=1100&error=" + Codificar.QuitarCambioDeLinea(Err.Description, ""))
        End Try

        'identificador del adaptador
        Try
            ' The workstation identifier is simply the session ID; it is the key used below to
            ' look up the centre in TEstacionesTrabajo.
            Session("adaptador") = Session("IDSession")
            adaptador.Value = Session("adaptador")
        Catch
            Response.Redirect(Application("PaginaError") + "?back=-1&err=1100&error=" + Codificar.QuitarCambioDeLinea(Err.Description, ""))
        End Try

        Dim Cmd As New System.Data.SqlClient.SqlCommand
        Dim Sql As String
        Dim Lector As SqlDataReader
        Dim ConexMgr As String

        ' This connection is used only for the centre lookup; the permission check receives the
        ' raw connection string and handles its own access.
        ConexMgr = Application("Conexion")

        Dim Cnn1 As SqlConnection

        Try
            Cnn1 = New SqlConnection(ConexMgr)
            Cnn1.Open()
            Cmd.Connection = Cnn1
        Catch
            Response.Redirect(Application("PaginaError") + "?back=-1&err=0&ref=Base Datos: " + Application("BD") + ", Servidor: " + Application("Servidor") + "&error=" + Codificar.QuitarCambioDeLinea(Err.Description, ""))
        End Try

        Dim Permisos As ClassSelvoto
        Permisos = New ClassSelvoto


        '********* CARGO DE EMPRESA **********  "13"
        Select Case Permisos.Permiso(Application("Conexion"), Session("idenvalidar"), 13)
            ' Permiso for option 13 decides the outcome. 0 goes to the error page, -1 redirects
            ' with a "no privileges" message, 1 lets the page continue and 2 redirects as a
            ' suspended user. Any other value falls through without filling the user labels.
            Case 0
                Cnn1.Close()
                Response.Redirect(Application("PaginaError") + "?back=-1&err=0&ref=Base Datos: " + Application("BD") + ", Servidor: " + Application("Servidor") + "&error=" + Codificar.QuitarCambioDeLinea(Err.Description, ""))
            Case -1
                Session("mensaje1") = "Usuario no tiene Privilegios"
                Session("mensaje2") = "Privilegio Denegado: Cancelacion de Movimientos"
                Session("mensaje3") = "Opcion: Cargo y Abono a Empresa"
                Session("mensaje4") = ""
                Cnn1.Close()
                Response.Redirect("/centro/selvoto.aspx?mensaje=1")
            Case 1
                ' Only the allowed case fills the user labels; CNumUsuario later becomes
                ' @NumUsuario in every cancelling procedure.
                LUsuario.Text = Permisos.SobreNombre
                CNumUsuario.Text = Permisos.NumUsuario
            Case 2
                Session("mensaje1") = "Usuario Suspendido"
                Session("mensaje2") = "Pongase en Contacto con"
                Session("mensaje3") = "el Administrador del Sistema"
                Session("mensaje4") = ""
                Cnn1.Close()
                Response.Redirect("/centro/selvoto.aspx?mensaje=1")
        End Select

        'leo el numero de centro del adaptador
        Try
            ' Reads the centre number for this workstation. If no row matches, Read returns False,
            ' the column access throws and the empty Catch leaves CNumCentro unchanged. CNumCentro
            ' is later sent to the station in the remote URLs.
            Sql = "Select NumCentro From TEstacionesTrabajo " & _
            "Where Identificador = '" + Session("adaptador") + "'"
            Cmd.CommandText = Sql
            Lector = Cmd.ExecuteReader()
            Lector.Read()
            CNumCentro.Text = Lector("NumCentro")
            Lector.Close()
        Catch
            'error al leer el centro

        Finally
            ' The Finally closes the connection whether or not the centre was found.
            Cnn1.Close()
        End Try


        ' Defaults apply only on the first GET, so user edits survive postbacks: today's date for
        ' both ends, with times "0000" to "2359" in HHmm form.
        If Not Page.IsPostBack Then
            ' FormatDateTime with 2 gives the server's short date. The search query parses it
            ' under SET DATEFORMAT dmy, so the short date must be day-first for the range to be
            ' read correctly.
            CFechaInicial.Value = FormatDateTime(Now, 2)
            CFechaFinal.Value = CFechaInicial.Value
            CHoraInicial.Text = "0000"
            CHoraFinal.Text = "2359"
            Javascript.SetFocusControl("CFolios", Page)
            ' Pressing a key in the company search box calls the client function submitbuscar with
            ' the BtnBuscar id.
            CBusqueda.Attributes.Add("onkeypress", "javascript: submitbuscar('BtnBuscar');")
        End If
        ' Clears the message on each request; a click handler that runs later in the same request
        ' may set it again.
        LMensaje.Text = ""
    End Sub

    ''' <summary>
    ''' Searches the last 30 minutes for the selected company.
    ''' </summary>
    Private Sub BtnMediaHora_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnMediaHora.Click
        Minutos(-30)
    End Sub

    ''' <summary>
    ''' Searches the last 5 minutes for the selected company.
    ''' </summary>
    Private Sub Btn5Minutos_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn5Minutos.Click
        Minutos(-5)
    End Sub

    ''' <summary>
    ''' Searches with whatever dates and times are currently in the fields.
    ''' </summary>
    Private Sub BtnTodas_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnTodas.Click
        BuscarTicketsRapido()
    End Sub

    ''' <summary>
    ''' Sets the range from Now plus Min minutes up to Now, then searches. Min is expected to be
    ''' negative. At 14:10 with -30 the start becomes "1340" and the end "1410". At 00:10 with -30
    ''' the start date moves to the previous day, because the date is computed from the same shifted
    ''' time.
    ''' </summary>
    Protected Sub Minutos(ByVal Min As Integer)
        Dim HoraInicial As String
        Dim HoraFinal As String
        HoraInicial = FormatDateTime(DateAdd(DateInterval.Minute, Min, Now), 4)
        HoraFinal = FormatDateTime(Now, 4)
        CFechaInicial.Value = FormatDateTime(DateAdd(DateInterval.Minute, Min, Now), 2)
        ' FormatDateTime with 4 gives 24-hour "HH:mm"; removing the colon stores it in the HHmm
        ' form the search expects.
        CHoraInicial.Text = Replace(HoraInicial, ":", "")
        CFechaFinal.Value = FormatDateTime(Now, 2)
        CHoraFinal.Text = Replace(HoraFinal, ":", "")
        BuscarTicketsRapido()
    End Sub

    ''' <summary>
    ''' Builds the date-time bounds and company filter and keeps them in session. Paging in
    ''' DatosTickets_PageIndexChanged can then repeat the exact query without reading the fields
    ''' again.
    ''' </summary>
    Protected Sub BuscarTicketsRapido()
        Dim HoraI As String
        Dim HoraF As String
        Dim Sql As String


        ' Expects exactly four digits: "0930" becomes "09:30", taking the first two and last two
        ' characters.
        HoraI = Left(CHoraInicial.Text, 2) & ":" & Right(CHoraInicial.Text, 2)
        HoraF = Left(CHoraFinal.Text, 2) & ":" & Right(CHoraFinal.Text, 2)

        Session("FechaInicialTickets") = CFechaInicial.Value & " " & HoraI
        Session("FechaFinalTickets") = CFechaFinal.Value & " " & HoraF
        ' CNumEmpresa is set when a company is chosen in DatosEmpresa_EditCommand, so the quick
        ' search is limited to that company.
        Session("NumEmpresaTickets") = CNumEmpresa.Text

        ' SET DATEFORMAT dmy in the same batch makes the string parameters parse day-first. Style
        ' 20 cut to char(16) shows Fecha as "yyyy-mm-dd hh:mi". The company abbreviation and
        ' product description come from correlated subqueries, and newest movements are listed
        ' first.
        Sql = "Set DateFormat dmy Select NumEs, NumMov, Volumen, Monto, NumEmpresa, NumPosCarga, TipoMov, NumFactura, Fecha=convert(char(16),Fecha,20), " & _
        "Empresa=(Select Siglas From TEmpresas Where NumEmpresa = TMovs.NumEmpresa), " & _
        "DescripcionProducto=(Select Descripcion From TProductos Where Producto = TMovs.Producto) " & _
        "From TMovs Where Fecha Between @FechaInicial and @FechaFinal" & _
        " and NumEmpresa = @NumEmpresa" & _
        "  Order By Fecha Desc"


        ' The SQL text is kept in session for paging; its parameter values are always taken from
        ' session in DoDataBind.
        Session("Sql") = Sql
        ' A new search starts on the first page because the previous page index may not exist in
        ' the new result.
        DatosTickets.CurrentPageIndex = 0
        DoDataBind(Sql)
    End Sub

    Protected Sub DoDataBind(ByVal Sql As String)
        Dim Dta As SqlDataAdapter
        Dim Dts As DataSet
        Dim Index As Integer
        Dim Cnn1 As SqlConnection
        Dim ConexMgr As String

        'abre la conexión
        ConexMgr = Application("Conexion")
        Try
            Cnn1 = New SqlConnection(ConexMgr)
            Cnn1.Open()
        Catch
            Response.Redirect(Application("PaginaError") + "?back=-1&err=0&ref=Base Datos: " + Application("BD") + ", Servidor: " + Application("Servidor") + "&error=" + Codificar.QuitarCambioDeLinea(Err.Description, ""))
        End Try


        'realiza la consulta
        Try
            Dta = New SqlDataAdapter(Sql, Cnn1)
            ' Values are passed as strings and converted by SQL Server under the dmy setting
            ' declared in the batch.
            Dta.SelectCommand.Parameters.AddWithValue("@FechaInicial", Convert.ToString(Session("FechaInicialTickets")))
            Dta.SelectCommand.Parameters.AddWithValue("@FechaFinal", Convert.ToString(Session("FechaFinalTickets")))
            Dta.SelectCommand.Parameters.AddWithValue("@NumEmpresa", Convert.ToString(Session("NumEmpresaTickets")))
            Dts = New DataSet()
            Dta.Fill(Dts, "TMovs")
            DatosTickets.DataSource = Dts.Tables("TMovs").DefaultView
            DatosTickets.DataBind()
        Catch
            ' On a query failure the SQL text goes to QuitarCambioDeLinea along with the error for
            ' the error page.
            Response.Redirect(Application("PaginaError") + "?back=-2&err=-1&error=" + Codificar.QuitarCambioDeLinea(Err.Description, Sql))
        Finally
            Cnn1.Close()
        End Try

        ' Runs over the rows of the current page only. It clears cell 8 when cell 5 holds a
        ' nonzero amount, or when cell 10 is above 0 and cell 9 equals 3. For example, cells 5, 10
        ' and 9 of "0", "2" and "3" clear cell 8.
        For Index = 0 To DatosTickets.Items.Count - 1
            Dim TotalDebit As Double
            TotalDebit = DatosTickets.Items(Index).Cells(5).Text

            If TotalDebit <> 0 Then
                DatosTickets.Items(Index).Cells(8).Text = ""
            ElseIf CInt(DatosTickets.Items(Index).Cells(10).Text) > 0 And CInt(DatosTickets.Items(Index).Cells(9).Text) = 3 Then
                DatosTickets.Items(Index).Cells(8).Text = ""
            End If

        Next
    End Sub

    ''' <summary>
    ''' The grid's delete command is used to pick a movement for cancellation, not to delete it.
    ''' Cell 1 holds the movement number.
    ''' </summary>
    Private Sub DatosTickets_DeleteCommand(ByVal source As Object, ByVal e As System.Web.UI.WebControls.DataGridCommandEventArgs) Handles DatosTickets.DeleteCommand
        PanelTipoBusqueda.Visible = True
        ' This is a string comparison, so "10" and "5" pass while "0" and an empty cell do not.
        If e.Item.Cells(1).Text > "0" Then
            Dim NumMov As String
            ' Resets the reassignment flag so BuscarNota starts fresh; BuscarNota sets it to "1"
            ' when a sale must be moved to another company first.
            BanderaEmpresa.Text = "0"
            NumMov = e.Item.Cells(1).Text
            If BuscarNota(NumMov) Then
                PanelNota.Visible = True
                PanelBusquedaRapida.Visible = False
            ElseIf BanderaEmpresa.Text = "1" Then
                PanelBusquedaEmpresas.Visible = True
                PanelEmpresa.Visible = True
                PanelFechas.Visible = False
                PanelBusquedaFolio.Visible = False
                ' CMensaje holds the reason BuscarNota wrote when it returned False.
                Mensaje.alert(CMensaje.Text)
            Else
                Mensaje.alert(CMensaje.Text)
                PanelBusquedaRapida.Visible = True
                PanelNota.Visible = False
            End If
        End If
    End Sub

    ''' <summary>
    ''' Re-runs the stored query for the new page; the parameters come from session, so the bounds
    ''' match the last search.
    ''' </summary>
    Private Sub DatosTickets_PageIndexChanged(ByVal source As Object, ByVal e As System.Web.UI.WebControls.DataGridPageChangedEventArgs) Handles DatosTickets.PageIndexChanged
        DatosTickets.CurrentPageIndex = e.NewPageIndex
        DoDataBind(Session("Sql"))
    End Sub

    ''' <summary>
    ''' Same flow as choosing from the grid, but the folio is typed; blank input does nothing.
    ''' </summary>
    Private Sub BtnFolios_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BtnFolios.Click
        BanderaEmpresa.Text = "0"
        Dim NumMov As String
        NumMov = Trim(CFolios.Text)
        If NumMov <> "" Then
            If BuscarNota(NumMov) Then
                PanelNota.Visible = True
                PanelBusquedaRapida.Visible = False
            ElseIf BanderaEmpresa.Text = "1" Then
                PanelBusquedaEmpresas.Visible = True
                Mensaje.alert(CMensaje.Text)
            Else
                Mensaje.alert(CMensaje.Text)
                PanelBusquedaRapida.Visible = True
                PanelNota.Visible = False
            End If
        End If
    End Sub

    ''' <summary>
    ''' Loads one movement, decides whether it may be cancelled and fills the preview panel. It
    ''' returns True once the preview is ready. It returns False with the reason in CMensaje, and
    ''' for pump sales it may set BanderaEmpresa to "1".
    ''' </summary>
    Protected Function BuscarNota(ByVal NumMov As String) As Boolean
        Dim Sql As String
        Dim Cmd As New SqlCommand
        Dim Lector As SqlDataReader
        Dim Cancelado As String
        Dim TipoMov As String
        Dim NumConductor As Integer
        Dim NumVehiculo As Integer
        Dim Cnn1 As SqlConnection
        Dim ConexMgr As String

        ConexMgr = Application("Conexion")
        Try
            Cnn1 = New SqlConnection(ConexMgr)
            Cnn1.Open()
            Cmd.Connection = Cnn1
        Catch
            Response.Redirect(Application("PaginaError") + "?back=-1&err=0&ref=Base Datos: " + Application("BD") + ", Servidor: " + Application("Servidor") + "&error=" + Codificar.QuitarCambioDeLinea(Err.Description, ""))
        End Try

        Try
            Sql = "Select NumEs, NumMov, NumFactura, NumSerie, Volumen, Precio, Fecha, FechaFact, Monto, " & _
            "SecDespacho, TipoMov, NumPosCarga, NumEmpresa, NumConductor, NumVehiculo, Cancelado, " & _
            "CodAut, Producto = (Select Descripcion From TProductos Where Producto = TMovs.Producto), " & _
             "DescripcionTipoMov=(Select Descripcion From TTipoMov Where TipoMov = TMovs.TipoMov) " & _
             "From TMovs Where NumMov = @NumMov"
            Cmd.CommandText = Sql
            Cmd.Parameters.AddWithValue("@NumMov", NumMov.ToString)
            Lector = Cmd.ExecuteReader()

            ' If no movement has this number, Read returns False, the next column access throws
            ' and the Catch redirects to the error page.
            Lector.Read()
            LTipoMov.Text = Lector("DescripcionTipoMov")
            LNumMov.Text = Lector("NumMov")
            CNumFactura.Text = Lector("NumFactura")
            CNumSerie.Text = Lector("NumSerie")
            LVolumen.Text = FormatNumber(Lector("Volumen"), 2)
            LPrecio.Text = FormatCurrency(Lector("Precio"), 2)
            LFecha.Text = Fechas.FechaHora(Lector("Fecha"))
            CFechaFact.Value = Fechas.FechaHora(Lector("FechaFact"))
            LProducto.Text = Lector("Producto")
            LMonto.Text = FormatCurrency(Lector("Monto"), 2)
            LMonto1.Text = FormatCurrency(Lector("Monto"), 2)
            LMonto2.Text = FormatCurrency(Lector("Monto"), 2)
            Dim SecDes As String
            SecDes = Trim(Lector("SecDespacho"))
            TipoMov = Trim(Lector("TipoMov"))
            CTipoMov.Text = Trim(Lector("TipoMov"))
            ' Types 7 and 8 use the Cancelado column. For other types a negative invoice number
            ' means cancelled, which is what the update in BtnCancelarNota_Click writes (-100). So
            ' NumFactura -100 gives "1" and 0 gives "0".
            If CTipoMov.Text = "7" Or CTipoMov.Text = "8" Then
                Cancelado = Lector("Cancelado")
            ElseIf CDbl(CNumFactura.Text) >= 0 Then
                Cancelado = "0"
            Else
                Cancelado = "1"
            End If
            CCodAut.Text = Trim(Lector("CodAut"))
            CNumEmpresa.Text = Lector("NumEmpresa")
            NumConductor = Lector("NumConductor")
            NumVehiculo = Lector("NumVehiculo")
            CNumPosCarga.Text = Lector("NumPosCarga")
            CNumEs.Text = Lector("NumEs")
        Catch
            CMensaje.Text = "ERROR AL LEER BASE DE DATOS"
            Cnn1.Close()
            Response.Redirect(Application("PaginaError") + "?back=-2&err=-1&error=" + Codificar.QuitarCambioDeLinea(Err.Description, Sql))
        Finally
            Lector.Close()
        End Try
        ' A movement already cancelled is never previewed again.
        If Cancelado = "1" Then
            CMensaje.Text = "Este Movimiento ya fue cancelado anteriormente"
            Cnn1.Close()
            Return False
        End If
        'consulta el número de centro
        If TipoMov <> "7" And TipoMov <> "8" Then
            ' Outside invoice payments, a positive invoice number means the movement is invoiced
            ' and is refused.
            If CDbl(CNumFactura.Text) > 0 Then
                CMensaje.Text = "Este Movimiento Esta Facturado y no puede ser Cancelado"
                Cnn1.Close()
                Return False
            End If
        End If
        Select Case TipoMov
            ' Each type picks a preview query that returns Nombre1, Saldo, SaldoAnt1, Nombre2,
            ' Saldo2 and SaldoAnt2. SaldoAnt1 is the company balance after cancelling: types 0, 7
            ' and 11 subtract Monto, while 1, 2, 3, 8 and 12 add it. For example, Saldo 1000 with
            ' Monto 200 on type 0 previews 800.
            Case "0" '**************************************** carga manual
                LAfectado.Text = "Datos de la Empresa"
                Sql = "Select " & _
                "Nombre1=RazonSocial, " & _
                "Saldo, " & _
                "SaldoAnt1 = (Saldo-(@Monto)), " & _
                "Nombre2 = 0, Saldo2 = 0, SaldoAnt2 = 0 " & _
                "From TEmpresas Where NumEmpresa = @NumEmpresa"
                CMensaje.Text = "Abono"
                LAfectadoNombre2.Text = ""
            Case "1" '**************************************** carga de cargo
                LAfectado.Text = "Datos de la Empresa"
                Sql = "Select " & _
                "Nombre1=RazonSocial, " & _
                "Saldo, " & _
                "SaldoAnt1 = (Saldo+(@Monto)), " & _
                "Nombre2 = 0, Saldo2 = 0, SaldoAnt2 = 0 " & _
                "From TEmpresas Where NumEmpresa = @NumEmpresa"
                CMensaje.Text = "Cargo"
                LAfectadoNombre2.Text = ""
            Case "2" '**************************************** venta contado
                ' A cash sale with a pump position greater than zero is refused.
                If CInt(CNumPosCarga.Text) > 0 Then
                    CMensaje.Text = "Este movimiento no puede ser cancelado, ya que es una Venta de Contado hecha por un Despachador"
                    Cnn1.Close()
                    Return False
                End If
                Sql = "Select " & _
                "Nombre1=RazonSocial, " & _
                "Saldo, " & _
                "SaldoAnt1 = (Saldo+(@Monto)), " & _
                "Nombre2 = 0, Saldo2 = 0, SaldoAnt2 = 0 " & _
                "From TEmpresas Where NumEmpresa = @NumEmpresa"
                LAfectado.Text = "Datos de Despachador"
                CMensaje.Text = "Venta Contado"
                LAfectadoNombre2.Text = ""
            Case "3" '**************************************** venta manual y reales
                ' A type 3 sale with a pump position takes two passes. The first pass, with the
                ' flag at "0", asks the user to pick a company, sets the flag to "1" and returns
                ' False. After the pick, DatosEmpresa_EditCommand sets "2" and calls this function
                ' again.
                If CInt(CNumPosCarga.Text) > 0 Then
                    If BanderaEmpresa.Text = "0" Then
                        CMensaje.Text = "Este movimiento SOLO puede ser cancelado si es Reasignado a otra empresa, Seleccione la empresa a la que se reasignara de la lista siguiente"
                        BanderaEmpresa.Text = "1"
                        Cnn1.Close()
                        Return False
                    ElseIf BanderaEmpresa.Text = "2" Then
                        Sql = "Select " & _
                        "Nombre1=RazonSocial, Saldo, " & _
                        "Nombre2=isnull((Select RazonSocial From TEmpresas Where NumEmpresa = @NumEmpresa2), 0) , " & _
                        "CreditoMax=isnull((Select Saldo From TEmpresas Where NumEmpresa = @NumEmpresa2), 0) " & _
                        "From TEmpresas Where NumEmpresa = @NumEmpresa"
                        ' Reassignment preview: the original company gets Saldo plus Monto, and
                        ' the chosen company gets its balance minus Monto. For example, Saldo2 500
                        ' with Monto 200 gives 300. isnull yields 0 when @NumEmpresa2 matches no
                        ' company.
                        Sql = "Select 	Nombre1=RazonSocial, Saldo, " & _
                        "SaldoAnt1 = (Saldo+(@Monto)), " & _
                        "Nombre2=isnull((Select RazonSocial From TEmpresas Where NumEmpresa = @NumEmpresa2), 0) , " & _
                        "Saldo2=isnull((Select Saldo From TEmpresas Where NumEmpresa = @NumEmpresa2), 0), " & _
                        "SaldoAnt2=isnull((Select Saldo From TEmpresas Where NumEmpresa = @NumEmpresa2), 0)-(@Monto)" & _
                        " From TEmpresas Where NumEmpresa = @NumEmpresa"
                        LTipoMov.Text = "Venta Real"
                    End If
                Else
                    ' Without a pump position the sale is manual and only the original company's
                    ' balance changes.
                    CMensaje.Text = "Venta Manual"
                    Sql = "Select " & _
                    "Nombre1=RazonSocial, " & _
                    "Saldo, " & _
                    "SaldoAnt1 = (Saldo+(@Monto)), " & _
                    "Nombre2 = 0, Saldo2 = 0, SaldoAnt2 = 0 " & _
                    "From TEmpresas Where NumEmpresa = @NumEmpresa"
                    LTipoMov.Text = "Venta Manual"
                End If
                LAfectado.Text = "Datos de la Empresa"

            Case "4"
            Case "5"
            Case "6" 'empresa
            Case "7" '************************************************ pago a factura
                LAfectado.Text = "Datos de la Empresa"
                ' Cancelling a payment to an invoice. Nombre2 is the invoice number if it belongs
                ' to this company, and the paid amount drops by Monto. isnull makes Nombre2 0 when
                ' the invoice is not found, which keeps the second panel hidden.
                Sql = "Select 	Nombre1=RazonSocial, Saldo, SaldoAnt1 = (Saldo-(@Monto)), Nombre2=isnull((Select NumFactura From TFacturas " & _
                "Where NumEmpresa = TEmpresas.NumEmpresa and NumFactura = @NumFactura), 0) , " & _
                "Saldo2=isnull((Select MontoPagado From TFacturas " & _
                "Where NumEmpresa = TEmpresas.NumEmpresa and NumFactura = @NumFactura), 0), " & _
                "SaldoAnt2=isnull((Select MontoPagado-(@Monto) From TFacturas " & _
                "Where NumEmpresa = TEmpresas.NumEmpresa and NumFactura = @NumFactura), 0) " & _
                "From TEmpresas " & _
                "Where NumEmpresa = @NumEmpresa"
                CMensaje.Text = "Pago a Factura"
                LAfectadoNombre2.Text = "Factura: "
            Case "8" '************************************************pago a factura
                LAfectado.Text = "Datos de la Empresa"
                ' Mirror of type 7: the company balance and the invoice's paid amount both rise by
                ' Monto.
                Sql = "Select 	Nombre1=RazonSocial, Saldo, SaldoAnt1 = (Saldo+(@Monto)), Nombre2=isnull((Select NumFactura From TFacturas " & _
                "Where NumEmpresa = TEmpresas.NumEmpresa and NumFactura = @NumFactura), 0) , " & _
                "Saldo2=isnull((Select MontoPagado From TFacturas " & _
                "Where NumEmpresa = TEmpresas.NumEmpresa and NumFactura = @NumFactura), 0), " & _
                "SaldoAnt2=isnull((Select MontoPagado+(@Monto) From TFacturas " & _
                "Where NumEmpresa = TEmpresas.NumEmpresa and NumFactura = @NumFactura), 0) " & _
                "From TEmpresas " & _
                "Where NumEmpresa = @NumEmpresa"
                CMensaje.Text = "Pago a Factura"
                LAfectadoNombre2.Text = "Factura: "
            Case "9"
            Case "10"
            Case "11" '************************************************ pago a la cuenta empresas
                LAfectado.Text = "Datos de la Empresa"
                ' Cancelling a payment on account lowers the company balance by Monto.
                Sql = "Select " & _
                "Nombre1=RazonSocial, " & _
                "Saldo, " & _
                "SaldoAnt1 = (Saldo-(@Monto)), " & _
                "Nombre2 = 0, Saldo2 = 0, SaldoAnt2 = 0 " & _
                "From TEmpresas Where NumEmpresa = @NumEmpresa"
                CMensaje.Text = "Pago a la Cuenta"
                LAfectadoNombre2.Text = ""
            Case "12" '************************************************ pago a la cuenta empresas
                LAfectado.Text = "Datos de la Empresa"
                ' Cancelling a cancellation of a payment on account raises the balance by Monto.
                Sql = "Select " & _
                "Nombre1=RazonSocial, " & _
                "Saldo, " & _
                "SaldoAnt1 = (Saldo+(@Monto)), " & _
                "Nombre2 = 0, Saldo2 = 0, SaldoAnt2 = 0 " & _
                "From TEmpresas Where NumEmpresa = @NumEmpresa"
                CMensaje.Text = "Cancelacion de Pago a la Cuenta"
                LAfectadoNombre2.Text = ""
            Case "13"

        End Select
        Try
            ' Every preview query gets the same full parameter set; each query uses only the names
            ' it contains.
            Cmd.Parameters.Clear()
            Cmd.Parameters.AddWithValue("@NumMov", NumMov.ToString)
            Cmd.Parameters.AddWithValue("@NumEmpresa", CNumEmpresa.Text)
            Cmd.Parameters.AddWithValue("@NumEmpresa2", CNumEmpresa2.Text)
            Cmd.Parameters.AddWithValue("@NumFactura", CNumFactura.Text)
            ' Monto is read back from the formatted currency text by stripping "$" and ","; for
            ' example "$1,234.50" becomes "1234.50".
            Cmd.Parameters.AddWithValue("@Monto", Replace(Replace(LMonto1.Text, "$", ""), ",", ""))
            Cmd.Parameters.AddWithValue("@NumEs", CNumEs.Text)
            Cmd.CommandText = Sql
            Lector = Cmd.ExecuteReader()
            Lector.Read()
            LAfectadoNombre.Text = Lector("Nombre1")
            LSaldoAnt1.Text = FormatCurrency(Lector("Saldo"), 2)
            LSaldo1.Text = FormatCurrency(Lector("SaldoAnt1"), 2)
            ' Queries without a second party return 0 for Nombre2, so the second panel appears
            ' only for reassignments and matched invoices.
            If Lector("Nombre2") <> "0" Then
                ' For invoice types the label becomes "Factura: " followed by the invoice number.
                LAfectadoNombre2.Text = LAfectadoNombre2.Text & Lector("Nombre2").ToString
                LSaldoAnt2.Text = FormatCurrency(Lector("Saldo2"), 2)
                LSaldo2.Text = FormatCurrency(Lector("SaldoAnt2"), 2)
                PanelAfectado2.Visible = True
            End If
            Lector.Close()
            ' @NumEs is already among the parameters, so only the command text changes.
            If CNumEs.Text <> "" Then
                'consulta el número IP de la estación
                Sql = "Select * From TEstaciones Where NumEs = @NumEs"
                Cmd.CommandText = Sql
                Lector = Cmd.ExecuteReader()
                If Lector.Read Then
                    ' Contacts the station only when the first character of Opciones is "1" and
                    ' the movement has an authorisation code other than "0".
                    If Left(Lector("Opciones"), 1) = "1" And CCodAut.Text <> "0" Then
                        CDirIPConexion.Text = Lector("DirIPConexion")
                        Dim StringEstado As String = "http://" & CDirIPConexion.Text.Trim() & "/radecred/verificar_estacion.aspx?NumEs=" & CNumEs.Text.Trim()
                        ' First request: a status page on the station's address, with "1000" as
                        ' the second argument of StringGetWebPage.
                        Dim resultado As String = Codificar.StringGetWebPage(StringEstado, "1000")

                        ' A case-insensitive "OK" marks the link green and then asks the station
                        ' about this folio and centre.
                        If UCase(resultado) = "OK" Then
                            LConn1.Text = "Conn OK"
                            LConn1.ForeColor = Drawing.Color.Green
                            StringEstado = "http://" & CDirIPConexion.Text.Trim() & "/radecred/gasolinera/operacion/ventascombustibles/consultar_mov.aspx?FolioCR=" & LNumMov.Text & "&NumCentro=" & CNumCentro.Text
                            resultado = Codificar.StringGetWebPage(StringEstado, "3000")

                            ' A numeric reply or one containing "404" keeps "Conn OK"; any other
                            ' reply clears LConn1. A non-empty LConn1 is what later enables the
                            ' station notification in BtnCancelarNota_Click.
                            If IsNumeric(resultado) Then
                            Else
                                If InStr(resultado, "404") Then
                                Else
                                    LConn1.Text = ""
                                End If
                            End If
                        Else
                            ' When the station is unreachable the cancel button is disabled, so
                            ' this movement cannot be cancelled from this preview.
                            LConn1.Text = "Conn Error"
                            LConn1.ForeColor = Drawing.Color.Red
                            BtnCancelarNota.Enabled = False
                        End If
                    End If
                End If
                Lector.Close()
            End If


        Catch
            Response.Redirect(Application("PaginaError") + "?back=-2&err=-1&error=" + Codificar.QuitarCambioDeLinea(Err.Description, Sql))
        Finally
            Cnn1.Close()
        End Try

        ' Reached only after both queries succeeded, since each failure redirects.
        Return True
    End Function

    ''' <summary>
    ''' Reverses the previewed movement using values BuscarNota left in the page controls, not by
    ''' reading the movement again. All SQL runs in one transaction, which is committed only if
    ''' Bandera stays True through the station notification.
    ''' </summary>
    Private Sub BtnCancelarNota_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BtnCancelarNota.Click
        Dim Cnn As SqlConnection
        Dim Cmd As New SqlCommand
        Dim Sql As String
        Dim NumMov2 As Integer
        Dim Lector As SqlDataReader
        Dim tran As SqlTransaction
        Dim Bandera As Boolean
        Dim Mensaje As String
        Dim NumMov2AdapCancelado As Integer
        Dim StringEstado As String
        Dim ConexMgr As String

        ConexMgr = Application("Conexion")
        Try
            Cnn = New SqlConnection(ConexMgr)
            Cnn.Open()
            ' Every later command on Cmd shares this transaction, so a rollback undoes the
            ' procedure call, the cancelled marks and the CodAut update together.
            tran = Cnn.BeginTransaction
            Cmd.Connection = Cnn
            Cmd.Transaction = tran
        Catch
            Response.Redirect(Application("PaginaError") + "?back=-1&err=0&ref=Base Datos: " + Application("BD") + ", Servidor: " + Application("Servidor") + "&error=" + Codificar.QuitarCambioDeLinea(Err.Description, ""))
        End Try

        ' One shared parameter set serves every branch; @FechaFact is added only where a procedure
        ' needs it.
        Cmd.Parameters.AddWithValue("@NumEs", CNumEs.Text)
        Cmd.Parameters.AddWithValue("@NumEmpresa", CNumEmpresa.Text)
        Cmd.Parameters.AddWithValue("@NumEmpresa2", CNumEmpresa2.Text)
        Cmd.Parameters.AddWithValue("@NumDepto", CNumDepto.Text)
        Cmd.Parameters.AddWithValue("@NumUsuario", CNumUsuario.Text)
        Cmd.Parameters.AddWithValue("@FolioCR", LNumMov.Text)
        Cmd.Parameters.AddWithValue("@CodAut", CCodAut.Text)
        Cmd.Parameters.AddWithValue("@NumSerie", CNumSerie.Text)
        Cmd.Parameters.AddWithValue("@NumFactura", CNumFactura.Text)
        Cmd.Parameters.AddWithValue("@Monto", Replace(Replace(LMonto1.Text, "$", ""), ",", ""))

        ' The dmy prefix makes @FechaFact and other date strings parse day-first in every branch.
        Sql = "Set Dateformat dmy "

        ' Each type runs the opposite operation. Type 0 runs CargoEmpresa, 1 runs
        ' AbonoEmpresaMasivo, 2 CancelarNota, 7 CancelacionPagoFactura, 8 PagoFactura, 11
        ' CancPagoCuenta and 12 PagoCuenta. Types 4, 5, 6, 9, 10 and 13 add nothing, so only the
        ' dateformat statement runs for them.
        Select Case CTipoMov.Text
            Case "0" '**************************************** carga manual
                'Carga a credito manual
                Cmd.Parameters.AddWithValue("@FechaFact", Fechas.FechaHora(CFechaFact.Value))
                Sql = Sql & "Exec CargoEmpresa @NumEs, @NumEmpresa, @NumUsuario, @FechaFact, @Monto, 'Canc. Abono Automatico'"
            Case "1" '**************************************** carga por cargo
                Cmd.Parameters.AddWithValue("@FechaFact", Fechas.FechaHora(CFechaFact.Value))
                Sql = Sql & "Exec AbonoEmpresaMasivo @NumEs, @NumEmpresa, @NumUsuario, @FechaFact, @Monto, 'Canc. Cargo Automatico'"
            Case "2" '**************************************** venta contado
                'Venta contado cancelacion de venta contado
                Sql = Sql & "Exec CancelarNota @FolioCR, @NumUsuario"
            Case "3" '**************************************** venta manual y reales

                ' Reassignment creates a sale for the chosen company with VentaManualTicket. It
                ' copies the authorisation code onto the row @@IDENTITY reports, then credits the
                ' original company back with AbonoEmpresaMasivo.
                If CInt(CNumEmpresa.Text) > 0 And CInt(CNumPosCarga.Text) > 0 Then

                    'Para reasignar venta a otra empresa
                    Cmd.Parameters.AddWithValue("@FechaFact", Fechas.FechaHora(CFechaFact.Value))
                    Sql = Sql & "Set DateFormat dmy  Exec VentaManualTicket @FolioCR, @NumEmpresa2, @NumDepto, 0, 0, @NumUsuario, @FechaFact, " & _
                    "'Venta Ticket Automatico', @Monto " & _
                    "Declare @NumMov as int Select @NumMov = @@IDENTITY Update TMovs Set CodAut = @CodAut Where NumMov in (@NumMov) " & _
                    " Exec AbonoEmpresaMasivo 0, @NumEmpresa, @NumUsuario, @FechaFact, @Monto, 'Canc. Venta Real Automatico' "

                End If
                ' A manual ticket with an authorisation code is cancelled through its own
                ' procedure.
                If CInt(CNumPosCarga.Text) = 0 And CInt(CCodAut.Text) > 0 Then
                    Sql = Sql & "Exec CancelarVentaManualTicket @FolioCR, @NumUsuario, 'Canc. Venta Ticket Automatico'"
                End If
                ' A manual sale without a code is reversed by crediting the company.
                If CInt(CNumPosCarga.Text) = 0 And CInt(CCodAut.Text) = 0 Then
                    Cmd.Parameters.AddWithValue("@FechaFact", Fechas.FechaHora(CFechaFact.Value))
                    Sql = Sql & "Set DateFormat dmy Exec AbonoEmpresaMasivo @NumEs, @NumEmpresa, @NumUsuario, @FechaFact, @Monto, 'Canc. Venta Manual Automatico'"
                End If
            Case "4"
            Case "5"
            Case "6" 'empresa
            Case "7" '*************************    pago a factura
                Sql = Sql & "Exec CancelacionPagoFactura @FolioCR, @NumUsuario"
            Case "8" '*************************    pago a factura
                ' The date for PagoFactura is the current server time written as a literal into
                ' the SQL text.
                Sql = Sql & "Exec PagoFactura @NumUsuario, @NumSerie, @NumFactura, @Monto, 'Canc. de Canc. Pago F. Automat', '" & Fechas.FechaHora(Now) & "'"
            Case "9"
            Case "10"
            Case "11" '*************************    pago a la cuents empresa
                Sql = Sql & "Exec CancPagoCuenta 0, @NumEmpresa, @NumUsuario, @Monto, 'Canc. de Pago a la Cuenta'"
            Case "12" '*************************    pago a la cuents empresa
                Sql = Sql & "Exec PagoCuenta 0, @NumEmpresa, @NumUsuario, @Monto, 'Canc. de Canc. Pago a la Cuent'"
            Case "13" '* cancelacion de venta manual
        End Select

        'Ejecuto la setencia para cancelar la nota
        Try
            Cmd.CommandText = Sql
            ' Any failure rolls back and redirects, so no part of the reversal is kept.
            Cmd.ExecuteNonQuery()
        Catch
            tran.Rollback()
            Cnn.Close()
            Response.Redirect(Application("PaginaError") + "?back=-2&err=-1&error=" + Codificar.QuitarCambioDeLinea(Err.Description, Sql))
        End Try

        'obtengo el número de movimiento que se grabó
        Try
            ' @@IDENTITY returns the last identity this connection generated, including inside the
            ' procedures. If nothing was inserted it is NULL, the conversion to Integer fails and
            ' the Catch rolls back.
            Cmd.CommandText = "Select @@IDENTITY as ident"
            Lector = Cmd.ExecuteReader()
            Lector.Read()
            NumMov2 = Lector("ident")
            Lector.Close()
        Catch
            tran.Rollback()
            Cnn.Close()
            Response.Redirect(Application("PaginaError") + "?back=-1&err=-1&error=" + Codificar.QuitarCambioDeLinea(Err.Description, Sql))
        End Try

        'Cancelo la nota original y la de la devolución de efectivo
        'toda esta seccion es para cancelar la nota de carga a empresas y de la devolucion del efectivo
        'o si es la cancelacion de una venta manual
        If CTipoMov.Text = "0" Or CTipoMov.Text = "1" Or CTipoMov.Text = "2" Or CTipoMov.Text = "3" Then
            ' For types 0 to 3, both the original and the new movement are marked with NumFactura
            ' -100, Cancelado 1 and CodAut 0. The -100 is what makes BuscarNota report them as
            ' already cancelled.
            Try
                Sql = "Update TMovs Set NumFactura = -100, Cancelado = 1, CodAut = 0 " & _
                "Where NumMov in (@FolioCR, " & NumMov2 & ")"
                Cmd.CommandText = Sql
                Cmd.ExecuteNonQuery()
            Catch
                tran.Rollback()
                Cnn.Close()
                Response.Redirect(Application("PaginaError") + "?back=-1&err=-1&error=" + Codificar.QuitarCambioDeLinea(Err.Description, Sql))
            End Try
        End If


        ' Success so far; only the station step below can turn this False.
        Bandera = True

        '**********************************************COMUNICACION CON EL ADAPTADOR************

        If LConn1.Text <> "" Then
            ' The station is told only when BuscarNota confirmed the link (LConn1 not empty), the
            ' movement is a type 3 sale and the station number is not "0".
            If CTipoMov.Text = "3" And CNumEs.Text.Trim <> "0" Then
                If CInt(CNumPosCarga.Text) > 0 Then
                    'busco el número de movimiento cancelado
                    Try
                        ' Finds, inside the same open transaction, the movement that now carries
                        ' the authorisation code. For reassignments that is the new sale; if none
                        ' is found the whole cancellation will be rolled back.
                        Sql = "Select NumMov From TMovs " & _
                        "Where CodAut = @CodAut"
                        Cmd.CommandText = Sql
                        Lector = Cmd.ExecuteReader()
                        If Lector.Read Then
                            NumMov2AdapCancelado = Lector("NumMov")
                        Else
                            Mensaje = "No se Encontro el Nuevo FolioCR"
                            Bandera = False
                        End If
                    Catch
                        Mensaje = "No se Encontro el Nuevo FolioCR"
                        Bandera = False
                    Finally
                        Lector.Close()
                    End Try

                End If
                '*************************************** Aqui se comunica con el adaptor cuando es directa o es de venta real
                StringEstado = "http://" & CDirIPConexion.Text.Trim() & "/radecred/gasolinera/operacion/cancelarnotas/cancelar_movimientos_de_centro_selvoto.aspx?NumCentro=" & CNumCentro.Text.Trim & "&FolioCR=" & CDbl(LNumMov.Text) * 41 & "&NuevoFolioCR=" & NumMov2AdapCancelado * 41 & "&NumEs=" & CNumEs.Text & "&NumMov=" & CCodAut.Text.Trim()
                Mensaje = Codificar.StringGetWebPage(StringEstado, 3000)
                'si ya lo había cancelado tamien esta bien
                If UCase(Mensaje) = "OK" Or UCase(Mensaje) = "ESTE MOVIMIENTO YA FUE CANCELADO ANTERIORMENTE" Then
                Else
                    ' Any reply other than "OK" or the station's "already cancelled" text counts
                    ' as failure and rolls everything back.
                    Bandera = False
                End If
            End If
        End If

        '******* terminar
        If Bandera Then
            ' A commit failure still triggers a rollback attempt and the error page; the
            ' connection is closed in every case.
            Try
                tran.Commit()
            Catch
                tran.Rollback()
                Response.Redirect(Application("PaginaError") + "?back=-1&err=-1&error=" + Codificar.QuitarCambioDeLinea(Err.Description, Sql))
            Finally
                Cnn.Close()
            End Try
        Else
            ' The failure path rolls back and leaves the message for display.
            Try
                tran.Rollback()
            Catch
                tran.Rollback()
                Response.Redirect(Application("PaginaError") + "?back=-1&err=-1&error=" + Codificar.QuitarCambioDeLinea(Err.Description, Sql))
            Finally
                Cnn.Close()
            End Try
        End If
        '/// terminar


        If Bandera = True Then
            ' A fresh GET clears all page state after a successful cancellation.
            Response.Redirect("/centro/jalvero/operacion/cancelarnotas/cancelar_movimientos.aspx")
        Else
            ' This local Mensaje holds the station or lookup message; inside this method it hides
            ' the Mensaje module used elsewhere for alerts.
            LMensaje.Text = Mensaje
        End If

    End Sub

    Private Sub BtnBuscar_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BtnBuscar.Click
        BuscarEmpresas()
    End Sub

    ''' <summary>
    ''' Searches active-looking companies of types 1 and 2 with positive numbers, excluding those
    ''' named 'BORRADO.'. The text matches anywhere in the name, abbreviation or RFC, so an empty
    ''' search lists them all. NumDepto is the first department found, which is used for
    ''' reassignment.
    ''' </summary>
    Protected Sub BuscarEmpresas()
        Dim Sql As String
        Session("CBusqueda") = CBusqueda.Text
        Sql = "Set DateFormat dmy " & _
         "Select NumEmpresa, Siglas, RazonSocial, RFC, Round(Saldo,2) as Saldo, EstadoOper, " & _
         "FechaUltCargo=isnull(FechaUltCargo,'01-01-2003'), FechaUltAbono=isnull(FechaUltAbono,'01-01-2003'), " & _
         "TipoEmpresa=(Select left(Descripcion,2) From TTipoEmpresa Where TipoEmpresa = TEmpresas.TipoEmpresa), " & _
         "NumDepto=(Select Top 1 NumDepto From TDeptos Where NumEmpresa = TEmpresas.NumEmpresa) " & _
         "From TEmpresas " & _
        "Where TipoEmpresa in (1,2) and NumEmpresa > 0 and RazonSocial <> 'BORRADO.' and " & _
         "(RazonSocial Like '%' + @Busqueda + '%' or " & _
         "Siglas Like '%' + @Busqueda + '%' or " & _
         "RFC Like '%' + @Busqueda + '%') " & _
        "Order By RazonSocial"


        ' Kept in session so paging repeats the same query, with @Busqueda also read from session.
        Session("EmpSql") = Sql
        DatosEmpresa.CurrentPageIndex = 0
        DoDataBindEmpresas(Sql)

        Javascript.SetFocusControl("CBusqueda", Page)


    End Sub

    ''' <summary>
    ''' Binds the company grid and colours each row by the status text in cell 1. "0" gives a red
    ''' background with white text, "2" gives red text on white, and other values keep the default
    ''' colours.
    ''' </summary>
    Protected Sub DoDataBindEmpresas(ByVal Sql As String)
        Dim Index As Integer
        Dim Dta As SqlDataAdapter
        Dim Dts As DataSet
        Dim Cnn1 As SqlConnection
        Dim ConexMgr As String

        ConexMgr = Application("Conexion")
        Try
            Cnn1 = New SqlConnection(ConexMgr)
            Cnn1.Open()
        Catch
            Response.Redirect(Application("PaginaError") + "?back=-1&err=0&ref=Base Datos: " + Application("BD") + ", Servidor: " + Application("Servidor") + "&error=" + Codificar.QuitarCambioDeLinea(Err.Description, ""))
        End Try
        'realiza la consulta
        Try
            Dta = New SqlDataAdapter(Sql, Cnn1)
            Dta.SelectCommand.Parameters.AddWithValue("@Busqueda", Convert.ToString(Session("CBusqueda")))
            Dts = New DataSet()
            Dta.Fill(Dts, "TEmpresas")
            DatosEmpresa.DataSource = Dts.Tables("TEmpresas").DefaultView
            DatosEmpresa.DataBind()
            'Colorea las empresas según su estado
            For Index = 0 To DatosEmpresa.Items.Count - 1
                Dim Estado As String
                Estado = DatosEmpresa.Items(Index).Cells(1).Text
                If Estado = "0" Then
                    DatosEmpresa.Items(Index).BackColor = System.Drawing.Color.Red
                    DatosEmpresa.Items(Index).ForeColor = System.Drawing.Color.White
                ElseIf Estado = "2" Then
                    DatosEmpresa.Items(Index).BackColor = System.Drawing.Color.White
                    DatosEmpresa.Items(Index).ForeColor = System.Drawing.Color.Red
                End If
            Next
        Catch
            Response.Redirect(Application("PaginaError") + "?back=-2&err=-1&error=" + Codificar.QuitarCambioDeLinea(Err.Description, Sql))
        Finally
            Cnn1.Close()
        End Try

    End Sub

    ''' <summary>
    ''' Switches between folio search ("1") and company search ("2"), and also cancels any pending
    ''' reassignment by resetting the flag.
    ''' </summary>
    Private Sub RadioTipoBusqueda_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioTipoBusqueda.SelectedIndexChanged
        BanderaEmpresa.Text = "0"
        Dim valor As String
        valor = RadioTipoBusqueda.SelectedItem.Value
        If valor = "1" Then
            PanelBusquedaFolio.Visible = True
            PanelBusquedaEmpresas.Visible = False
            Javascript.SetFocusControl("CFolios", Page)
        ElseIf valor = "2" Then
            PanelBusquedaEmpresas.Visible = True
            PanelBusquedaFolio.Visible = False
            Javascript.SetFocusControl("CBusqueda", Page)
        End If
    End Sub

    Private Sub DatosEmpresa_PageIndexChanged(ByVal source As Object, ByVal e As System.Web.UI.WebControls.DataGridPageChangedEventArgs) Handles DatosEmpresa.PageIndexChanged
        DatosEmpresa.CurrentPageIndex = e.NewPageIndex
        DoDataBindEmpresas(Session("EmpSql"))
    End Sub

    ''' <summary>
    ''' Picking a company has two meanings. With the flag at "1" it is the reassignment target: the
    ''' flag becomes "2", the company and its department are stored and BuscarNota runs again on the
    ''' same folio. Otherwise it sets the company filter for the time-range search and shows the
    ''' date panel.
    ''' </summary>
    Private Sub DatosEmpresa_EditCommand(ByVal source As Object, ByVal e As System.Web.UI.WebControls.DataGridCommandEventArgs) Handles DatosEmpresa.EditCommand
        ' This is a string comparison on cell 0, so numbers starting above '0' pass.
        If e.Item.Cells(0).Text > "0" Then
            If BanderaEmpresa.Text = "1" Then
                BanderaEmpresa.Text = "2"
                CNumEmpresa2.Text = e.Item.Cells(0).Text
                CNumDepto.Text = e.Item.Cells(8).Text
                If BuscarNota(LNumMov.Text) Then
                    PanelNota.Visible = True
                    PanelBusquedaRapida.Visible = False
                Else
                    Titulo.Text = "NO ENCOTRADO"
                End If
            Else
                DoDataBindEmpresa(e.Item.Cells(0).Text)
                CNumEmpresa.Text = e.Item.Cells(0).Text
                PanelEmpresa.Visible = False
                PanelFechas.Visible = True
                PanelTipoBusqueda.Visible = False
            End If
        End If

    End Sub

    ''' <summary>
    ''' Shows the selected company's name, abbreviation and RFC. A missing row is ignored by the
    ''' empty Catch, so the previous text stays on screen.
    ''' </summary>
    Protected Sub DoDataBindEmpresa(ByVal NumEmpresa As Integer)
        Dim Lector As SqlDataReader
        Dim Cmd As New SqlCommand
        Dim Sql As String
        Dim Cnn1 As SqlConnection
        Dim ConexMgr As String

        ConexMgr = Application("Conexion")
        Try
            Cnn1 = New SqlConnection(ConexMgr)
            Cnn1.Open()
            Cmd.Connection = Cnn1
        Catch
            Response.Redirect(Application("PaginaError") + "?back=-1&err=0&ref=Base Datos: " + Application("BD") + ", Servidor: " + Application("Servidor") + "&error=" + Codificar.QuitarCambioDeLinea(Err.Description, ""))
        End Try


        Try
            Sql = "Select RazonSocial, Siglas, RFC " & _
            "From TEmpresas Where NumEmpresa = " & NumEmpresa.ToString
            Cmd.CommandText = Sql
            Lector = Cmd.ExecuteReader()
            Lector.Read()
            CRazonSocial.Text = Lector("RazonSocial")
            CSiglas.Text = Lector("Siglas")
            CRFC.Text = Lector("RFC")
        Catch
        Finally
            Cnn1.Close()
        End Try
        Return
    End Sub

    ''' <summary>
    ''' Leaves for the main menu page without changing any data.
    ''' </summary>
    Private Sub BtnSalir_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BtnSalir.Click
        Response.Redirect("/centro/selvoto.aspx")
    End Sub

End Class
