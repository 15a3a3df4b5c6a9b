Imports Microsoft.VisualBasic
Imports System
Imports System.Web
Imports System.Web.UI
Imports System.Web.UI.WebControls
Imports System.Web.SessionState
Imports System.Data.SqlClient
Imports System.Text.RegularExpressions
''' <summary>
''' Builds and issues an invoice for one company from its unbilled TMovs rows. Page_Load checks the
''' session, the series and the permission and fills the lists. BtnAceptar and BtnActualizar build a
''' preview in DatosFactura. The payment buttons choose payment movements whose total sets an
''' adjustment row. BtnRealizarFactura writes the invoice in one transaction and then prints it.
''' State between requests lives in Session values and in page fields such as CTickets, DeptosSql,
''' ProductosSql, NumMovsPagos, LTotalPagos, CMontoAjuste and CTipoMovimiento.
''' </summary>
Public Class factura_debito
    Inherits System.Web.UI.Page
    Implements System.Web.SessionState.IRequiresSessionState


    ''' <summary>
    ''' Runs on every request, first visits and postbacks alike, and before any button handler. Its
    ''' redirects for a missing series, a connection failure or a denied permission therefore stop
    ''' every handler too. Series, folio, station and IVA are reloaded each time, while lists, dates
    ''' and the company header are filled only on the first visit.
    ''' </summary>
    Private Sub Page_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'Put user code to initialize the page here
        Dim Conexion As String = CType(Application("Conexion"), String)
        Dim CnnBDR As SqlConnection = Nothing
        Dim CmdBDR As New SqlCommand
        Dim RegBDR As SqlDataReader = Nothing
        Dim Cadena As String = ""

        Try
            ' The identifier is derived from the previous session value and the posted
            ' idenvalidar2. It is written both to the session and to the hidden idenvalidar field,
            ' so the redirects built later to the company list carry it forward.
            Session("CadenaLID") = Identificador.ObtenerCadenaLID(Request.ServerVariables("REMOTE_ADDR"))
            Session("idenvalidar") = Identificador.ObtenerIdentificador(CStr(Application("Conexion")), CStr(Session("IDSession")), CStr(Session("idenvalidar")), Request.Item("idenvalidar2"), 1)
            idenvalidar.Value = CStr(Session("idenvalidar"))
        Catch
            Response.Redirect(CStr(Application("PaginaError")) + "?back=-1&err=1100&error=" + Codificar.QuitarCambioDeLinea(Err.Description, ""))
        End Try

        Try
            ' The session ID is kept as the adaptador value. It is the key used below to find this
            ' workstation in TEstacionesTrabajo, and it is also passed on in the redirects to the
            ' company list.
            Session("adaptador") = Session("IDSession")
            adaptador.Value = CStr(Session("adaptador"))
        Catch
            Response.Redirect(CStr(Application("PaginaError")) + "?back=-1&err=1100&error=" + Codificar.QuitarCambioDeLinea(Err.Description, ""))
        End Try
        '***** Mostrar si la Factura tiene Serie
        If Session("NumSerie1") = "" Then
            ' Regresar records this page and company so that the series selection page can come
            ' back here once a series is chosen.
            Session("Regresar") = "/centro/facturacion/factura_deposito/factura_debito.aspx?opcion=7&NumEmpresa=" & CStr(Request.Item("NumEmpresa"))
            Response.Redirect("/centro/facturacion/selecciona_serie.aspx?Opcion=77")
        End If
        '*************************************************************
        If Session("NumSerie2") = "1" Then
            ' Only a NumSerie2 of "1" shows the button for switching series.
            BtnCambiarSerie.Visible = True
        Else
            BtnCambiarSerie.Visible = False
        End If
        ' The company number comes from the query string and is concatenated into several queries
        ' below, so only digits, commas, periods, signs and exponent letters are kept.
        CNumEmpresa.Text = NumerosSql(CStr(Request.Item("NumEmpresa")))
        ' Page_Load always runs before the click events, so every handler that builds SQL from
        ' these posted fields sees the stripped values.
        LimpiarCapturas()
        Try
            'Conectarme a la Base de Datos
            CnnBDR = New SqlConnection(Conexion)
            CnnBDR.Open()
            CmdBDR.Connection = CnnBDR
        Catch
            ' The error page receives the database and server names from Application together with
            ' the error text, with line breaks removed.
            Response.Redirect(CStr(Application("PaginaError")) + "?back=-1&err=0&ref=Base Datos: " & CStr(Application("BD")) & ", Servidor: " & CStr(Application("Servidor")) & "&error=" + Codificar.QuitarCambioDeLinea(Err.Description, ""))
        End Try

        'Verificar Que el Usuario tenga Acceso a esta Pagina
        'Introduzca el Numero de permiso
        '        0 no tiene acceso a la tabla
        '        1 accedio normal con nombre de usuario y password
        '       -1 usuario no tiene privilegios 
        '        2 alta suspendida
        Dim Selvoto As New ClassSelvoto

        ' Permission 77 is checked against the identifier stored above. On success the user's
        ' nickname and number fill LUsuario and CNumUsuario. CNumUsuario is later written into
        ' TFacturas and passed to AjusteFacturaDebito.
        Select Case Selvoto.Permiso(CStr(Application("Conexion")), CStr(Session("idenvalidar")), 77)
            Case 0
                CnnBDR.Close()
                Response.Redirect(CStr(Application("PaginaError")) + "?back=-1&err=0&ref=Base Datos: " & CStr(Application("BD")) & ", Servidor: " & CStr(Application("Servidor")) & "&error=" + Codificar.QuitarCambioDeLinea(Err.Description, ""))
            Case -1
                Session("mensaje1") = "Usuario no tiene Privilegios"
                Session("mensaje2") = "Privilegio Denegado: Factura Credito"
                Session("mensaje3") = "Opcion: Facturacion Credito"
                Session("mensaje4") = ""
                CnnBDR.Close()
                Response.Redirect("/centro/selvoto.asp?mensaje=1")
            Case 1
                LUsuario.Text = CStr(Selvoto.SobreNombre)
                CNumUsuario.Text = CStr(Selvoto.NumUsuario)
            Case 2
                Session("mensaje1") = "Usuario Suspendido"
                Session("mensaje2") = "Pongase en Contacto con"
                Session("mensaje3") = "el Administrador del Sistema"
                Session("mensaje4") = ""
                CnnBDR.Close()
                Response.Redirect("/centro/selvoto.asp?mensaje=1")
        End Select

        '******* Leer de TSeriesFact el max Folio de Factura
        Cadena = "Select " & vbTab _
                            & "NumSerie, Descripcion, NumFacturaSerie, SerieElectronica From TSeriesFact " _
                            & "Where NumSerie = " + Session("NumSerie1")
        Try
            ' If the series row does not exist, Read returns False and reading a column throws.
            ' That lands in the Catch, which sends the user back to choose a series.
            CmdBDR.CommandText = Cadena
            RegBDR = CmdBDR.ExecuteReader
            RegBDR.Read()
            CNumFactura.Text = CStr(RegBDR.Item("NumFacturaSerie"))


            CNumSerie.Text = CStr(RegBDR.Item("NumSerie"))
            CDescripcionSerie.Text = CStr(RegBDR.Item("Descripcion"))
            ' The label joins the series description and the folio, so a description "A" and folio
            ' 120 show as "A120".
            LNumFactura.Text = CStr(RegBDR.Item("Descripcion") + RegBDR.Item("NumFacturaSerie").ToString)

            ' For an electronic series, the emission date field is hidden and set to today's short
            ' date, both in the field and in Session, so the user cannot edit it.
            If RegBDR.Item("SerieElectronica") = 1 Then
                Me.controlFacturacionElectronica.Visible = True
                CFechaEmision.Visible = False
                LFechaEmision.Visible = False
                Session.Item("FechaEmision") = FormatDateTime(Now, 2)
                CFechaEmision.Value = FormatDateTime(Now, 2)
            Else
                Me.controlFacturacionElectronica.Visible = False
            End If

            RegBDR.Close()
        Catch

            Session("Regresar") = "/centro/facturacion/factura_deposito/factura_debito.aspx?opcion=7&NumEmpresa=" & CStr(Request.Item("NumEmpresa"))
            CnnBDR.Close()
            Response.Redirect("/centro/facturacion/selecciona_serie.aspx")
        End Try

        '******* Leer de TEstacionesTrabajo el NumEs
        Try
            ' The station number found here is the first argument of AjusteFacturaDebito. If no
            ' row matches, the empty Catch leaves CNumEs with whatever value it already held.
            Cadena = "Select NumEs From TEstacionesTrabajo " _
                                & "Where Identificador = '" + Session("adaptador") + "'"
            CmdBDR.CommandText = Cadena
            RegBDR = CmdBDR.ExecuteReader
            RegBDR.Read()
            CNumEs.Text = CStr(RegBDR.Item("NumEs"))
            RegBDR.Close()
        Catch


        End Try
        ' Lists, company data and default dates are loaded only on the first visit. On postbacks
        ' the controls keep their view state, and rebinding them would discard the user's
        ' selections and date edits.
        If Me.Page.IsPostBack = False Then

            controlFacturacionElectronica.Cambiar(False)
            ' The browser changes the button's text and colour on click while the postback still
            ' proceeds. The server-side guard against a second submission is Session("Esperame").
            BtnRealizarFactura.Attributes.Add("onclick", "javascript:this.value='ESPERE.....';this.style.backgroundColor='red';")
            Session("RealizandoFactura") = "NO"

            ' Reset to "0" when the page is first opened. BtnRealizarFactura sets it to "1" on its
            ' first click, and any later click in the same session is sent to the company list
            ' instead of invoicing again.
            Session("Esperame") = "0"

            ' One adapter and one DataSet serve departments, products and payment types. The
            ' adapter is created with the departments query, and its SelectCommand text is swapped
            ' for each following table, all on the connection opened above.
            Dim CmdBD As SqlDataAdapter = Nothing
            Dim DtSetEstaciones As New DataSet

            ' Inicia Crear Departamentos
            Try
                Cadena = "Select NumDepto, Descripcion From TDeptos Where NumEmpresa = " & CNumEmpresa.Text
                CmdBD = New SqlDataAdapter(Cadena, CnnBDR)
                ' Fill leaves an already open connection open, so the shared connection stays
                ' usable for the readers that follow.
                CmdBD.Fill(DtSetEstaciones, "TDeptos")
                Deptos.DataTextField = "Descripcion"
                Deptos.DataValueField = "NumDepto"
                Deptos.DataSource = DtSetEstaciones.Tables("TDeptos").DefaultView
                Deptos.DataBind()
            Catch
                CnnBDR.Close()
                Response.Redirect(CStr(Application("PaginaError")) & "?back=-1&err=165&error=" & Codificar.QuitarCambioDeLinea(Err.Description, Cadena))
            End Try

            ' Inicia crear productos
            Try
                ' Product 0 is left out of the pick list. Movements with product 0 are still
                ' reached through the "0," prefix the movement queries put before ProductosSql.
                Cadena = "Select Producto, Descripcion From TProductos Where Producto > 0 "
                CmdBD.SelectCommand.CommandText = Cadena
                CmdBD.Fill(DtSetEstaciones, "TProductos")

                Productos.DataTextField = "Descripcion"
                Productos.DataValueField = "Producto"
                Productos.DataSource = DtSetEstaciones.Tables("TProductos").DefaultView
                Productos.DataBind()

            Catch ELink As System.Exception
                CnnBDR.Close()
                Response.Redirect(CStr(Application("PaginaError")) & "?back=-1&err=56&error=" & Codificar.QuitarCambioDeLinea(Err.Description, Cadena))
            End Try

            'Llenar el Select TipoPago
            Try
                Cadena = "Select * From TTPago "
                CmdBD.SelectCommand.CommandText = Cadena
                CmdBD.Fill(DtSetEstaciones, "TTPago")
                CTipoPago.DataTextField = "Descripcion"
                CTipoPago.DataValueField = "TipoPago"
                CTipoPago.DataSource = DtSetEstaciones.Tables("TTPago").DefaultView
                CTipoPago.DataBind()

            Catch ERegCMS As System.Exception
                CnnBDR.Close()
                Response.Redirect(CStr(Application("PaginaError")) & "?back=-1&err=68&error=" & Codificar.QuitarCambioDeLinea(Err.Description, Cadena))
            End Try


            'Llenar de Pagos 
            DoDataBindPagos("0")

            '******* Leer de TComentarios 
            Try
                ' Comment number 1 seeds the free text box. If that comment is missing or
                ' cancelled, the empty Catch leaves the box as it is.
                Cadena = "Select Comentario From TComentarios Where NumComentario = 1 and Cancelado = 0"
                CmdBDR.CommandText = Cadena
                RegBDR = CmdBDR.ExecuteReader
                RegBDR.Read()
                CInfoAdicional.Text = CStr(RegBDR.Item("Comentario"))

            Catch

            Finally
                RegBDR.Close()
            End Try

            '******* Leer de TEmpresas 
            Try
                ' FechaInicial is the date of the oldest unbilled movement of type 0, 1 or 3 for
                ' this company, or FechaUltFact when there is none. The default period therefore
                ' reaches back to the first pending movement.
                Cadena = "Select" & vbTab & "NumEmpresa, RazonSocial, Siglas, RFC, FechaUltFact, " _
                                        & "Direccion=LTrim(RTrim(Direccion))+' '+LTrim(RTrim(Colonia))+', '+Ciudad+' '+(Select Descripcion From TEstados Where Estado = TEmpresas.Estado), " _
                                        & "FechaInicial=isnull((Select Min(FechaFact) From TMovs Where NumEmpresa = TEmpresas.NumEmpresa and NumFactura = 0 and TipoMov in (0, 1, 3)), FechaUltFact) " _
                                    & "From TEmpresas " _
                                    & "Where NumEmpresa = " & CNumEmpresa.Text
                CmdBDR.CommandText = Cadena
                RegBDR = CmdBDR.ExecuteReader
                RegBDR.Read()
                CNumEmpresa.Text = CStr(RegBDR.Item("NumEmpresa"))
                LRazonSocial.Text = CStr(RegBDR.Item("RazonSocial"))
                LSiglas.Text = CStr(RegBDR.Item("Siglas"))
                LRFC.Text = CStr(RegBDR.Item("RFC"))
                LDireccion.Text = CStr(RegBDR.Item("Direccion"))
                ' The default period runs from that first pending date to today, and the emission
                ' date starts at today.
                CFechaEmision.Value = FormatDateTime(Now, 2)
                CFechaInicial.Value = FormatDateTime(CDate(RegBDR.Item("FechaInicial")), 2)
                CFechaFinal.Value = CFechaEmision.Value

                ' Times are kept as four characters, taken as the first two and last two
                ' characters of the short time: "09:45" becomes "0945". Every query splits them
                ' back as Left 2, ":" and Right 2. The start time is taken one minute before the
                ' oldest pending movement.
                CHoraInicial.Text = Left(FormatDateTime(DateAdd(DateInterval.Minute, -1, CDate(RegBDR.Item("FechaInicial"))), DateFormat.ShortTime), 2) & Right(FormatDateTime(DateAdd(DateInterval.Minute, -1, CDate(RegBDR.Item("FechaInicial"))), DateFormat.ShortTime), 2)
                CHoraFinal.Text = Left(FormatDateTime(Now(), DateFormat.ShortTime), 2) & Right(FormatDateTime(Now(), DateFormat.ShortTime), 2)

            Catch
                CnnBDR.Close()
                Response.Redirect(CStr(Application("PaginaError")) & "?back=-1&err=160&ref=" & CNumEmpresa.Text & "&error=" + Codificar.QuitarCambioDeLinea(Err.Description, Cadena))
            Finally
                RegBDR.Close()
            End Try

            ' The range validators keep the emission date between the value returned by
            ' Fechas.FechaFacturacionInicial(-1) and today.
            REFechaEmision.ValueToCompare = Fechas.FechaFacturacionInicial(-1)
            REFechaEmision2.ValueToCompare = FormatDateTime(Now, 2)


        End If

        ' The error branches above close the connection themselves before redirecting, so this
        ' close is only reached on the normal path.
        CnnBDR.Close()
        CnnBDR = Nothing
        ' The IVA percentage depends on the emission date and is recomputed on each request, so
        ' previews use the rate for the date currently in the field. A negative result marks
        ' failure. A value of 16 is later applied as 16/100.
        CIVA.Text = Facturas.DameIVA(CStr(Application("Conexion")), CDate(CFechaEmision.Value))
        If CInt(CIVA.Text) < 0 Then
            Response.Redirect(CStr(Application("PaginaError")) + "?back=-1&err=-1&error=" + Codificar.QuitarCambioDeLinea("No se pudo obtener el valor del IVA", ""))
        End If

    End Sub

    ''' <summary>
    ''' The order matters. VerificarDeptosProductos fills DeptosSql and ProductosSql,
    ''' DoDataBindTicketsFactura uses them to list the movements and set CTickets, and
    ''' GenerarFacturaPrevia filters on all three.
    ''' </summary>
    Private Sub BtnAceptar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnAceptar.Click
        VerificarDeptosProductos()
        DoDataBindTicketsFactura()
        GenerarFacturaPrevia()


    End Sub

    ''' <summary>
    ''' Builds the preview in DatosFactura from the tickets in CTickets, the chosen departments and
    ''' products, and the period. It totals the lines into LSubtotal, LIVA and LTotal, then calls
    ''' AgregarAjuste to add the payment adjustment. Later code reads the grid by cell position: 0
    ''' volume, 1 description, 2 price, 3 amount with IVA, 6 IEPS per unit, 7 total IEPS, 8 IVA.
    ''' </summary>
    Protected Sub GenerarFacturaPrevia()
        Dim CmdBD As SqlDataAdapter = Nothing
        Dim CmdBDR As New SqlCommand
        Dim CnnBDR As SqlConnection = Nothing
        Dim RegBDR As SqlDataReader = Nothing
        Dim DtSetEmpresas As New DataSet
        Dim Cadena As String = ""
        Dim Conexion As String = CType(Application("Conexion"), String)
        Dim TotalPagos As Double
        Dim TotalIVA As Double
        Dim i As Integer
        Dim NumRegistros As Integer = 0
        ' Holds the movement types for the count query: "3" alone, widened to "0, 1, 3" when
        ' charges and credits are included.
        Dim MovimientosTipo As String = "3"


        Try
            'Conectarme a la Base de Datos
            CnnBDR = New SqlConnection(Conexion)
            CnnBDR.Open()
            CmdBDR.Connection = CnnBDR
        Catch
            Response.Redirect(CStr(Application("PaginaError")) & "?back=-1&err=0&ref=Base Datos: " & CStr(Application("BD")) & ", Servidor: " & CStr(Application("Servidor")) & "&error=" + Codificar.QuitarCambioDeLinea(Err.Description, ""))
        End Try
        ' The charges and credits row is loaded first into the TMovimientos table. The product
        ' rows are appended to that same table below, so when this box is checked "Cargos" is the
        ' first line of the preview.
        If ChkCargosAbonos.Checked = True Then
            'Tambien Facturar Cargos y Abonos

            Try
                ' Set DateFormat dmy makes the server read the quoted dates as day, month, year.
                ' The single row nets the type 1 sums minus the type 0 sums within the tickets and
                ' period, and ImporteDesglosado removes the IVA. For example, 1160 of charges, no
                ' credits and IVA 16 give 1160 and 1160/1.16 = 1000. The row's IVA column is 0 and
                ' is filled in after binding.
                Cadena = "Set DateFormat dmy " _
                            & "Select Volumen=' ', IEPS = 0.00000, TotalIVA = 0.00000, TotalIEPS = 0.00000, Descripcion='Cargos', Precio=' ', PrecioDesglosado=' ', " _
                                & "Importe=(isnull((  Select Sum(Monto) From TMovs WHERE TipoMov = 1 AND NumEmpresa = " & CNumEmpresa.Text & " AND NumFactura = 0 And NumMov in (" & CTickets.Text & ") And NumEs > 0 AND FechaFact Between '" & CFechaInicial.Value & " " & Left(CHoraInicial.Text, 2) & ":" & Right(CHoraInicial.Text, 2) & "' AND '" & CFechaFinal.Value & " " & Left(CHoraFinal.Text, 2) & ":" & Right(CHoraFinal.Text, 2) & "'),0) " _
                                            & "-isnull((   Select Sum(Monto) From TMovs WHERE TipoMov = 0 AND NumEmpresa = " & CNumEmpresa.Text & " AND NumFactura = 0 AND NumMov in (" & CTickets.Text & ") And NumEs > 0 AND FechaFact Between '" & CFechaInicial.Value & " " & Left(CHoraInicial.Text, 2) & ":" & Right(CHoraInicial.Text, 2) & "' AND '" & CFechaFinal.Value & " " & Left(CHoraFinal.Text, 2) & ":" & Right(CHoraFinal.Text, 2) & "'),0)), " _
                                & "ImporteDesglosado=(isnull((  Select Sum(Monto) From TMovs WHERE TipoMov = 1 AND NumEmpresa = " & CNumEmpresa.Text & " AND NumFactura = 0 And NumMov in (" & CTickets.Text & ") And NumEs > 0 AND FechaFact Between '" & CFechaInicial.Value & " " & Left(CHoraInicial.Text, 2) & ":" & Right(CHoraInicial.Text, 2) & "' AND '" & CFechaFinal.Value & " " & Left(CHoraFinal.Text, 2) & ":" & Right(CHoraFinal.Text, 2) & "'),0) " _
                                            & "-isnull((   Select Sum(Monto) From TMovs WHERE TipoMov = 0 AND NumEmpresa = " & CNumEmpresa.Text & " AND NumFactura = 0 AND NumMov in (" & CTickets.Text & ") And NumEs > 0 AND FechaFact Between '" & CFechaInicial.Value & " " & Left(CHoraInicial.Text, 2) & ":" & Right(CHoraInicial.Text, 2) & "' AND '" & CFechaFinal.Value & " " & Left(CHoraFinal.Text, 2) & ":" & Right(CHoraFinal.Text, 2) & "'),0))/(1 + " + CIVA.Text + "/100.0) into #Temporal"
                CmdBDR.CommandText = Cadena
                ' The temporary table belongs to this connection's session, so the adapter below
                ' has to read it through the same open connection.
                CmdBDR.ExecuteNonQuery()
                ' A zero net is filtered out, so no empty charges line appears.
                Cadena = "Select * From #Temporal Where ImporteDesglosado <> 0"
                CmdBD = New SqlDataAdapter(Cadena, CnnBDR)
                CmdBD.Fill(DtSetEmpresas, "TMovimientos")
                DatosFactura.DataSource = DtSetEmpresas.Tables("TMovimientos").DefaultView
                DatosFactura.DataBind()
            Catch
                CnnBDR.Close()
                Response.Redirect(CStr(Application("PaginaError")) & "?back=-1&err=-1&error=" + Codificar.QuitarCambioDeLinea(Err.Description, Cadena))
            End Try
            MovimientosTipo = "0, 1, 3"
        End If

        Try
            ' Groups the type 3 movements into #FC by product, price and IEPS. Price and amount
            ' without IVA, and the IVA itself, come from dbo.MontoSinIVAConIEPS and dbo.MontoIVA
            ' for the emission date. TotalIEPS is the summed volume times the IEPS per unit.
            Cadena = "Set DateFormat dmy " _
            & "SELECT " & vbTab & " Volumen = SUM(TMovs.Volumen), " _
                    & "Descripcion = TProductos.Descripcion, " _
                    & "Precio = Round(TMovs.Precio,2), " _
                    & "IEPS = TMovs.IEPS, " _
                    & "PrecioDesglosado = Round(dbo.MontoSinIVAConIEPS(TMovs.Precio, 1, TMovs.IEPS, '" + CFechaEmision.Value.ToString + "'), 2), " _
                    & "Importe = SUM(TMovs.Monto)," _
                    & "ImporteDesglosado = Round(dbo.MontoSinIVAConIEPS(Sum(TMovs.Monto), Sum(TMovs.Volumen), TMovs.IEPS, '" + CFechaEmision.Value.ToString + "'), 2), " _
                    & "TotalIEPS = SUM(TMovs.Volumen) * TMovs.IEPS, " _
                    & "TotalIVA  = dbo.MontoIVA(Sum(TMovs.Monto), SUM(TMovs.Volumen), TMovs.IEPS, '" + CFechaEmision.Value.ToString + "') " _
                & " into #FC " _
                & " FROM TMovs INNER JOIN TProductos ON TMovs.Producto = TProductos.Producto " _
                    & "WHERE " & vbTab & "TMovs.TipoMov = 3 AND TMovs.NumEmpresa = " & CNumEmpresa.Text & " AND TMovs.NumFactura = 0 AND TMovs.NumMov in (" & CTickets.Text & ") " _
                            & "And TProductos.Producto > 0 " _
                            & "AND TProductos.Producto in (" & ProductosSql.Text & ") AND TMovs.NumDepto in (" & DeptosSql.Text & ") " _
                            & "AND TMovs.NumEs > 0 " _
                            & "AND TMovs.FechaFact Between '" & CFechaInicial.Value & " " & Left(CHoraInicial.Text, 2) & ":" & Right(CHoraInicial.Text, 2) & "' AND '" & CFechaFinal.Value & " " & Left(CHoraFinal.Text, 2) & ":" & Right(CHoraFinal.Text, 2) & "' " _
                & "GROUP BY TProductos.Producto, TMovs.Precio, TMovs.IEPS, TProductos.Descripcion Order By TProductos.Descripcion "
            CmdBDR.CommandText = Cadena
            CmdBDR.ExecuteNonQuery()

            ' Regroups #FC by description, price and IEPS, so products that share a description
            ' and price become a single line with summed volume, amounts and taxes.
            Cadena = "SELECT " & vbTab & "Descripcion, Precio, IEPS, TotalIEPS = Sum(TotalIEPS), TotalIVA = Sum(TotalIVA), PrecioDesglosado, " _
                                & "Volumen = SUM(Volumen), Importe = SUM(Importe), ImporteDesglosado = SUM(ImporteDesglosado) " _
                                & "FROM #FC " _
                            & "Group By Descripcion, Precio, PrecioDesglosado, IEPS"
            CmdBD = New SqlDataAdapter(Cadena, CnnBDR)
            ' When the charges row was already loaded, Fill appends to the existing TMovimientos
            ' table, matching columns by name, so both queries end up in one grid.
            CmdBD.Fill(DtSetEmpresas, "TMovimientos")
            DatosFactura.DataSource = DtSetEmpresas.Tables("TMovimientos").DefaultView
            DatosFactura.DataBind()
            ' The charges row arrives with IVA 0, so its IVA is derived from its amount: 116 with
            ' IVA 16 gives 116/1.16 × 0.16 = 16.
            For i = 0 To DatosFactura.Items.Count - 1
                If DatosFactura.Items.Item(i).Cells(1).Text = "Cargos" Then
                    DatosFactura.Items.Item(i).Cells(8).Text = ((CDbl(DatosFactura.Items.Item(i).Cells(3).Text) / (1 + (CDbl(CIVA.Text) / 100)))) * (CDbl(CIVA.Text) / 100)
                End If
            Next
        Catch
            CnnBDR.Close()
            Response.Redirect(CStr(Application("PaginaError")) & "?back=-1&err=10&ref=" & CNumEmpresa.Text & "&error=" + Codificar.QuitarCambioDeLinea(Err.Description, Cadena))
        End Try
        'Si no encuentro movimientos que facturar, mando mensaje y no deplego panelfactura
        'Cuantos registros obtuvo 

        Try
            Cadena = "Set DateFormat dmy " _
                                & "Select Count(*) as Cuantos From TMovs " _
                                & "WHERE TipoMov in (" & MovimientosTipo & ") AND NumEmpresa = " & CNumEmpresa.Text & " AND NumFactura = 0 " _
                                    & "AND NumMov in (" & CTickets.Text & ") And NumEs > 0 AND Producto in (0," + ProductosSql.Text + ") " _
                                    & "AND NumDepto in (0," + DeptosSql.Text + ") " _
                                    & "AND FechaFact Between '" & CFechaInicial.Value & " " & Left(CHoraInicial.Text, 2) & ":" & Right(CHoraInicial.Text, 2) & "' " _
                                        & "AND '" & CFechaFinal.Value & " " & Left(CHoraFinal.Text, 2) & ":" & Right(CHoraFinal.Text, 2) & "'"
            CmdBDR.CommandText = Cadena
            RegBDR = CmdBDR.ExecuteReader
            RegBDR.Read()
            NumRegistros = CInt(RegBDR.Item("Cuantos"))
            RegBDR.Close()
        Catch
            CnnBDR.Close()
            Response.Redirect(CStr(Application("PaginaError")) & "?back=-1&err=11&error=" + Codificar.QuitarCambioDeLinea(Err.Description, Cadena))
        End Try

        ' An empty grid means nothing matched the tickets, filters and period, and the invoice
        ' panel is hidden.
        If DatosFactura.Items.Count = 0 Then
            Mensaje.alert("No se Encontro Ningun Movimiento con estas Fechas")
            PanelFactura.Visible = False
        Else
            'Calcular el Monto de Cada Ticket
            For i = 0 To DatosFactura.Items.Count - 1
                Try
                    ' A non-numeric cell makes CDbl throw. The Catch then hides the panel and
                    ' jumps to Salir, which still closes the connection. The Finally refreshes the
                    ' three labels on every pass, so they always hold the totals up to the last
                    ' row read. The subtotal is the total minus the IVA.
                    TotalPagos = TotalPagos + CDbl(DatosFactura.Items.Item(i).Cells(3).Text)
                    TotalIVA = TotalIVA + CDbl(DatosFactura.Items.Item(i).Cells(8).Text)
                Catch
                    Mensaje.alert("No se Encontro Ningun Movimiento con estas Fechas   2")
                    PanelFactura.Visible = False
                    GoTo Salir
                Finally
                    LSubtotal.Text = FormatCurrency(CDbl(TotalPagos) - CDbl(TotalIVA), , , , )
                    LTotal.Text = FormatCurrency(CDbl(TotalPagos), , , , )
                    LIVA.Text = FormatCurrency(CDbl(TotalIVA), , , , )
                End Try
                Try
                    ' Volume is reformatted with two decimals and thousands separators, so 1234.5
                    ' becomes "1,234.50"; BtnRealizarFactura strips the commas before inserting
                    ' it. Cell 4, the price without IVA, becomes currency. A failure here leaves
                    ' the raw text.
                    DatosFactura.Items.Item(i).Cells(0).Text = FormatNumber(DatosFactura.Items.Item(i).Cells(0).Text, 2, , , )
                    DatosFactura.Items.Item(i).Cells(4).Text = FormatCurrency(DatosFactura.Items.Item(i).Cells(4).Text, , , , )
                Catch
                End Try
            Next

            ' A negative total only raises a warning. The panel is still shown, and
            ' BtnRealizarFactura makes its own check of the total.
            If CDbl(TotalPagos) < 0 Then
                Mensaje.alert("La Cantidad a Facturar debe ser mayor que CERO")
            End If
            PanelFactura.Visible = True
            ' Rebinds the grid with the payment adjustment row, and the totals are recomputed
            ' there.
            AgregarAjuste()
        End If
' Reached both after a normal build and from a failed total, so the connection is closed in both
' cases.
Salir:
        CnnBDR.Close()
        CnnBDR = Nothing

    End Sub

    Private Sub BtnCancelar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnCancelar.Click
        ' Returns to the company list, carrying the opcion from the query string and the current
        ' identifier.
        Response.Redirect("/centro/facturacion/listar_empresas_factura.aspx?opcion=" & CStr(Request.Item("opcion")) & "&idenvalidar=" & CStr(idenvalidar.Value))
    End Sub

    ''' <summary>
    ''' Issues the invoice shown in the preview. The folio, lines, movement marks, header, next
    ''' folio, company date and adjustment are all written in the transaction named
    ''' "FacturaCredito", so a failing step rolls back the earlier ones before redirecting to the
    ''' error page. Only after the commit is the invoice printed and the user sent to the company
    ''' list with the electronic file name.
    ''' </summary>
    Private Sub BtnRealizarFactura_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnRealizarFactura.Click
        Dim CmdBDR As New SqlCommand
        Dim CnnBD As SqlConnection = Nothing
        Dim trn As SqlTransaction = Nothing
        Dim RegBDR As SqlDataReader = Nothing
        Dim Cadena As String = ""
        Dim Conexion As String = CType(Application("Conexion"), String)
        Dim i As Integer
        Dim TotalPagos As Double
        Dim Comentarios As String
        Dim Descripcion As String
        Dim RutaCompletaArchivo As String
        Dim ArchivoFactura As String
        Dim NombreArchivoFacturaElectronica As String
        Dim DevolverFacturaEn1Archivo As Boolean
        Dim CarpetaEnFE_PDF As String
        Dim TipoFacturaElectronica As Integer

        ' The first click sets Esperame to "1". A later click in the same session is redirected
        ' here, before anything is written.
        If Session("Esperame") = "1" Then
            Response.Redirect("/centro/facturacion/listar_empresas_factura.aspx?opcion=7&idenvalidar=" & CStr(idenvalidar.Value) & "&adaptador=" & adaptador.Value)
        End If
        Session("Esperame") = "1"

        ' The concept starts with the invoiced period, in the same date and HH:mm form the queries
        ' use. Each line inserted below appends its own summary.
        Comentarios = "Factura de Ventas Credito Periodo: " & CFechaInicial.Value & " " & Left(CHoraInicial.Text, 2) & ":" & Right(CHoraInicial.Text, 2) & " a " & CFechaFinal.Value & " " & Left(CHoraFinal.Text, 2) & ":" & Right(CHoraFinal.Text, 2) & " "
        If FormatNumber(LTotal.Text, 2, , , ) < "0" Then
            Mensaje.alert("No se puede Facturar la Cantidad:" + LTotal.Text)
        Else
            'Facturar depositos a la Empresa NumEmpresa
            'Actualizar la tabla de facturas con todos los cargos,Actualizar la tabla de TMovimientos en que ya se facturaron
            'los depositos
            'Verificar que el IVa Sea el Adecuado
            CIVA.Text = Facturas.DameIVA(CStr(Application("Conexion")), CDate(CFechaEmision.Value))
            ' The rate is read again for the posted emission date, so the lines and the header use
            ' the current rate even if the preview was built earlier.
            If CInt(CIVA.Text) < 0 Then
                Response.Redirect(CStr(Application("PaginaError")) + "?back=-1&err=-1&error=" + Codificar.QuitarCambioDeLinea("No se pudo obtener el valor del IVA", ""))
            End If

            Try
                'Conectarme a la Base de Datos
                CnnBD = New SqlConnection(Conexion)
                CnnBD.Open()
                ' Every following command is attached to trn. The name given here is the one each
                ' Rollback call passes.
                trn = CnnBD.BeginTransaction(IsolationLevel.ReadCommitted, "FacturaCredito")
                CmdBDR.Connection = CnnBD
                CmdBDR.Transaction = trn

            Catch
                Response.Redirect(CStr(Application("PaginaError")) & "?back=-1&err=0&ref=Base Datos: " & CStr(Application("BD")) & ", Servidor: " & CStr(Application("Servidor")) & "&error=" + Codificar.QuitarCambioDeLinea(Err.Description, ""))
            End Try


            'Facturar los Movimientos (Tickets) desde la Fecha Inicial (FechaUltFact) hasta la Fecha Final (Ahora)
            'Actualizar FechaUltFact en TEmpresas 
            'Actualizar la tabla de Facturas con Folio el Max +1 de TSeriesFact
            'Crear Movimientos de Ajuste  Calculados/Reales
            'Actualizar la TSerieFact con el Num de la Fact.. Max + 1
            Try
                ' UPDLOCK keeps the series row locked until the transaction ends, so another
                ' invoice on the same series waits instead of reading the same folio. This folio
                ' is used for every line, for the header and for the marked movements, and the
                ' series is moved to folio + 1 near the end.
                Cadena = "Select NumFacturaSerie From TSeriesFact With (UPDLOCK) Where NumSerie = " & CNumSerie.Text
                CmdBDR.CommandText = Cadena
                CNumFactura.Text = CStr(CmdBDR.ExecuteScalar())
                For i = 0 To DatosFactura.Items.Count - 1
                    If ChkComentarios.Checked = False Then
                        ' Charge, credit and adjustment lines are recognised by a description
                        ' starting with "Cargo" or "Abono". The adjustment line is the one ending
                        ' in "Factura", and a non-empty CDescripcionAjuste replaces its text.
                        If Left(DatosFactura.Items(i).Cells(1).Text, 5) = "Cargo" Or Left(DatosFactura.Items(i).Cells(1).Text, 5) = "Abono" Then
                            If Right(DatosFactura.Items(i).Cells(1).Text, 7) = "Factura" And (CDescripcionAjuste.Text <> "") Then
                                Descripcion = CDescripcionAjuste.Text
                            Else
                                Descripcion = DatosFactura.Items(i).Cells(1).Text
                            End If
                            ' These lines store only the amount and the IVA. The concept records
                            ' each one as "Abonos" or "Cargos" with its amount, chosen by the sign
                            ' of cell 3.
                            Cadena = "Insert Into TArticulosFactura (NumFactura, NumSerie, Descripcion, Monto, TotalIVA) Values (" & CNumFactura.Text & ", " & CNumSerie.Text & "," _
                                            & "'" & TextoSql(Descripcion) & "'," & DatosFactura.Items(i).Cells(3).Text & ", " & DatosFactura.Items.Item(i).Cells(8).Text & ")"
                            If CStr(Left(DatosFactura.Items.Item(i).Cells(3).Text, 1)) = "-" Then
                                Comentarios = Comentarios & " Abonos " & FormatCurrency(DatosFactura.Items(i).Cells(3).Text, , , , ) & " "
                            Else
                                Comentarios = Comentarios & " Cargos " & FormatCurrency(DatosFactura.Items(i).Cells(3).Text, , , , ) & " "
                            End If
                        Else
                            ' Product lines store volume, description, price, amount, IEPS per
                            ' unit, total IEPS and IVA. Commas are stripped from the volume
                            ' because the preview added thousands separators. The concept gets,
                            ' for example, "1,234.50 Litros de" followed by the product and its
                            ' price.
                            Cadena = "Insert Into TArticulosFactura (NumFactura, NumSerie, Volumen, Descripcion, Precio, Monto, IEPS, TotalIEPS, TotalIVA) Values (" & CNumFactura.Text & ", " & CNumSerie.Text & "," _
                                            & Replace(DatosFactura.Items(i).Cells(0).Text, ",", "") & ",'" & TextoSql(DatosFactura.Items(i).Cells(1).Text) & "'," & DatosFactura.Items(i).Cells(2).Text & "," & DatosFactura.Items(i).Cells(3).Text _
                                            & "," & DatosFactura.Items(i).Cells(6).Text & "," & DatosFactura.Items(i).Cells(7).Text & "," & DatosFactura.Items.Item(i).Cells(8).Text & ")"
                            Comentarios = Comentarios & DatosFactura.Items(i).Cells(0).Text & " Litros de " & Trim(DatosFactura.Items(i).Cells(1).Text) & " (" & DatosFactura.Items(i).Cells(2).Text & ") "
                        End If
                        CmdBDR.CommandText = Cadena
                        CmdBDR.ExecuteNonQuery()
                    End If
                    ' Every grid line is added to the total, including the ones not inserted, so
                    ' the total is also right when ChkComentarios replaces all lines with a single
                    ' one.
                    TotalPagos = CDbl(TotalPagos) + CDbl(DatosFactura.Items.Item(i).Cells(3).Text)
                Next
            Catch
                trn.Rollback("FacturaCredito")
                CnnBD.Close()
                Response.Redirect(CStr(Application("PaginaError")) & "?back=-1&err=131&error=" + Codificar.QuitarCambioDeLinea(Err.Description, Cadena))
            End Try

            'Update los Tickets Facturados
            Try

                ' Marks the invoiced type 3 tickets with this folio and series, using the same
                ' filters as the preview. The NumFactura = 0 condition leaves movements already
                ' invoiced untouched.
                Cadena = "Set DateFormat dmy " _
                                        & "Update TMovs Set NumFactura = " & CNumFactura.Text & ", NumSerie = " & CNumSerie.Text _
                                        & " WHERE " & vbTab & "TMovs.TipoMov = 3 AND TMovs.NumEmpresa = " & CNumEmpresa.Text & " AND TMovs.NumFactura = 0 " _
                                                & "AND TMovs.Producto in (" & ProductosSql.Text & ") AND TMovs.NumMov in (" & CTickets.Text & ") AND TMovs.NumDepto in (" & DeptosSql.Text & ") " _
                                                & "AND TMovs.NumEs > 0 " _
                                                & "AND TMovs.FechaFact Between '" & CFechaInicial.Value & " " & Left(CHoraInicial.Text, 2) & ":" & Right(CHoraInicial.Text, 2) _
                                                & "' AND '" & CFechaFinal.Value & " " & Left(CHoraFinal.Text, 2) & ":" & Right(CHoraFinal.Text, 2) & "' "
                CmdBDR.CommandText = Cadena
                CmdBDR.ExecuteNonQuery()
            Catch
                trn.Rollback("FacturaCredito")
                CnnBD.Close()
                Response.Redirect(CStr(Application("PaginaError")) & "?back=-1&err=404&error=" + Codificar.QuitarCambioDeLinea(Err.Description, Cadena))
            End Try

            'Update los Pagos Facturados
            Try

                ' The chosen payments are marked by movement number alone. NumMovsPagos is "0"
                ' when none were chosen.
                Cadena = "Update TMovs Set NumFactura = " & CNumFactura.Text & ", NumSerie = " & CNumSerie.Text & " WHERE " & vbTab & "NumMov in (" & NumMovsPagos.Text & ")"
                CmdBDR.CommandText = Cadena
                CmdBDR.ExecuteNonQuery()

            Catch
                trn.Rollback("FacturaCredito")
                CnnBD.Close()
                Response.Redirect(CStr(Application("PaginaError")) & "?back=-1&err=-1&error=" + Codificar.QuitarCambioDeLinea(Err.Description, Cadena))
            End Try

            'Update los Cargos
            If ChkCargosAbonos.Checked = True Then
                Try

                    ' With charges included, the type 0 and type 1 movements behind the charges
                    ' line are marked too, under the same filters as its query.
                    Cadena = "Set DateFormat dmy " _
                                            & "Update TMovs Set NumFactura = " & CNumFactura.Text & ", NumSerie = " & CNumSerie.Text & " WHERE TipoMov in (0,1) AND NumEmpresa = " & CNumEmpresa.Text & " AND NumFactura = 0 And NumMov in (" & CTickets.Text & ") " _
                                                & "AND NumEs > 0 AND FechaFact Between '" & CFechaInicial.Value & " " & Left(CHoraInicial.Text, 2) & ":" & Right(CHoraInicial.Text, 2) & "' " _
                                                & "AND '" & CFechaFinal.Value & " " & Left(CHoraFinal.Text, 2) & ":" & Right(CHoraFinal.Text, 2) & "'"
                    CmdBDR.CommandText = Cadena
                    CmdBDR.ExecuteNonQuery()

                Catch
                    trn.Rollback("FacturaCredito")
                    CnnBD.Close()
                    Response.Redirect(CStr(Application("PaginaError")) & "?back=-1&err=404&error=" + Codificar.QuitarCambioDeLinea(Err.Description, Cadena))
                End Try

            End If

            ' Añadir comentarios que desee el cliente
            If ChkComentarios.Checked = True Then
                ' The free text becomes both the single invoice line and the concept. The box is
                ' then cleared, so the InfoAdicional column below receives an empty string. The
                ' line's IVA is taken from the total: 1160 with IVA 16 gives 160.
                Comentarios = CInfoAdicional.Text
                CInfoAdicional.Text = ""
                Try

                    Cadena = "Insert Into TArticulosFactura (NumFactura, NumSerie, Descripcion, Monto, TotalIVA) Values (" & CNumFactura.Text & ", " & CNumSerie.Text _
                                    & ",'" & TextoSql(Comentarios) & "'," & TotalPagos.ToString & ", " & (CDbl(TotalPagos / (1 + (CDbl(CIVA.Text) / 100))) * (CDbl(CIVA.Text) / 100)).ToString & ")"
                    CmdBDR.CommandText = Cadena
                    CmdBDR.ExecuteNonQuery()
                Catch
                    trn.Rollback("FacturaCredito")
                    CnnBD.Close()
                    Response.Redirect(CStr(Application("PaginaError")) & "?back=-1&err=131&ref=Comentarios es el Concepto de la Factura&error=" + Codificar.QuitarCambioDeLinea(Err.Description, Cadena))

                End Try
            End If


            '************
            'Insertar en la tabla de Facturas
            '***
            Try

                ' The header stores the total as both the amount and the paid amount, TipoFactura
                ' 1, the payment type from the list, and the payment date taken from the latest
                ' chosen payment. Concept and additional info are cut to 255 characters and have
                ' their apostrophes doubled.
                Cadena = "Set DateFormat dmy " _
                                        & "Insert Into TFacturas (NumFactura, NumEmpresa, Fecha_Emision, Concepto, NumUsuario, Monto, MontoPagado, TipoPago, InfoAdicional, NumSerie, TipoFactura, Fecha_Pago) Values(" _
                                & CNumFactura.Text & ", " & CNumEmpresa.Text & ", '" & CFechaEmision.Value & "', '" & TextoSql(Left(Comentarios, 255)) & "', " & CNumUsuario.Text & ", " & TotalPagos.ToString & ", " & TotalPagos.ToString & ", " & CTipoPago.SelectedItem.Value.ToString & ", '" & TextoSql(Left(CInfoAdicional.Text, 255)) & "', " & CNumSerie.Text _
                                & ", 1, '" & CFechaPagoFactura.Text & "')"
                CmdBDR.CommandText = Cadena
                CmdBDR.ExecuteNonQuery()
            Catch
                trn.Rollback("FacturaCredito")
                CnnBD.Close()
                Response.Redirect(CStr(Application("PaginaError")) & "?back=-1&err=-2&ref=222&error=" + Codificar.QuitarCambioDeLinea(Err.Description, Cadena))
            End Try

            '****************************************
            'Update en la Tabla TSeriesFact
            '****************************************
            Try
                ' Advancing the folio inside the same transaction means a rollback also leaves the
                ' folio unused.
                Cadena = "Update TSeriesFact Set NumFacturaSerie = " & CNumFactura.Text & " + 1 Where NumSerie = " & CNumSerie.Text
                CmdBDR.CommandText = Cadena
                CmdBDR.ExecuteNonQuery()
            Catch
                trn.Rollback("FacturaCredito")
                CnnBD.Close()
                Response.Redirect(CStr(Application("PaginaError")) & "?back=-1&err=-1&error=" + Codificar.QuitarCambioDeLinea(Err.Description, Cadena))
            End Try

            ' Actualiza FechaUltFact 
            Try
                ' FechaUltFact becomes the server's current time. Page_Load falls back to it as
                ' the start of the next period when nothing is pending.
                Cadena = "Set DateFormat dmy Update TEmpresas Set FechaUltFact = GetDate() " _
                                & "Where NumEmpresa = " & CNumEmpresa.Text
                CmdBDR.CommandText = Cadena
                CmdBDR.ExecuteNonQuery()
            Catch
                trn.Rollback("FacturaCredito")
                CnnBD.Close()
                Response.Redirect(CStr(Application("PaginaError")) & "?back=-1&err=-1&error=" + Codificar.QuitarCambioDeLinea(Err.Description, Cadena))

            End Try

            '** Crear Movimientos de Ajuste Calculados/Reales
            Try
                ' Amount and type come from CreateDataSource. "0", set for a negative difference,
                ' sends 'A', and "1" sends 'C'. Station, company, user, series and folio are
                ' passed with them.
                Select Case CTipoMovimiento.Text
                    Case "0" 'Es un Abono
                        Cadena = "Set DateFormat dmy Exec AjusteFacturaDebito " & CNumEs.Text & ", " & CNumEmpresa.Text & ", " & CNumUsuario.Text & ", " & CNumSerie.Text & ", " & CNumFactura.Text & ", " & CMontoAjuste.Text & ", 'A'"
                    Case "1" 'Es un Cargo
                        Cadena = "Set DateFormat dmy Exec AjusteFacturaDebito " & CNumEs.Text & ", " & CNumEmpresa.Text & ", " & CNumUsuario.Text & ", " & CNumSerie.Text & ", " & CNumFactura.Text & ", " & CMontoAjuste.Text & ", 'C'"
                End Select
                CmdBDR.CommandText = Cadena
                CmdBDR.ExecuteNonQuery()
            Catch
                trn.Rollback("FacturaCredito")
                CnnBD.Close()
                Response.Redirect(CStr(Application("PaginaError")) & "?back=-1&err=-1&error=" + Codificar.QuitarCambioDeLinea(Err.Description, Cadena))
            End Try

            Try
                ' On a failed commit the rollback runs. The Finally closes the connection in
                ' either case.
                trn.Commit()
            Catch
                trn.Rollback("FacturaCredito")
                Response.Redirect(CStr(Application("PaginaError")) & "?back=-1&err=502&error=" + Codificar.QuitarCambioDeLinea(Err.Description, Cadena))
            Finally
                CnnBD.Close()
                CnnBD = Nothing
            End Try


            ArchivoFactura = ""
            NombreArchivoFacturaElectronica = ""
            ' The folder name is the emission year followed by the two-digit month, so month 7
            ' gives "07" after the year.
            CarpetaEnFE_PDF = String.Format("{0}{1}", CDate(CFechaEmision.Value).Year.ToString, CDate(CFechaEmision.Value).Month.ToString.PadLeft(2, "0"c))
            TipoFacturaElectronica = controlFacturacionElectronica.DameValor()
            ' Type 2 asks ImprimirFactura to return the invoice as one file.
            If TipoFacturaElectronica = 2 Then
                DevolverFacturaEn1Archivo = True
            Else
                DevolverFacturaEn1Archivo = False
            End If

            ' The result is either a code or a path. "0" and "1" lead to the error page. Otherwise
            ' a leading "00" leaves the electronic file name after those two characters, so
            ' "00ABC.pdf" gives "ABC.pdf", and a leading "01" or "MENSAJE" is passed on prefixed
            ' with "MENSAJE ". The text file F plus the series description is then written with
            ' the result and the client address.
            RutaCompletaArchivo = Facturas.ImprimirFactura(Conexion, CInt(CNumFactura.Text), CInt(CNumSerie.Text), CDbl(CIVA.Text), CDate(CFechaEmision.Value), True, CStr(Application("BD_FEC")), DevolverFacturaEn1Archivo, False)
            Try
                Select Case RutaCompletaArchivo
                    Case "0"
                        Response.Redirect(CStr(Application("PaginaError")) & "?back=-1&err=0&ref=Base Datos: " & CStr(Application("BD")) & ", Servidor: " & CStr(Application("Servidor")) & "&error=" + Codificar.QuitarCambioDeLinea(Err.Description, ""))
                    Case "1"
                        Response.Redirect(CStr(Application("PaginaError")) & "?back=-1&err=911&ref=en el select case" & "&error=" + Codificar.QuitarCambioDeLinea(Err.Description, Cadena))
                    Case Else

                        ArchivoFactura = Server.MapPath(Application("FolderFacturas") + "F" + Trim(CDescripcionSerie.Text) & ".txt")
                        If Left(RutaCompletaArchivo, 2) = "00" Then
                            NombreArchivoFacturaElectronica = Right(RutaCompletaArchivo, RutaCompletaArchivo.Length - 2)
                        End If
                        If Left(RutaCompletaArchivo, 2) = "01" Or Left(RutaCompletaArchivo, 7) = "MENSAJE" Then
                            NombreArchivoFacturaElectronica = "MENSAJE " + Right(RutaCompletaArchivo, RutaCompletaArchivo.Length - 2)
                        End If
                        Facturas.GenerarArchivoFactura(ArchivoFactura, Trim(CDescripcionSerie.Text), RutaCompletaArchivo, Request.ServerVariables("REMOTE_ADDR"))

                End Select
            Catch
                Response.Redirect(CStr(Application("PaginaError")) & "?back=-1&err=911&error=" + Codificar.QuitarCambioDeLinea(Err.Description, Cadena))
            End Try

            ' Type 3 sends no electronic file name to the list page.
            If TipoFacturaElectronica = 3 Then
                NombreArchivoFacturaElectronica = ""
            End If
            ' The list page receives the month folder, the file name, the identifier and the
            ' adaptador value.
            Response.Redirect("/centro/facturacion/listar_empresas_factura.aspx?CarpetaEnFE_PDF=" & CarpetaEnFE_PDF & "&NombreArchivoFacturaElectronica=" & NombreArchivoFacturaElectronica & "&opcion=7&idenvalidar=" & CStr(idenvalidar.Value) & "&adaptador=" & adaptador.Value)
        End If

    End Sub

    Private Sub ChkDeptos_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChkDeptos.CheckedChanged
        ' Changing the department choice hides the preview, so totals built with the previous
        ' filter are not shown and a new preview is needed.
        PanelDeptos.Visible = Not (PanelDeptos.Visible)
        PanelFactura.Visible = False
    End Sub

    Private Sub ChkProductos_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChkProductos.CheckedChanged
        PanelProductos.Visible = Not (PanelProductos.Visible)
        PanelFactura.Visible = False
    End Sub

    ''' <summary>
    ''' Including or excluding charges changes the lines and totals, so the old preview is hidden.
    ''' </summary>
    Private Sub ChkCargosAbonos_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChkCargosAbonos.CheckedChanged
        PanelFactura.Visible = False
    End Sub

    Private Sub BtnCambiarSerie_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnCambiarSerie.Click
        ' With both values cleared, Page_Load would also redirect to series selection on the next
        ' load. Regresar brings the user back to this company afterwards.
        Session("NumSerie1") = ""
        Session("NumSerie2") = ""

        Session("Regresar") = "/centro/facturacion/factura_deposito/factura_debito.aspx?opcion=7&NumEmpresa=" & CStr(Request.Item("NumEmpresa"))
        Response.Redirect("/centro/facturacion/selecciona_serie.aspx")
    End Sub

    ''' <summary>
    ''' Totals the payment movements the user assigned into LTotalPagos and takes the latest of them
    ''' as the invoice's payment date. When several are selected in PagosAut, the form value arrives
    ''' comma-separated, such as "15,22", and is reduced to a numeric list.
    ''' </summary>
    Private Sub BtnBuscarPagos_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnBuscarPagos.Click
        Dim CmdBD As SqlDataAdapter = Nothing
        Dim CmdBDR As New SqlCommand
        Dim CnnBDR As SqlConnection = Nothing
        Dim RegBDR As SqlDataReader
        Dim Cadena As String = ""
        Dim Conexion As String = CType(Application("Conexion"), String)
        Dim DtsPagos As DataSet
        Dim i As Integer

        'Buscar los Pagos Asignados NumMovsPagos
        'No Facturar el Pago a la Empresa NumEmpresa
        'Facturar los depositos a NumEmpresa
        NumMovsPagos.Text = "0"
        LTotalPagos.Text = "0"

        NumMovsPagos.Text = NumerosSql(Request.Item("PagosAut"))
        If NumMovsPagos.Text = "" Then
            NumMovsPagos.Text = "0"
        End If


        Try

            'Conectarme a la Base de Datos
            CnnBDR = New SqlConnection(Conexion)
            CnnBDR.Open()
            CmdBDR.Connection = CnnBDR

        Catch
            Response.Redirect(CStr(Application("PaginaError")) & "?back=-1&err=0&ref=Base Datos: " & CStr(Application("BD")) & ", Servidor: " & CStr(Application("Servidor")) & "&error=" + Codificar.QuitarCambioDeLinea(Err.Description, ""))
        End Try


        '******* Ver cuales Pagos Fueron Seleccionados
        Try

            Cadena = "Select NumMov, Fecha=Convert(char(16), Fecha, 21), Descripcion, Importe=Monto, TipoMov From TMovs " _
                            & "Where NumMov in (" & NumMovsPagos.Text & ")"
            CmdBD = New SqlDataAdapter(Cadena, CnnBDR)
            DtsPagos = New DataSet
            CmdBD.Fill(DtsPagos, "TMovsPagos")
            DatosPagos.DataSource = DtsPagos.Tables("TMovsPagos").DefaultView
            DatosPagos.DataBind()

            ' The code takes cell 3 as the amount and cell 4 as the movement type, and other types
            ' leave the total unchanged. For example, 500 of type 11 and 200 of type 12 give 300.
            ' CreateDataSource compares LTotalPagos with the invoice total.
            For i = 0 To DatosPagos.Items.Count - 1
                Select Case DatosPagos.Items.Item(i).Cells(4).Text
                    'Si es un Cargo .... Sumar el Monto
                    Case "11"
                        LTotalPagos.Text = CDbl(LTotalPagos.Text) + CDbl(DatosPagos.Items.Item(i).Cells(3).Text)
                        'Si es un Abono ... Restar el Monto
                    Case "12"
                        LTotalPagos.Text = CDbl(LTotalPagos.Text) - CDbl(DatosPagos.Items.Item(i).Cells(3).Text)
                End Select

            Next
        Catch
            Response.Redirect(CStr(Application("PaginaError")) & "?back=-2&err=-1&error=" + Codificar.QuitarCambioDeLinea(Err.Description, Cadena))
        End Try


        Try
            ' Convert style 21 cut to 16 characters gives "yyyy-mm-dd hh:mi", and Max picks the
            ' latest. With no matching movement Max is NULL, and the current payment date is kept.
            Cadena = "Select Fecha=Max(Convert(char(16), Fecha, 21)) From TMovs " _
                            & "Where NumMov in (" & NumMovsPagos.Text & ")"
            CmdBDR.CommandText = Cadena
            RegBDR = CmdBDR.ExecuteReader
            RegBDR.Read()
            If Not IsDBNull(RegBDR.Item("Fecha")) Then
                CFechaPagoFactura.Text = FormatDateTime(CDate(RegBDR.Item("Fecha")), 2) & " " & FormatDateTime(CDate(RegBDR.Item("Fecha")), DateFormat.ShortTime)
            End If

        Catch
            Response.Redirect(CStr(Application("PaginaError")) & "?back=-2&err=-1&error=" + Codificar.QuitarCambioDeLinea(Err.Description, Cadena))
        Finally
            CnnBDR.Close()
            CnnBDR = Nothing
        End Try
        ' The selection panel closes, and the payment summary and the movement search are shown.
        PanelSeleccionaPago.Visible = False
        PanelPago.Visible = True
        PanelBusquedaMovimientos.Visible = True

    End Sub

    ''' <summary>
    ''' Fills two lists from the company's unbilled movements of types 11 and 12. PagosDisp gets
    ''' those not in NumMovs and PagosAut those in it, so each movement appears in exactly one list.
    ''' Each entry shows the description followed by the amount.
    ''' </summary>
    Private Sub DoDataBindPagos(ByVal NumMovs As String)

        Dim CmdBD As SqlDataAdapter = Nothing
        Dim CnnBDR As SqlConnection = Nothing
        Dim DtSetEmpresas As DataSet
        Dim Cadena As String = ""
        Dim Conexion As String = CType(Application("Conexion"), String)

        Try

            'Conectarme a la Base de Datos
            CnnBDR = New SqlConnection(Conexion)
            CnnBDR.Open()

        Catch
            Response.Redirect(CStr(Application("PaginaError")) & "?back=-1&err=0&ref=Base Datos: " & CStr(Application("BD")) & ", Servidor: " & CStr(Application("Servidor")) & "&error=" + Codificar.QuitarCambioDeLinea(Err.Description, ""))
        End Try

        DtSetEmpresas = New DataSet
        Try
            Cadena = "Select Descripcion=Descripcion+' $'+Str(Monto), NumMov From TMovs " _
                        & "Where " & vbTab & "NumEmpresa = " & CNumEmpresa.Text & " and TipoMov in (11, 12) and NumFactura = 0 and NumMov not in (" & NumMovs & ")"
            CmdBD = New SqlDataAdapter(Cadena, CnnBDR)
            CmdBD.Fill(DtSetEmpresas, "TMovsPagos")
            PagosDisp.DataTextField = "Descripcion"
            PagosDisp.DataValueField = "NumMov"
            PagosDisp.DataSource = DtSetEmpresas.Tables("TMovsPagos").DefaultView
            PagosDisp.DataBind()
        Catch
            Response.Redirect(CStr(Application("PaginaError")) & "?back=-1&err=-1&error=" + Codificar.QuitarCambioDeLinea(Err.Description, Cadena))
        End Try

        Try
            Cadena = "Select Descripcion=Descripcion+' '+Str(Monto), NumMov From TMovs " _
                        & "Where " & vbTab & "NumEmpresa = " & CNumEmpresa.Text & " and TipoMov in (11, 12) and NumFactura = 0 and NumMov in (" & NumMovs & ")"
            ' Reuses the adapter and its connection with new text. The second table has its own
            ' name, so both stay in the DataSet.
            CmdBD.SelectCommand.CommandText = Cadena
            CmdBD.Fill(DtSetEmpresas, "TMovsPagos2")
            PagosAut.DataTextField = "Descripcion"
            PagosAut.DataValueField = "NumMov"
            PagosAut.DataSource = DtSetEmpresas.Tables("TMovsPagos2").DefaultView
            PagosAut.DataBind()
        Catch
            Response.Redirect(CStr(Application("PaginaError")) & "?back=-1&err=-1&error=" + Codificar.QuitarCambioDeLinea(Err.Description, Cadena))
        Finally
            CnnBDR.Close()
            CnnBDR = Nothing
        End Try


    End Sub

    ''' <summary>
    ''' Shows the selection panel again and binds the lists with the current assignment, so the
    ''' payments already chosen appear in PagosAut.
    ''' </summary>
    Private Sub BtnBuscarOtrosPagos_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnBuscarOtrosPagos.Click
        PanelPago.Visible = False
        PanelSeleccionaPago.Visible = True
        PanelBusquedaMovimientos.Visible = False
        DoDataBindPagos(NumMovsPagos.Text)
    End Sub

    ''' <summary>
    ''' Lists the company's unbilled movements within the period, departments and products in
    ''' DatosTicketsFacturar, and rebuilds CTickets from every listed row.
    ''' </summary>
    Protected Sub DoDataBindTicketsFactura()
        Dim CmdBD As SqlDataAdapter = Nothing
        Dim CnnBDR As SqlConnection = Nothing
        Dim DtSetEmpresas As DataSet
        Dim Cadena As String = ""
        Dim Conexion As String = CType(Application("Conexion"), String)
        Dim i As Integer
        Dim MovsToFact As String


        Try

            'Conectarme a la Base de Datos
            CnnBDR = New SqlConnection(Conexion)
            CnnBDR.Open()

        Catch
            Response.Redirect(CStr(Application("PaginaError")) & "?back=-1&err=0&ref=Base Datos: " & CStr(Application("BD")) & ", Servidor: " & CStr(Application("Servidor")) & "&error=" + Codificar.QuitarCambioDeLinea(Err.Description, ""))
        End Try

        If ChkCargosAbonos.Checked = True Then
            MovsToFact = "0, 1, 3"
        Else
            MovsToFact = "3"
        End If
        Try

            ' The leading 0 in the product and department lists also keeps rows whose product or
            ' department is 0. The type column shows the initials from TTipoMov, and the
            ' dispatcher column shows the nickname from TDespachadores.
            Cadena = "Set DateFormat dmy " _
                        & "Select NumEs, NumMov, NumPosCarga, Volumen, Monto, Fecha=convert(char(16),Fecha,20), Despachador=(Select SobreNombre From TDespachadores Where NumDesp = TMovs.NumDespachador), TipoMov = (Select Iniciales From TTipoMov Where TipoMov = TMovs.TipoMov)" _
                            & "From TMovs " _
                        & "WHERE TipoMov in (" & MovsToFact & ") AND NumEmpresa = " & CNumEmpresa.Text & " AND NumFactura = 0 AND NumEs > 0 " _
                            & "AND Producto in (0," + ProductosSql.Text + ") AND NumDepto in (0," + DeptosSql.Text + ") " _
                            & "AND FechaFact Between '" & CFechaInicial.Value & " " & Left(CHoraInicial.Text, 2) & ":" & Right(CHoraInicial.Text, 2) & "' " _
                            & "AND '" & CFechaFinal.Value & " " & Left(CHoraFinal.Text, 2) & ":" & Right(CHoraFinal.Text, 2) & "' " _
                        & "Order By Fecha"
            CmdBD = New SqlDataAdapter(Cadena, CnnBDR)
            DtSetEmpresas = New DataSet
            CmdBD.Fill(DtSetEmpresas, "TMovs")
            DatosTicketsFacturar.DataSource = DtSetEmpresas.Tables("TMovs").DefaultView
            DatosTicketsFacturar.DataBind()
            ' CTickets starts as "0", so movements 101 and 105 give "0,101,105". The code takes
            ' cell 2 of each row as the movement number.
            CTickets.Text = "0"

            For i = 0 To DatosTicketsFacturar.Items.Count - 1
                If CTickets.Text <> "" Then
                    CTickets.Text = CTickets.Text & ","
                End If
                CTickets.Text = CTickets.Text & DatosTicketsFacturar.Items.Item(i).Cells(2).Text
            Next
        Catch
            Response.Redirect(CStr(Application("PaginaError")) & "?back=-2&err=-1&error=" + Codificar.QuitarCambioDeLinea(Err.Description, Cadena))
        Finally
            CnnBDR.Close()
            CnnBDR = Nothing
        End Try


    End Sub

    ''' <summary>
    ''' Rebuilds CTickets from the checked rows only and regenerates the preview. The tickets grid
    ''' itself is not rebound, so unchecked rows stay listed and can be checked again.
    ''' </summary>
    Private Sub BtnActualizar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnActualizar.Click
        Dim i As Integer
        'buscar los tickets chekeados
        CTickets.Text = "0"
        For i = 0 To DatosTicketsFacturar.Items.Count - 1
            If CType(DatosTicketsFacturar.Items(i).FindControl("ChkFacturar"), CheckBox).Checked Then
                If CTickets.Text <> "" Then
                    CTickets.Text = CTickets.Text & ","
                End If
                CTickets.Text = CTickets.Text & DatosTicketsFacturar.Items.Item(i).Cells(2).Text
            End If
        Next
        If CTickets.Text = "" Then
            CTickets.Text = "0"
        End If
        VerificarDeptosProductos()
        GenerarFacturaPrevia()

    End Sub

    ''' <summary>
    ''' Builds comma-separated lists of department and product IDs. An item is included when it is
    ''' selected or when ChkDeptos or ChkProductos is checked, and a checked box takes every item.
    ''' </summary>
    Protected Sub VerificarDeptosProductos()
        Dim i As Integer
        DeptosSql.Text = ""
        ProductosSql.Text = ""

        For i = 0 To Deptos.Items.Count - 1
            If Deptos.Items.Item(i).Selected Or ChkDeptos.Checked Then
                If DeptosSql.Text = "" Then
                    DeptosSql.Text = Deptos.Items.Item(i).Value.ToString
                Else
                    DeptosSql.Text = DeptosSql.Text & "," & Deptos.Items.Item(i).Value.ToString
                End If
            End If
        Next

        For i = 0 To Productos.Items.Count - 1
            If Productos.Items.Item(i).Selected Or ChkProductos.Checked Then
                If ProductosSql.Text = "" Then
                    ProductosSql.Text = Productos.Items.Item(i).Value.ToString
                Else
                    ProductosSql.Text = ProductosSql.Text & "," & Productos.Items.Item(i).Value.ToString
                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' Rebinds the preview from CreateDataSource, which adds the adjustment row, and recomputes the
    ''' totals the same way GenerarFacturaPrevia does. A non-numeric cell hides the panel and leaves
    ''' the method.
    ''' </summary>
    Protected Sub AgregarAjuste()
        Dim i As Integer
        Dim TotalPagos, TotalIVA As Double


        DatosFactura.DataSource = CreateDataSource()
        DatosFactura.DataBind()

        'Calcular el Monto de Cada Ticket
        For i = 0 To DatosFactura.Items.Count - 1
            Try
                TotalPagos = TotalPagos + CDbl(DatosFactura.Items.Item(i).Cells(3).Text)
                TotalIVA = TotalIVA + CDbl(DatosFactura.Items.Item(i).Cells(8).Text)
            Catch
                Mensaje.alert("No se Encontro Ningun Movimiento con estas Fechas   2")
                PanelFactura.Visible = False
                Exit Sub
            Finally
                LSubtotal.Text = FormatCurrency(CDbl(TotalPagos) - CDbl(TotalIVA), , , , )
                LTotal.Text = FormatCurrency(CDbl(TotalPagos), , , , )
                LIVA.Text = FormatCurrency(CDbl(TotalIVA), , , , )
            End Try
            Try
                DatosFactura.Items.Item(i).Cells(0).Text = FormatNumber(DatosFactura.Items.Item(i).Cells(0).Text, 2, , , )
                DatosFactura.Items.Item(i).Cells(4).Text = FormatCurrency(DatosFactura.Items.Item(i).Cells(4).Text, , , , )
            Catch
            End Try
        Next

        If CDbl(TotalPagos) < 0 Then
            Mensaje.alert("La Cantidad a Facturar debe ser mayor que CERO")
        End If

    End Sub
    'Function para Crear el DAtaGrid que incluira el Abono/Cargo
    Public Function CreateDataSource() As ICollection

        ' Copies the current preview rows into a new table with the grid's nine columns. It drops
        ' rows with a zero amount, names the charges line by its sign, and adds one adjustment row
        ' for the difference between the chosen payments and the invoice total. CMontoAjuste and
        ' CTipoMovimiento keep that difference for BtnRealizarFactura.
        Dim dt As DataTable
        Dim dr As DataRow
        Dim dv As DataView
        Dim TotalPagos As Double
        Dim MontoAjuste As Double
        Dim TTypeMov As String
        Dim CantidadFacturada As Double
        Dim i As Integer
        Dim Comentarios As String


        TotalPagos = 0
        CantidadFacturada = 0
        MontoAjuste = 0
        TTypeMov = ""


        dt = New DataTable

        dt.Columns.Add(New DataColumn("Volumen", GetType(String)))
        dt.Columns.Add(New DataColumn("Descripcion", GetType(String)))
        dt.Columns.Add(New DataColumn("Precio", GetType(String)))
        dt.Columns.Add(New DataColumn("Importe", GetType(String)))
        dt.Columns.Add(New DataColumn("PrecioDesglosado", GetType(String)))
        dt.Columns.Add(New DataColumn("ImporteDesglosado", GetType(String)))
        dt.Columns.Add(New DataColumn("IEPS", GetType(String)))
        dt.Columns.Add(New DataColumn("TotalIEPS", GetType(String)))
        dt.Columns.Add(New DataColumn("TotalIVA", GetType(String)))

        'Leer y Enumerar los Pagos (la columna 1)
        For i = 0 To DatosFactura.Items.Count - 1
            ' The charges line keeps the label "Cargos" when its amount is positive and becomes
            ' "Abonos" when the amount starts with "-".
            If Trim(DatosFactura.Items.Item(i).Cells(1).Text) = "Cargos" Then
                MontoAjuste = CDbl(DatosFactura.Items.Item(i).Cells(3).Text)

                If CStr(Left(DatosFactura.Items.Item(i).Cells(3).Text, 1)) = "-" Then
                    Comentarios = "Abonos"
                Else
                    Comentarios = "Cargos"
                End If
            Else
                Comentarios = DatosFactura.Items.Item(i).Cells(1).Text
            End If
            ' Only non-zero lines are copied and added to the total that the payments are compared
            ' with.
            If CDbl(DatosFactura.Items.Item(i).Cells(3).Text) <> 0 Then
                dr = dt.NewRow()
                dr(0) = DatosFactura.Items.Item(i).Cells(0).Text
                dr(1) = Comentarios
                dr(2) = DatosFactura.Items.Item(i).Cells(2).Text
                dr(3) = DatosFactura.Items.Item(i).Cells(3).Text
                dr(4) = DatosFactura.Items.Item(i).Cells(4).Text
                dr(5) = DatosFactura.Items.Item(i).Cells(5).Text
                dr(6) = DatosFactura.Items.Item(i).Cells(6).Text
                dr(7) = DatosFactura.Items.Item(i).Cells(7).Text
                dr(8) = DatosFactura.Items.Item(i).Cells(8).Text
                dt.Rows.Add(dr)
                TotalPagos = TotalPagos + CDbl(DatosFactura.Items.Item(i).Cells(3).Text)
            End If
        Next
        ' The difference is the payments total minus the invoice total. For example, payments of
        ' 1000 against lines of 1150 give -150. The minus sign makes CTipoMovimiento "0" and the
        ' row an "Abono"; otherwise the type is "1" and the row a "Cargo".
        MontoAjuste = CDbl(LTotalPagos.Text) - TotalPagos
        CMontoAjuste.Text = MontoAjuste.ToString
        If CStr(Left(CMontoAjuste.Text, 1)) = "-" Then
            CTipoMovimiento.Text = "0"
            TTypeMov = "Abono"
        Else
            CTipoMovimiento.Text = "1"
            TTypeMov = "Cargo"
        End If


        ' The row is added only for a non-zero difference, while CMontoAjuste and CTipoMovimiento
        ' are set in every case.
        If CDbl(MontoAjuste.ToString) <> 0 Then
            dr = dt.NewRow()
            dr(0) = ""
            dr(1) = TTypeMov & " de Ajuste para esta Factura"
            dr(2) = ""
            dr(3) = MontoAjuste.ToString
            dr(4) = ""
            ' The amount without IVA is shown as currency: -150 with IVA 16 gives -150/1.16 =
            ' -129.31.
            dr(5) = FormatCurrency((MontoAjuste / (1 + (CDbl(CIVA.Text) / 100))).ToString, , , , )
            dr(6) = "0"
            dr(7) = "0"
            dr(8) = (dr(5) * (CDbl(CIVA.Text) / 100))

            dt.Rows.Add(dr)
        End If

        dv = New DataView(dt)

        CreateDataSource = dv

    End Function

    'Quita de los valores capturados lo que podria alterar las consultas que los incluyen
    Private Sub LimpiarCapturas()
        ' The numeric list and number fields keep only numeric characters. The date and time
        ' fields that go between quotes lose their apostrophes.
        CTickets.Text = NumerosSql(CTickets.Text)
        ProductosSql.Text = NumerosSql(ProductosSql.Text)
        DeptosSql.Text = NumerosSql(DeptosSql.Text)
        NumMovsPagos.Text = NumerosSql(NumMovsPagos.Text)
        CMontoAjuste.Text = NumerosSql(CMontoAjuste.Text)
        CNumEs.Text = NumerosSql(CNumEs.Text)
        CNumUsuario.Text = NumerosSql(CNumUsuario.Text)
        CFechaInicial.Value = SinComillas(CFechaInicial.Value)
        CFechaFinal.Value = SinComillas(CFechaFinal.Value)
        CFechaEmision.Value = SinComillas(CFechaEmision.Value)
        CHoraInicial.Text = SinComillas(CHoraInicial.Text)
        CHoraFinal.Text = SinComillas(CHoraFinal.Text)
        CFechaPagoFactura.Text = SinComillas(CFechaPagoFactura.Text)
    End Sub

    'Deja solo cifras, comas, punto, signo y exponente en un numero o una lista de numeros
    Private Function NumerosSql(ByVal Texto As String) As String
        ' Null input becomes "". Runs of minus signs collapse to one, so "12, 3a-;--4" first
        ' becomes "12,3---4" and then "12,3-4".
        Dim Limpio As String = Regex.Replace(If(Texto, ""), "[^0-9,.Ee\-]", "")
        Return Regex.Replace(Limpio, "-+", "-")
    End Function

    'Quita los apostrofes de un valor que va entre comillas en una consulta
    Private Function SinComillas(ByVal Texto As String) As String
        ' Null input gives "".
        Return If(Texto, "").Replace("'", "")
    End Function

    'Duplica los apostrofes de un texto que va entre comillas en una consulta
    Private Function TextoSql(ByVal Texto As String) As String
        ' Null input gives "". Each apostrophe is doubled, so "it's" becomes "it''s" inside a
        ' quoted SQL value.
        Return If(Texto, "").Replace("'", "''")
    End Function
End Class
