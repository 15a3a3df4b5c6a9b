Imports System.Data
Imports System.Data.SqlClient
Imports System.Text.RegularExpressions
Imports System.Web.UI
Imports System.Web.UI.WebControls

Partial Class factura_credito_tickets
    Inherits System.Web.UI.Page

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()

    End Sub

    Private Sub Page_Init(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Init
        'CODEGEN: el Diseñador de Web Forms requiere esta llamada de método
        'No la modifique con el editor de código.
        InitializeComponent()
    End Sub

    Private Sub Page_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'Put user code to initialize the page here 
        Dim Conexion As String
        Dim cnn As SqlConnection
        Dim tQuery As String
        Dim dr As SqlDataReader

        Try
            ' Resolves the client identifier from the remote address and the validation identifier
            ' from the session copy plus the posted idenvalidar2 value. The result is echoed into
            ' the hidden field idenvalidar on every load. Any exception here sends the user to the
            ' error page with code 1100.
            Session.Item("CadenaLID") = Identificador.ObtenerCadenaLID(Request.ServerVariables("REMOTE_ADDR"))
            Session.Item("idenvalidar") = Identificador.ObtenerIdentificador(Application.Item("Conexion"), Session.Item("IDSession"), Session.Item("idenvalidar"), Request("idenvalidar2"), 1)
            idenvalidar.Value = Session.Item("idenvalidar")
        Catch
            Response.Redirect(Application("PaginaError") + "?back=-1&err=1100&error=" + Codificar.QuitarCambioDeLinea(Err.Description, ""))
        End Try

        Try
            ' The session identifier doubles as the workstation identifier ("adaptador"). It is
            ' later matched against TEstacionesTrabajo.Identificador to find the work center.
            Session.Item("adaptador") = Session.Item("IDSession")
            adaptador.Value = Session.Item("adaptador")
        Catch
            Response.Redirect(Application("PaginaError") + "?back=-1&err=1100&error=" + Codificar.QuitarCambioDeLinea(Err.Description, ""))
        End Try

        Dim Cmd As New SqlCommand
        Conexion = Application("Conexion")

        ' Without a chosen series the next invoice number cannot be read. The page therefore
        ' stores its own URL, with NumEmpresa and NumMov, in Regresar so the series selection page
        ' can send the user back.
        If Session.Item("NumSerie1") = "" Then
            Session.Item("Regresar") = "/centro/facturacion/factura_credito/factura_credito_tickets.aspx?NumEmpresa=" & Request("NumEmpresa") & "&NumMov=" & Request("NumMov")
            Response.Redirect("/centro/facturacion/selecciona_serie.aspx?Opcion=79")
        End If

        ' Only the exact value "1" in NumSerie2 offers the change-series button.
        ' BtnCambiarSerie_Click clears both series session values.
        If Session.Item("NumSerie2") = "1" Then
            BtnCambiarSerie.Visible = True
        Else
            BtnCambiarSerie.Visible = False
        End If

        CNumEmpresa.Text = Request("NumEmpresa")
        Dim NumEmpresaValida As Integer
        ' A NumEmpresa that does not parse as an integer is replaced by "0", so the queries that
        ' concatenate CNumEmpresa.Text receive a number. For example "12a" becomes "0".
        If Not Integer.TryParse(CNumEmpresa.Text, NumEmpresaValida) Then CNumEmpresa.Text = "0"

        Try
            cnn = New SqlConnection(Conexion)
            cnn.Open()
            Cmd.Connection = cnn
        Catch

            Response.Redirect(Application("PaginaError") + "?back=-1&err=0&ref=Base Datos: " + Application("BD") + _
                                        ", Servidor: " + Application("Servidor") + _
                                        "&error=" + Codificar.QuitarCambioDeLinea(Err.Description, ""))

        End Try

        Dim ValidaPermisos As New ClassSelvoto
        ' Result codes drive the flow. 1 grants access and fills the user name and number. -1 (no
        ' privilege) and 2 (suspended) store four message lines in session and go to the message
        ' page. 0 goes to the error page. Any other value matches no case, and the page continues
        ' with CNumUsuario left as it was.
        Select Case ValidaPermisos.Permiso(Application("Conexion"), Session.Item("idenvalidar"), 77)
            Case 0
                Response.Redirect(Application("PaginaError") + "?back=-1&err=0&ref=Base Datos: " + Application("BD") + _
                                            ", Servidor: " + Application("Servidor") + _
                                            "&error=" + Codificar.QuitarCambioDeLinea(Err.Description, ""))
            Case -1
                Session.Item("mensaje1") = "Usuario no tiene Privilegios"
                Session.Item("mensaje2") = "Privilegio Denegado: Factura Tickets"
                Session.Item("mensaje3") = "Opcion: Facturacion Credito"
                Session.Item("mensaje4") = ""
                Response.Redirect("/centro/selvoto.asp?mensaje=1")
            Case 1
                LUsuario.Text = ValidaPermisos.SobreNombre
                CNumUsuario.Text = ValidaPermisos.NumUsuario
            Case 2
                Session.Item("mensaje1") = "Usuario Suspendido"
                Session.Item("mensaje2") = "Pongase en Contacto con"
                Session.Item("mensaje3") = "el Administrador del Sistema"
                Session.Item("mensaje4") = ""
                Response.Redirect("/centro/selvoto.asp?mensaje=1")
        End Select

        Try
            ' Reads the series held in NumSerie1. NumFacturaSerie is the invoice number this page
            ' will use when saving, and SerieElectronica = 1 shows the electronic invoicing
            ' control. LNumFactura joins description and number, so description "A" with number
            ' 1500 shows "A1500". Any failure, including no matching row, returns the user to
            ' series selection.
            tQuery = "Select 	NumSerie, Descripcion, NumFacturaSerie, SerieElectronica From TSeriesFact " & _
            "Where NumSerie = " + Session.Item("NumSerie1")
            Cmd.CommandText = tQuery
            dr = Cmd.ExecuteReader
            dr.Read()
            CNumFactura.Text = dr.Item("NumFacturaSerie")
            CNumSerie.Text = dr.Item("NumSerie")
            CDescripcionSerie.Text = dr.Item("Descripcion")
            LNumFactura.Text = dr.Item("Descripcion") + dr.Item("NumFacturaSerie").ToString
            If dr.Item("SerieElectronica") = 1 Then
                controlFacturacionElectronica.Visible = True
            Else
                controlFacturacionElectronica.Visible = False
            End If
            dr.Close()
        Catch
            Session.Item("Regresar") = "/centro/facturacion/factura_credito/factura_credito_tickets.aspx?NumEmpresa=" & Request("NumEmpresa") & "&NumMov=" & Request("NumMov")
            Response.Redirect("/centro/facturacion/selecciona_serie.aspx")
        End Try

        Try
            ' Looks up the work center of this workstation. Errors, including a missing row, are
            ' swallowed, and CNumCentro keeps its previous text.
            tQuery = "Select NumCentro From TEstacionesTrabajo " & _
                "Where Identificador = '" + Session.Item("adaptador") + "'"
            Cmd.CommandText = tQuery
            dr = Cmd.ExecuteReader
            dr.Read()
            CNumCentro.Text = dr.Item("NumCentro")
            dr.Close()
        Catch
        End Try


        ' These controls keep their values in view state across postbacks, so they are loaded only
        ' on the first request.
        If Not Page.IsPostBack Then
            ' Configura el control de Facturación Electronica
            controlFacturacionElectronica.Cambiar(True)

            Dim FechaCad As Date
            Dim DiferenciaFechas As Long
            Try
                ' The validator's lower bound is now minus the distance between the fixed
                ' reference date and the user's FechaCadMovs. For example, if FechaCadMovs lies 3
                ' days after the reference date, DiferenciaFechas is 4320 minutes and the bound
                ' becomes now minus 3 days. The second validator compares against today's short
                ' date.
                tQuery = "Select FechaCadMovs From TUsuarios Where NumUsuario = " & CNumUsuario.Text
                Cmd.CommandText = tQuery
                dr = Cmd.ExecuteReader
                dr.Read()
                FechaCad = dr.Item("FechaCadMovs")
                DiferenciaFechas = DateDiff(DateInterval.Minute, CDate("28-01-1979"), FechaCad)
                REFechaEmision.ValueToCompare = Fechas.Fecha(DateAdd(DateInterval.Minute, -DiferenciaFechas, Now()))
                REFechaEmision2.ValueToCompare = FormatDateTime(Now(), DateFormat.ShortDate)
            Catch
            Finally
                dr.Close()
            End Try

            Dim DatosE As New Data.DataSet

            Try
                ' Preloads the text of comment 4 into CInfoAdicional. A missing or cancelled
                ' comment leaves the box unchanged. The text is later used either as the invoice
                ' concept (comment mode) or as additional information.
                tQuery = "Select Comentario From TComentarios Where NumComentario = 4 and Cancelado = 0"
                Cmd.CommandText = tQuery
                dr = Cmd.ExecuteReader
                dr.Read()
                CInfoAdicional.Text = dr.Item("Comentario")
            Catch
            Finally
                dr.Close()
            End Try

            Try
                ' Binds every payment type and first selects value 1. If no item has that value,
                ' IndexOf receives Nothing, returns -1 and clears the selection. The company
                ' default chosen below overrides this choice.
                tQuery = "Select * From TTPago "
                Cmd.CommandText = tQuery
                dr = Cmd.ExecuteReader()

                CTipoPago.DataTextField = "Descripcion"
                CTipoPago.DataValueField = "TipoPago"
                CTipoPago.DataSource = dr
                CTipoPago.DataBind()
                CTipoPago.SelectedIndex = CTipoPago.Items.IndexOf(CTipoPago.Items.FindByValue(1))
            Catch
                Response.Redirect(Application("PaginaError") + "?back=-1&err=68&error=" + Codificar.QuitarCambioDeLinea(Err.Description, tQuery))
            Finally
                dr.Close()
            End Try

            Try
                ' Loads the company shown on the invoice. Direccion is assembled in SQL from
                ' trimmed street and neighborhood, the city, and the state description. Any
                ' failure here, including an unknown company, redirects with error 160 and the
                ' company number as reference.
                tQuery = "Select NumEmpresa, RazonSocial, Siglas, RFC, FechaUltFact, TipoPagoDefault, NumCtaPagoDefault,  " & _
                    "Direccion=LTrim(RTrim(Direccion))+' '+LTrim(RTrim(Colonia))+', '+Ciudad+' '+(Select Descripcion From TEstados Where Estado = TEmpresas.Estado) " & _
                    "From TEmpresas Where NumEmpresa = " & CNumEmpresa.Text
                Cmd.CommandText = tQuery
                dr = Cmd.ExecuteReader
                dr.Read()
                CNumEmpresa.Text = dr.Item("NumEmpresa")
                LRazonSocial.Text = dr.Item("RazonSocial")
                LSiglas.Text = dr.Item("Siglas")
                LRFC.Text = dr.Item("RFC")
                LDireccion.Text = dr.Item("Direccion")
                txtNumCtaPago.Text = Trim(dr.Item("NumCtaPagoDefault"))
                ' Selects the company's default payment type, then lets CambioTipoPago show or
                ' hide the account box to match it.
                CTipoPago.SelectedIndex = CTipoPago.Items.IndexOf(CTipoPago.Items.FindByValue(dr.Item("TipoPagoDefault")))
                CambioTipoPago()

                ' An emission date already kept in session is reused, so it survives navigation
                ' between the pages of this flow. Otherwise today's short date is used.
                If Session.Item("FechaEmision") = "" Then
                    CFechaEmision.Value = FormatDateTime(Now, DateFormat.ShortDate)
                Else
                    CFechaEmision.Value = Session.Item("FechaEmision")
                End If
            Catch
                Response.Redirect(Application("PaginaError") + "?back=-1&err=160&ref=" + CNumEmpresa.Text + "&error=" + Codificar.QuitarCambioDeLinea(Err.Description, tQuery))
            Finally
                dr.Close()
            End Try

        End If

        ' Saves the date on every request, including postbacks where the user edited it.
        If CFechaEmision.Value <> "" Then
            Session.Item("FechaEmision") = CFechaEmision.Value
        End If

        ' DameIVA returns the IVA percentage in force for the emission date as text, for example
        ' "16". A negative value marks failure. CInt would throw on non-numeric text.
        CIVA.Text = Facturas.DameIVA(Application("Conexion"), CFechaEmision.Value)
        If CInt(CIVA.Text) < 0 Then
            Response.Redirect(Application("PaginaError") + "?back=-1&err=-1&error=" + Codificar.QuitarCambioDeLinea("No se pudo obtener el valor del IVA", ""))
        End If


        cnn.Close()
    End Sub

    ''' <summary>
    ''' TipoBusqueda "2" marks a search from the ticket list and "1" a quick folio search.
    ''' BuscarTickets and BtnAgregarQuitarTickets_Click read it to reopen the matching panel.
    ''' Passing 0 makes BuscarTickets read the Tickets form field.
    ''' </summary>
    Private Sub BtnBuscarTickets_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BtnBuscarTickets.Click
        TipoBusqueda.Text = "2"
        If BuscarTickets(0) Then
            PanelFactura.Visible = True
        End If
    End Sub

    ''' <summary>
    ''' Normalizes a ticket list into comma-separated positive integers and rebuilds the invoice
    ''' grid from it. It fills the movement list, summary and totals, shows the invoice panel and
    ''' finally rebinds the detail grid, which leaves CTickets holding only eligible movements.
    ''' Returns False, after showing the summary and an alert, when no movement can be invoiced.
    ''' </summary>
    Protected Function BuscarTickets(ByVal UnTicket As String) As Boolean
        Dim Cmd As New SqlCommand
        Dim cnn As SqlConnection
        Dim Registro As Integer
        Dim Conexion As String = Application("Conexion")
        Dim tQuery, EsteMovto As String
        Dim dr As SqlDataReader
        Dim Tot1, Tot2 As Double
        Dim Aux As System.Array
        Dim SumaTicket As String

        ' The sentinel "0" means read the posted Tickets field. Any other value is a list already
        ' held by the page, such as CTickets or CFolios.
        If UnTicket = "0" Then EsteMovto = Request("Tickets") Else EsteMovto = UnTicket

        ' Commas become spaces before splitting, and tokens that fail CInt or are not positive are
        ' dropped. For example "12, 15 abc 0" splits into "12", "", "15", "abc", "0" and yields
        ' "12,15". If nothing survives, EsteMovto ends up empty.
        EsteMovto = Replace(EsteMovto, ",", " ")
        Aux = Split(EsteMovto, " ")
        EsteMovto = ""
        For Registro = 0 To UBound(Aux)
            Try
                If CInt(Aux(Registro)) > 0 Then
                    If EsteMovto <> "" Then EsteMovto = EsteMovto & ","
                    EsteMovto = EsteMovto & Aux(Registro).ToString
                End If
            Catch
            End Try
        Next

        Try
            cnn = New SqlConnection(Conexion)
            cnn.Open()
            Cmd.Connection = cnn
        Catch
            Response.Redirect(Application("PaginaError") + "?back=-1&err=0&ref=Base Datos: " + Application("BD") + _
                        ", Servidor: " + Application("Servidor") + _
                        "&error=" + Codificar.QuitarCambioDeLinea(Err.Description, ""))
        End Try

        If ChkRedondeo.Checked Then
            SumaTicket = "Sum(Round(Monto, 0))"
        Else
            SumaTicket = "Sum(Monto)"
        End If

        Try
            ' DoDataBindFactura keeps only movements with TipoMov 3, NumFactura 0 and this
            ' company. An empty grid therefore means none of the given tickets can be invoiced,
            ' and the search panel chosen by TipoBusqueda is shown again with the summary.
            DoDataBindFactura(EsteMovto)
            If DatosFacturaAux.Items.Count = 0 Then
                PanelFactura.Visible = False
                If TipoBusqueda.Text = "1" Then
                    PanelBusquedaRapida.Visible = True
                Else
                    PanelTickets.Visible = True
                End If
                ResumenTickets(EsteMovto)

                Mensaje.alert("Estos Movimientos Ya estan Facturados o No son Ventas de Contado. Vea el Resumen para identificar cuantos movimientos de cada tipo se encontraron")
                cnn.Close()
                Return False
            End If
            Try
                ' Binds the plain list of eligible movement numbers. Its filters match the invoice
                ' grid query.
                tQuery = "Select NumMov From TMovs Where NumMov in (" & EsteMovto & ") and NumFactura = 0 and TipoMov = 3 and NumEmpresa = " & CNumEmpresa.Text & " Order By NumMov"
                Cmd.CommandText = tQuery
                dr = Cmd.ExecuteReader()

                Tickets.DataSource = dr
                Tickets.DataBind()
            Catch
                Response.Redirect(Application("PaginaError") + "?back=-1&err=-1&error=" + Codificar.QuitarCambioDeLinea(Err.Description, tQuery))
            Finally
                dr.Close()
            End Try
            ' CTickets temporarily holds the normalized request. DoDataBindTicketsFactura at the
            ' end replaces it with only the eligible movements, which is the list
            ' BtnRealizarFactura later marks as invoiced.
            CTickets.Text = EsteMovto

            ResumenTickets(EsteMovto)

            ' Totals come from the grid cells by position: cell 4 holds Monto and cell 8 TotalIVA.
            ' Subtotal is total minus IVA. For example, rows of 100 and 50 with IVA 13.79 and 6.90
            ' give total 150, IVA 20.69 and subtotal 129.31. The Finally block updates the labels
            ' after each row, so the last pass shows the full sums.
            For Registro = 0 To DatosFacturaAux.Items.Count - 1
                Try
                    Tot1 = Tot1 + CDbl(DatosFacturaAux.Items(Registro).Cells(4).Text)
                    Tot2 = Tot2 + CDbl(DatosFacturaAux.Items(Registro).Cells(8).Text)
                Finally
                    LSubtotal.Text = FormatCurrency(Tot1 - Tot2)
                    LTotal.Text = FormatCurrency(Tot1)
                    LIVA.Text = FormatCurrency(Tot2)
                End Try
            Next

            PanelFactura.Visible = True
            PanelTickets.Visible = False
            PanelBusquedaRapida.Visible = False
        Catch
            Response.Redirect(Application("PaginaError") + "?back=-1&err=-1&error=" + Codificar.QuitarCambioDeLinea(Err.Description, tQuery))
        End Try
        cnn.Close()

        DoDataBindTicketsFactura(EsteMovto)
        Return True
    End Function

    ''' <summary>
    ''' Counts how the given movements fall into categories and shows them in PanelResumen. It needs
    ''' a comma-separated list, because the "not found" figure is the number of list entries minus
    ''' every counted movement.
    ''' </summary>
    Protected Sub ResumenTickets(ByVal Tickets As String)
        Dim cmd As New SqlCommand
        Dim cnn As SqlConnection
        Dim dr As SqlDataReader
        Dim conexion As String = Application("Conexion")
        Dim tQuery As String
        Dim Conta1, Conta2, Conta3, Conta4, Conta5, Conta6 As Integer
        Conta1 = 0 : Conta2 = 0 : Conta3 = 0 : Conta4 = 0 : Conta5 = 0 : Conta6 = 0

        Try
            cnn = New SqlConnection(conexion)
            cnn.Open()
            cmd.Connection = cnn
        Catch

            Response.Redirect(Application("PaginaError") + "?back=-1&err=0&ref=Base Datos: " + Application("BD") + _
                        ", Servidor: " + Application("Servidor") + _
                        "&error=" + Codificar.QuitarCambioDeLinea(Err.Description, ""))

        End Try

        Try

            ' Counts per company, movement type and invoice number, so a single row may stand for
            ' many movements.
            tQuery = "Select Count(*) as Cuantos, NumEmpresa, TipoMov, NumFactura " & _
                     "From TMovs " & _
                     "Where 	NumMov in (" & Tickets & ") and " & _
                     "NumEmpresa > 0 " & _
                     "Group By NumEmpresa, TipoMov, NumFactura"

            cmd.CommandText = tQuery
            dr = cmd.ExecuteReader()
            Dim EsteRegistro As String
            Dim EsteRegistro2 As String
            While dr.Read
                ' For this company, types 0, 1 and 3 split into uninvoiced (NumFactura 0, Conta1)
                ' and invoiced (Conta3). Type 2 goes to Conta2 and other types to Conta4. Rows for
                ' company "0" go to Conta5, and rows for other companies go to Conta6.
                EsteRegistro = Trim(dr.Item("NumEmpresa"))
                If EsteRegistro = Trim(CNumEmpresa.Text) Then
                    EsteRegistro2 = Trim(dr.Item("TipoMov"))
                    Select Case EsteRegistro2
                        Case "0", "1", "3"
                            EsteRegistro2 = Trim(dr.Item("NumFactura"))
                            If EsteRegistro2 = "0" Then
                                Conta1 = Conta1 + dr.Item("Cuantos")
                            Else
                                Conta3 = Conta3 + dr.Item("Cuantos")
                            End If
                        Case "2"
                            Conta2 = Conta2 + dr.Item("Cuantos")
                        Case Else
                            Conta4 = Conta4 + dr.Item("Cuantos")
                    End Select
                ElseIf EsteRegistro = "0" Then
                    Conta5 = Conta5 + dr.Item("Cuantos")
                Else
                    Conta6 = Conta6 + dr.Item("Cuantos")
                End If
            End While

            Dim T As System.Array
            T = Split(Tickets, ",")

            LCuantosEmpresa.Text = Conta1.ToString
            LCuantosFacturados.Text = Conta3.ToString
            LCuantosOtraEmpresa.Text = Conta6.ToString
            LCuantosEmpresaOtros.Text = Conta4.ToString
            ' For example, list "5,6,7,8" with two uninvoiced sales for this company and one sale
            ' of another company gives 4 - 2 - 1 = 1 not found. A duplicated number counts twice
            ' in T but matches only once in the query.
            LNoEncontrados.Text = (T.Length - Conta1 - Conta3 - Conta2 - Conta4 - Conta5 - Conta6).ToString
            PanelResumen.Visible = True

        Catch
            Response.Redirect(Application("PaginaError") + "?back=-1&err=-1&error=" + Codificar.QuitarCambioDeLinea(Err.Description, tQuery))
        Finally
            dr.Close()
            cnn.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Fills both invoice grids with one row per product, price and IEPS group of the eligible
    ''' movements, then recomputes the total labels. The list is also kept in session as TicketsIn.
    ''' ChkRedondeo decides whether each ticket amount is rounded to whole units before summing.
    ''' </summary>
    Protected Sub DoDataBindFactura(ByVal TicketsIn As String)
        Session.Item("TicketsIn") = TicketsIn
        Dim cmd As New SqlCommand
        Dim cnn As SqlConnection
        Dim Registro As Integer
        Dim dr As SqlDataReader
        Dim Conexion As String = Application("Conexion")
        Dim tQuery As String
        Dim SumaTicket As String

        ' Rounding applies per ticket before the sum. For example, 100.40 and 50.40 give 150
        ' rounded against 150.80 unrounded.
        If ChkRedondeo.Checked Then
            SumaTicket = "Sum(Round(Monto, 0))"
        Else
            SumaTicket = "Sum(Monto)"
        End If

        Try
            cnn = New SqlConnection(Conexion)
            cnn.Open()
            cmd.Connection = cnn
        Catch

            Response.Redirect(Application("PaginaError") + "?back=-1&err=0&ref=Base Datos: " + Application("BD") + _
                        ", Servidor: " + Application("Servidor") + _
                        "&error=" + Codificar.QuitarCambioDeLinea(Err.Description, ""))

        End Try

        Dim Tot1, Tot2 As Double

        ' Set DateFormat dmy makes SQL read the @FechaEmision text as day-month-year when it is
        ' passed to the tax functions. Grouping by product description, price and IEPS merges, for
        ' example, three tickets of one product at the same price into one row with summed volume
        ' and amount. The SQL functions derive the price and amount without IVA and the IVA of
        ' each group.
        tQuery = "Set DateFormat dmy " & _
                    "Select 	Volumen = Sum(Volumen), " & _
                            "Descripcion = TProductos.Descripcion, " & _
                            "Precio = TMovs.Precio, " & _
                            "IEPS = TMovs.IEPS, " & _
                            "Monto = " & SumaTicket & ", " & _
                            "PrecioDesglosado = Round(dbo.MontoSinIVAConIEPS(TMovs.Precio, 1, TMovs.IEPS, @FechaEmision), 2), " & _
                            "MontoDesglosado = Round(dbo.MontoSinIVAConIEPS(" & SumaTicket & ", Sum(TMovs.Volumen), TMovs.IEPS, @FechaEmision), 2), " & _
                            "TotalIEPS = SUM(TMovs.Volumen) * TMovs.IEPS, " & _
                            "TotalIVA  = dbo.MontoIVA(" & SumaTicket & ", SUM(TMovs.Volumen), TMovs.IEPS, @FechaEmision) " & _
                    "From TMovs, TProductos " & _
                    "Where 	TMovs.Producto = TProductos.Producto and " & _
                            "NumMov in (" & TicketsIn & ") and " & _
                            "NumFactura = 0 and " & _
                            "TipoMov = 3 and " & _
                            "NumEmpresa = " & CNumEmpresa.Text & " " & _
                    "Group By TProductos.Descripcion, TMovs.Precio, TMovs.IEPS"

        cmd.CommandText = tQuery
        cmd.Parameters.AddWithValue("@FechaEmision", CFechaEmision.Value.ToString)
        dr = cmd.ExecuteReader()
        DatosFacturaAux.DataSource = dr
        DatosFacturaAux.DataBind()
        dr.Close()

        ' The same command runs a second time to bind the visible grid DatosFactura. The first
        ' reader is closed before this, because a connection without multiple active result sets
        ' allows only one open reader.
        dr = cmd.ExecuteReader()
        DatosFactura.DataSource = dr
        DatosFactura.DataBind()
        dr.Close()
        cnn.Close()

        ' Same positional totals as in BuscarTickets: cell 4 is the amount and cell 8 the IVA.
        ' With no rows the labels keep their previous text.
        For Registro = 0 To DatosFacturaAux.Items.Count - 1
            Try
                Tot1 = Tot1 + CDbl(DatosFacturaAux.Items(Registro).Cells(4).Text)
                Tot2 = Tot2 + CDbl(DatosFacturaAux.Items(Registro).Cells(8).Text)
            Finally
                LSubtotal.Text = FormatCurrency(Tot1 - Tot2)
                LTotal.Text = FormatCurrency(Tot1)
                LIVA.Text = FormatCurrency(Tot2)
            End Try
        Next

    End Sub

    ''' <summary>
    ''' Saves the invoice in one transaction. It updates the company's payment defaults, inserts the
    ''' article rows (or a single concept row), marks the movements with the invoice number and
    ''' series, runs FacturaCredito, and zeroes IVA when it is not itemized. After the commit it
    ''' prints the invoice file and redirects with the electronic invoice folder and file name.
    ''' </summary>
    Private Sub BtnRealizarFactura_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnRealizarFactura.Click
        Dim Mov As String
        Dim Descripcion As String
        Dim Cantidad As String
        Dim Precio As String
        Dim Monto As String
        Dim Cmd As New SqlCommand
        Dim UltimoMov As String
        Dim cnn As SqlConnection
        Dim Registro As Integer
        Dim Conexion As String = Application("Conexion")
        Dim tQuery As String
        Dim tError As String
        Dim PrecioIEPS As String
        Dim MontoIVA As String
        Dim MontoIEPS As String
        Dim dr As SqlDataReader
        Dim Total As Double
        Dim Tran As SqlTransaction
        ' Keeps only digits and commas from the ticket list. For example "12, 15;x" becomes
        ' "12,15".
        Dim TicketsFactura As String = Regex.Replace(CTickets.Text, "[^0-9,]", "")

        Try
            cnn = New SqlConnection(Conexion)
            cnn.Open()
            ' Every later statement runs on cmd and so joins this transaction. Each failing step
            ' rolls it back before redirecting, which leaves no partial invoice behind.
            Tran = cnn.BeginTransaction

            cmd.Connection = cnn
            cmd.Transaction = Tran
        Catch
            Response.Redirect(Application("PaginaError") + "?back=-1&err=0&ref=Base Datos: " + Application("BD") + _
                        ", Servidor: " + Application("Servidor") + _
                        "&error=" + Codificar.QuitarCambioDeLinea(Err.Description, ""))
        End Try

        Try
            ' Stores the chosen payment type and account as the company's new defaults. The
            ' @NumCtaPago parameter stays in cmd.Parameters, which lets the optional TFacturas
            ' update appended later reference it without adding it again.
            tQuery = "Update TEmpresas Set TipoPagoDefault = " & CTipoPago.SelectedItem.Value.ToString & _
                ", NumCtaPagoDefault = @NumCtaPago" & _
            " Where NumEmpresa = " & CNumEmpresa.Text
            cmd.CommandText = tQuery
            cmd.Parameters.AddWithValue("@NumCtaPago", txtNumCtaPago.Text.Trim)
            cmd.ExecuteNonQuery()
        Catch ex As Exception
            Tran.Rollback()
            Response.Redirect(Application("PaginaError") + "?back=-1&err=-1&error=" + Codificar.QuitarCambioDeLinea(Err.Description, tQuery))
        End Try

        ' Reads the IVA again for the final emission date. When IVA is not itemized, CIVA becomes
        ' "0", so both the concept row's IVA and the printed invoice receive zero.
        CIVA.Text = Facturas.DameIVA(Application("Conexion"), CFechaEmision.Value)
        If CInt(CIVA.Text) < 0 Then
            Response.Redirect(Application("PaginaError") + "?back=-1&err=-1&error=" + Codificar.QuitarCambioDeLinea("No se pudo obtener el valor del IVA", ""))
        End If

        If chkDesglosarIVA.Checked = False Then
            CIVA.Text = "0"
            Titulo.Text = "0"
        End If

        Dim VolFac, TotIEPS, TotIVA, Fecha As String
        ' Each grid row becomes one article. Cells 0, 1, 2, 3, 4, 7 and 8 hold volume,
        ' description, price, IEPS, amount, total IEPS and total IVA. Total accumulates the amount
        ' even in comment mode, because the concept row and FacturaCredito both use it.
        For Registro = 0 To DatosFacturaAux.Items.Count - 1
            VolFac = DatosFacturaAux.Items(Registro).Cells(0).Text
            Descripcion = DatosFacturaAux.Items(Registro).Cells(1).Text
            PrecioIEPS = DatosFacturaAux.Items(Registro).Cells(2).Text
            MontoIEPS = DatosFacturaAux.Items(Registro).Cells(3).Text
            Monto = DatosFacturaAux.Items(Registro).Cells(4).Text
            TotIEPS = DatosFacturaAux.Items(Registro).Cells(7).Text
            TotIVA = DatosFacturaAux.Items(Registro).Cells(8).Text
            Total = Total + DatosFacturaAux.Items(Registro).Cells(4).Text
            If Not ChkComentarios.Checked Then
                tQuery = "Insert Into TArticulosFactura (NumFactura, NumSerie, Volumen, Descripcion, Precio, Monto, IEPS, TotalIEPS, TotalIVA) " & _
                "Values (@ArtNumFactura, @ArtNumSerie, @ArtVolumen, @ArtDescripcion, @ArtPrecio, @ArtMonto, @ArtIEPS, @ArtTotalIEPS, @ArtTotalIVA)"
                ' The same command is reused on every pass, so AsignarParametro updates an
                ' existing parameter instead of adding the name a second time.
                AsignarParametro(cmd, "@ArtNumFactura", CNumFactura.Text)
                AsignarParametro(cmd, "@ArtNumSerie", CNumSerie.Text)
                AsignarParametro(cmd, "@ArtVolumen", CDbl(VolFac))
                AsignarParametro(cmd, "@ArtDescripcion", Descripcion)
                AsignarParametro(cmd, "@ArtPrecio", CDbl(PrecioIEPS))
                AsignarParametro(cmd, "@ArtMonto", CDbl(Monto))
                AsignarParametro(cmd, "@ArtIEPS", CDbl(MontoIEPS))
                AsignarParametro(cmd, "@ArtTotalIEPS", CDbl(TotIEPS))
                AsignarParametro(cmd, "@ArtTotalIVA", CDbl(TotIVA))
                ' Builds the concept text. For example, volume 40 of description D at price 21.5
                ' appends "40.00 Litros de D ($21.50) ", with number and currency formats
                ' following the server culture.
                Cantidad = Cantidad & FormatNumber(VolFac).ToString & " Litros de " & Trim(Descripcion) & _
                    " (" & FormatCurrency(PrecioIEPS) & ") "
                Try
                    cmd.CommandText = tQuery
                    cmd.ExecuteNonQuery()
                Catch
                    Tran.Rollback()
                    Response.Redirect(Application("PaginaError") + "?back=-1&err=131&error=" + Codificar.QuitarCambioDeLinea(Err.Description, tQuery))
                End Try
            End If
        Next

        ' In comment mode the whole invoice is one article whose description is the comment text.
        ' Its IVA is taken out of the total: total 116 with IVA 16 gives 116 / 1.16 * 0.16 = 16.
        ' CInfoAdicional is cleared, so the additional information sent to FacturaCredito is
        ' empty.
        If ChkComentarios.Checked Then
            Cantidad = CInfoAdicional.Text
            CInfoAdicional.Text = ""
            Try
                tQuery = "Insert Into TArticulosFactura (NumFactura, NumSerie, Descripcion, Monto, TotalIVA) " & _
                                    "Values (@ArtNumFactura, @ArtNumSerie,@Cantidad," & Total.ToString & ", " & (Total / (1 + CIVA.Text / 100) * (CIVA.Text / 100)).ToString & ")"
                AsignarParametro(cmd, "@ArtNumFactura", CNumFactura.Text)
                AsignarParametro(cmd, "@ArtNumSerie", CNumSerie.Text)
                cmd.CommandText = tQuery
                cmd.Parameters.AddWithValue("@Cantidad", Cantidad)
                cmd.ExecuteNonQuery()
            Catch
                Tran.Rollback()
                Response.Redirect(Application("PaginaError") + "?back=-1&err=131&ref=Comentarios es el Concepto de la Factura&error=" + Codificar.QuitarCambioDeLinea(Err.Description, tQuery))
            End Try
        End If

        Try
            ' Links every listed movement to this invoice number and series. Because
            ' DoDataBindFactura filters on NumFactura = 0, these movements are no longer offered
            ' for invoicing.
            tQuery = "Update TMovs Set   NumFactura = " & CNumFactura.Text & ", NumSerie = " & CNumSerie.Text & _
                     " Where NumMov in (" & TicketsFactura & ")"
            cmd.CommandText = tQuery
            cmd.ExecuteNonQuery()
        Catch
            Tran.Rollback()
            Response.Redirect(Application("PaginaError") + "?back=-1&err=-1&ref=&error=" + Codificar.QuitarCambioDeLinea(Err.Description, tQuery))
        End Try

        Try
            ' Reads the latest date among the invoiced movements into Fecha.
            tQuery = "Set DateFormat dmy " & _
                    "Select Max(Fecha) as FechaFinal From TMovs Where NumMov in (" & TicketsFactura & ")"
            cmd.CommandText = tQuery
            dr = cmd.ExecuteReader()
            dr.Read()
            Fecha = dr.Item("FechaFinal")
            dr.Close()
        Catch
            Tran.Rollback()
            Response.Redirect(Application("PaginaError") + "?back=-1&err=-1&ref=&error=" + Codificar.QuitarCambioDeLinea(Err.Description, tQuery))
        End Try

        Try
            ' Calls FacturaCredito with company, user, emission date, series, invoice number,
            ' total, a literal 0, concept, payment type, additional information and the current
            ' timestamp. Concept and additional information are cut to 255 characters.
            tQuery = "Set DateFormat dmy " & _
                    "Exec FacturaCredito " & CNumEmpresa.Text & "," & CNumUsuario.Text & ",@FechaEmision," & _
                     CNumSerie.Text & "," & _
                     CNumFactura.Text & "," & Total.ToString & ",0,@Concepto, " & CTipoPago.SelectedItem.Value.ToString & ", " & "@InfoAdicional, " & _
                     "'" & Fechas.FechaHora(Now()) & "'"
            cmd.Parameters.AddWithValue("@FechaEmision", CFechaEmision.Value)
            cmd.Parameters.AddWithValue("@Concepto", Left(Cantidad, 255))
            cmd.Parameters.AddWithValue("@InfoAdicional", Left(CInfoAdicional.Text, 255))
            ' The account number is written to the invoice only when its box is visible and holds
            ' at least four characters after trimming. For example "1234" is written and "12" is
            ' not.
            If txtNumCtaPago.Visible And txtNumCtaPago.Text.Trim.Length >= 4 Then
                tQuery = tQuery & " Update TFacturas Set NumCtaPago = @NumCtaPago" & _
                " Where NumFactura = " & CNumFactura.Text & " and NumSerie = " & CNumSerie.Text
            End If
            cmd.CommandText = tQuery
            cmd.ExecuteNonQuery()
        Catch
            Tran.Rollback()
            Response.Redirect(Application("PaginaError") + "?back=-1&err=122&error=" + Codificar.QuitarCambioDeLinea(Err.Description, tQuery))
        End Try

        ' This update has no Try of its own. An exception here leaves the transaction neither
        ' committed nor explicitly rolled back by this method.
        If chkDesglosarIVA.Checked = False Then
            tQuery = "Update TFacturas Set IVA = 0 where NumFactura = " & CNumFactura.Text & " and NumSerie = " & CNumSerie.Text
            cmd.CommandText = tQuery
            cmd.ExecuteNonQuery()
        End If

        Try
            Tran.Commit()
        Catch
            Tran.Rollback()
            Response.Redirect(Application("PaginaError") + "?back=-1&err=502&error=" + Codificar.QuitarCambioDeLinea(Err.Description, tQuery))
        End Try

        Dim Direccion As String = "" : Dim NomArch As String = ""
        ' The folder name is the four-digit year followed by the two-digit month of the emission
        ' date, so month 3 appears as "03".
        Dim NomCarpetaEnFE_PDF As String = String.Format("{0}{1}", CDate(CFechaEmision.Value).Year.ToString, CDate(CFechaEmision.Value).Month.ToString.PadLeft(2, "0"))
        ' Checa si queda Facturación Electrónica
        Dim oFacturacionElectronica As Integer = controlFacturacionElectronica.DameValor
        Dim esFacturacionElectronica As Boolean
        If (oFacturacionElectronica = 2) Then
            esFacturacionElectronica = True
        Else
            esFacturacionElectronica = False
        End If

        Dim Renglones As String
        ' Prints only after the commit, so a printing failure does not undo the saved invoice. "0"
        ' and "1" are error results. Any other text is written to the series file under
        ' FolderFacturas, named "F" plus the series description with a .txt extension.
        Renglones = Facturas.ImprimirFactura(Conexion, CNumFactura.Text, CNumSerie.Text, CIVA.Text, CFechaEmision.Value, True, Application("BD_FEC"), esFacturacionElectronica, True)
        Try
            Select Case Renglones
                Case "0"
                    Response.Redirect(Application("PaginaError") + "?back=-1&err=0&ref=Base Datos: " + Application("BD") + _
                                ", Servidor: " + Application("Servidor") + _
                                "&error=" + Codificar.QuitarCambioDeLinea(Err.Description, ""))
                Case "1"
                    Response.Redirect(Application("PaginaError") + "?back=-1&err=911&ref=en el select case&error=" + Codificar.QuitarCambioDeLinea(Err.Description, tQuery))
                Case Else
                    Direccion = Server.MapPath(Application("FolderFacturas") + "F" + Trim(CDescripcionSerie.Text) & ".txt")
                    ' A "00" prefix means the rest of the text is the electronic invoice file
                    ' name, so "00ABC" gives "ABC". A "01" or "MENSAJE" prefix gives "MENSAJE "
                    ' followed by the text after its first two characters.
                    If Left(Renglones, 2) = "00" Then NomArch = Right(Renglones, Renglones.Length - 2)
                    If Left(Renglones, 2) = "01" Or Left(Renglones, 7) = "MENSAJE" Then NomArch = "MENSAJE " & Right(Renglones, Renglones.Length - 2)
                    Facturas.GenerarArchivoFactura(Direccion, Trim(CDescripcionSerie.Text), Renglones, Request.ServerVariables("REMOTE_ADDR"))
            End Select
        Catch
            Response.Redirect(Application("PaginaError") + "?back=-1&err=911&error=" + Codificar.QuitarCambioDeLinea(Err.Description, tQuery))
        End Try

        cnn.Close()

        If oFacturacionElectronica = 3 Then
            NomArch = ""  ' Quita el folio de factura electrónica porque hubo error
        End If

        ' A non-empty CNumMov returns to the self-service operation page. Otherwise the user goes
        ' back to the company list. Both receive the folder and file name of the electronic
        ' invoice.
        If CNumMov.Text <> "" Then
            Response.Redirect("/centro/gasolinera/operacion/autoservicio/autoservicio.aspx?" + "CarpetaEnFE_PDF=" + NomCarpetaEnFE_PDF + "&NombreArchivoFacturaElectronica=" + NomArch + "&idenvalidar=" + Session.Item("idenvalidar") + "&VerificaDespachador=0")
        Else
            Response.Redirect("/centro/facturacion/listar_empresas_factura.aspx?" & "CarpetaEnFE_PDF=" & NomCarpetaEnFE_PDF & "&NombreArchivoFacturaElectronica=" & NomArch & "&opcion=6")
        End If
    End Sub

    ''' <summary>
    ''' Sets a parameter's value by name, adding it only the first time. This lets one command run
    ''' the same parameterized insert once per row with each name present once.
    ''' </summary>
    Private Sub AsignarParametro(ByVal cmd As SqlCommand, ByVal nombre As String, ByVal valor As Object)
        If cmd.Parameters.Contains(nombre) Then
            cmd.Parameters(nombre).Value = valor
        Else
            cmd.Parameters.AddWithValue(nombre, valor)
        End If
    End Sub

    ''' <summary>
    ''' Clearing both series values forces Page_Load to send the user to series selection on return.
    ''' Regresar brings them back to this company afterwards.
    ''' </summary>
    Private Sub BtnCambiarSerie_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnCambiarSerie.Click
        Session.Item("NumSerie1") = ""
        Session.Item("NumSerie2") = ""
        Session.Item("Regresar") = "/centro/facturacion/factura_credito/factura_credito_tickets.aspx?NumEmpresa=" & Request("NumEmpresa") & "&NumMov=" & Request("NumMov")
        Response.Redirect("/centro/facturacion/selecciona_serie.aspx")
    End Sub

    ''' <summary>
    ''' Hides the invoice and summary and reopens the search panel that produced the current list,
    ''' as recorded in TipoBusqueda.
    ''' </summary>
    Private Sub BtnAgregarQuitarTickets_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnAgregarQuitarTickets.Click
        PanelFactura.Visible = False
        PanelResumen.Visible = False
        If TipoBusqueda.Text = "1" Then
            PanelBusquedaRapida.Visible = True
        Else
            PanelTickets.Visible = True
        End If
    End Sub

    Private Sub LnkBusquedaTickets_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles LnkBusquedaTickets.Click
        PanelTickets.Visible = True
        PanelBusquedaRapida.Visible = False
        PanelResumen.Visible = False
    End Sub

    Private Sub LnkCambiarRapida_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LnkCambiarRapida.Click
        PanelTickets.Visible = False
        PanelBusquedaRapida.Visible = True
        PanelResumen.Visible = False
    End Sub

    ''' <summary>
    ''' Binds the individual eligible movements (TipoMov 3, NumFactura 0, this company), ordered by
    ''' date, into DatosTicketsFacturar. CTickets is then rebuilt from cell 2 of each row, the same
    ''' cell BtnEliminar_Click reads as the movement number.
    ''' </summary>
    Protected Sub DoDataBindTicketsFactura(ByVal Tickets As String)
        Dim cnn As SqlConnection
        Dim da As SqlDataAdapter
        Dim ds As DataSet
        Dim Conexion As String = Application("Conexion")
        Dim tQuery As String
        Dim RegTick As Integer

        Try
            cnn = New SqlConnection(Conexion)
            cnn.Open()
        Catch
            Response.Redirect(Application("PaginaError") + "?back=-1&err=0&ref=Base Datos: " + Application("BD") + _
                        ", Servidor: " + Application("Servidor") + _
                        "&error=" + Codificar.QuitarCambioDeLinea(Err.Description, ""))

        End Try

        Try
            tQuery = "Select NumEs, NumMov, NumPosCarga, Volumen, Monto, " & _
                                    "Fecha=convert(char(16),Fecha,20) " & _
               "From TMovs " & _
               "Where NumMov in (" & Tickets & ")  and TipoMov = 3 and NumFactura = 0 " & _
                       "and NumEmpresa = " & CNumEmpresa.Text & " Order By Fecha"

            da = New SqlDataAdapter(tQuery, cnn)
            ds = New DataSet

            da.Fill(ds, "TMovs")
            DatosTicketsFacturar.DataSource = ds.Tables("TMovs").DefaultView

            DatosTicketsFacturar.DataBind()

            ' Movements that do not pass the filters drop out here. For example, a request for
            ' "5,6,7" where 6 is already invoiced leaves CTickets as "5,7".
            CTickets.Text = ""
            For RegTick = 0 To DatosTicketsFacturar.Items.Count - 1
                If CTickets.Text <> "" Then CTickets.Text = CTickets.Text + ","
                CTickets.Text = CTickets.Text + DatosTicketsFacturar.Items(RegTick).Cells(2).Text
            Next

        Catch
            Response.Redirect(Application("PaginaError") + "?back=-2&err=-1&error=" + Codificar.QuitarCambioDeLinea(Err.Description, tQuery))
        Finally
            cnn.Close()
        End Try

    End Sub

    Private Sub BtnCancela_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnCancela.Click
        Response.Redirect("/centro/facturacion/listar_empresas_factura.aspx?opcion=6")
    End Sub

    ''' <summary>
    ''' Searches with the folio box content, which BtnImportarFolios_Click fills with movement
    ''' numbers. An empty box does nothing.
    ''' </summary>
    Private Sub BtnFolios_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnFolios.Click
        If CFolios.Text <> "" Then
            If BuscarTickets(CFolios.Text) Then
                PanelBusquedaRapida.Visible = False
                PanelFactura.Visible = True
                TipoBusqueda.Text = "1"
            End If
        End If
    End Sub

    ''' <summary>
    ''' Repeats the search with the current list, so the grid and totals switch between rounded and
    ''' exact ticket amounts.
    ''' </summary>
    Private Sub ChkRedondeo_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChkRedondeo.CheckedChanged
        BuscarTickets(CTickets.Text)
    End Sub

    ''' <summary>
    ''' Translates the folio numbers typed in CFoliosCentro into movement numbers of uninvoiced
    ''' sales for this company and appends them to CFolios for BtnFolios_Click. An alert then
    ''' summarizes how the folios were classified.
    ''' </summary>
    Private Sub BtnImportarFolios_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnImportarFolios.Click
        Dim cmd As New SqlCommand
        Dim cnn As SqlConnection
        Dim Registro, Registro2 As Integer
        Dim Conexion As String = Application("Conexion")
        Dim tQuery As String
        Dim EsteMovto As String
        Dim dr As SqlDataReader
        Dim Aux As System.Array

        If CFoliosCentro.Text = "" Then
            Mensaje.alert("Ingrese los Numeros de Folio separados por comas")
        Else
            EsteMovto = ""
            Try
                cnn = New SqlConnection(Conexion)
                cnn.Open()
                cmd.Connection = cnn
            Catch

                Response.Redirect(Application("PaginaError") + "?back=-1&err=0&ref=Base Datos: " + Application("BD") + _
                            ", Servidor: " + Application("Servidor") + _
                            "&error=" + Codificar.QuitarCambioDeLinea(Err.Description, ""))

            End Try
            ' Same parsing as in BuscarTickets: commas become spaces, and non-numeric or
            ' non-positive tokens are dropped. For example "7,x,9" gives "7,9".
            Dim StringFolio As String = Replace(CFoliosCentro.Text, ",", " ")
            Aux = Split(StringFolio, " ")
            StringFolio = ""
            For Registro = 0 To UBound(Aux)
                Try
                    If CInt(Aux(Registro)) > 0 Then
                        If StringFolio <> "" Then StringFolio = StringFolio & ","
                        StringFolio = StringFolio & Aux(Registro).ToString
                    End If
                Catch
                End Try
            Next
            Try
                ' Only folios of this company with NumFactura 0 contribute movement numbers. The
                ' movement type is not checked here; BuscarTickets applies that filter later.
                tQuery = "Select NumMov From TMovs Where FolioCR in (" & StringFolio & ") and NumEmpresa = " & CNumEmpresa.Text & " and NumFactura = 0"
                cmd.CommandText = tQuery
                dr = cmd.ExecuteReader()
                While dr.Read
                    If EsteMovto <> "" Then EsteMovto = EsteMovto & ","
                    EsteMovto = EsteMovto & dr.Item("NumMov").ToString
                End While
            Catch
                Response.Redirect(Application("PaginaError") + "?back=-1&err=-1&error=" + Codificar.QuitarCambioDeLinea(Err.Description, ""))
            Finally
                dr.Close()
            End Try

            Try
                ' Counts every matching folio, whatever its company, grouped by company and
                ' invoice. This company's rows split into uninvoiced (Conta1) and invoiced
                ' (Conta2), and all other companies add to Conta4.
                tQuery = "Select Count(*) as Cuantos, NumEmpresa, NumFactura " & _
                    "From TMovs " & _
                    "Where 	FolioCR in (" & StringFolio & ") " & _
                    "Group By NumEmpresa, NumFactura"
                cmd.CommandText = tQuery
                dr = cmd.ExecuteReader()
                Dim Conta1, Conta2, Conta3, Conta4 As Integer
                Conta1 = 0 : Conta2 = 0 : Conta3 = 0 : Conta4 = 0
                While dr.Read
                    Dim EsteRegistro As String = Trim(dr.Item("NumEmpresa"))
                    If EsteRegistro = Trim(CNumEmpresa.Text) Then
                        Dim EsteRegistro2 As String = Trim(dr.Item("NumFactura"))
                        If EsteRegistro2 = "0" Then
                            Conta1 = Conta1 + dr.Item("Cuantos")
                        Else
                            Conta2 = Conta2 + dr.Item("Cuantos")
                        End If
                    Else
                        Conta4 = Conta4 + dr.Item("Cuantos")
                    End If
                End While

                Dim Msj As String = "Resumen de Ventas Encontradas\n\n"
                Dim T As System.Array
                ' The not-found count splits the raw text on commas only. For example "10,11,12"
                ' with two uninvoiced matches gives 3 - 2 = 1.
                T = Split(CFoliosCentro.Text, ",")
                Conta3 = (T.Length - Conta1 - Conta2 - Conta4).ToString
                Msj = Msj & "Ventas para Facturar: " & Conta1.ToString & _
                            "\nVentas Facturadas: " & Conta2.ToString & _
                            "\nVentas de Otras Empresas: " & Conta4.ToString & _
                            "\nVentas no Encontradas: " & Conta3.ToString
                Mensaje.alert(Msj)
            Catch
                Response.Redirect(Application("PaginaError") + "?back=-1&err=-1&error=" + Codificar.QuitarCambioDeLinea(Err.Description, ""))
            End Try

            ' The comma is added only when both sides have content. For example, existing "5" plus
            ' new "8,9" gives "5,8,9".
            If CFolios.Text <> "" And EsteMovto <> "" Then CFolios.Text = CFolios.Text & ","
            CFolios.Text = CFolios.Text & EsteMovto

            cnn.Close()
        End If
    End Sub

    ''' <summary>
    ''' Restricts the invoice to the rows whose ChkFacturar box is checked. The grids, CTickets and
    ''' the summary are rebuilt from just those movement numbers, read from cell 2. With no row
    ''' checked, it returns to quick search and clears the list, because an invoice for zero pesos
    ''' is refused.
    ''' </summary>
    Private Sub BtnEliminar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnEliminar.Click

        Dim Cmd As New SqlCommand
        Dim cnn As SqlConnection
        Dim Registro As Integer
        Dim Conexion As String = Application("Conexion")
        Dim tQuery, Seleccionadas As String

        Seleccionadas = ""
        Try
            cnn = New SqlConnection(Conexion)
            cnn.Open()
            Cmd.Connection = cnn
        Catch

            Response.Redirect(Application("PaginaError") + "?back=-1&err=0&ref=Base Datos: " + Application("BD") + _
                        ", Servidor: " + Application("Servidor") + _
                        "&error=" + Codificar.QuitarCambioDeLinea(Err.Description, ""))

        End Try

        For Registro = 0 To DatosTicketsFacturar.Items.Count - 1
            If CType(DatosTicketsFacturar.Items(Registro).FindControl("ChkFacturar"), CheckBox).Checked Then
                If Seleccionadas <> "" Then Seleccionadas = Seleccionadas & ","
                Seleccionadas = Seleccionadas & DatosTicketsFacturar.Items(Registro).Cells(2).Text
            End If
        Next

        If Seleccionadas <> "" Then

            DoDataBindFactura(Seleccionadas)
            PanelBusquedaRapida.Visible = False
            PanelFactura.Visible = True
            TipoBusqueda.Text = "1"
            CTickets.Text = Seleccionadas
            ResumenTickets(Seleccionadas)

        Else

            PanelBusquedaRapida.Visible = True
            PanelFactura.Visible = False
            PanelResumen.Visible = False
            TipoBusqueda.Text = "1"
            CTickets.Text = ""
            Mensaje.alert("No se puede Facturar en Cero Pesos")

        End If

        cnn.Close()
    End Sub

    ''' <summary>
    ''' Rebuilds the invoice grid from its own cells with IVA itemized or zeroed, then recomputes
    ''' the labels. Tot1 and Tot2 are declared inside the loop without an initializer, so VB keeps
    ''' their values between iterations and they accumulate. The Catch lets a non-numeric cell leave
    ''' the sums unchanged while the labels still update.
    ''' </summary>
    Protected Sub chkDesglosarIVA_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkDesglosarIVA.CheckedChanged
        Dim Registro As Integer
        DatosFacturaAux.DataSource = (CreateDataSourceIVA())
        DatosFacturaAux.DataBind()
        For Registro = 0 To DatosFacturaAux.Items.Count - 1
            Dim Tot1, Tot2 As Double
            Try
                Tot1 = Tot1 + CDbl(DatosFacturaAux.Items(Registro).Cells(4).Text)
                Tot2 = Tot2 + CDbl(DatosFacturaAux.Items(Registro).Cells(8).Text)
            Catch
            Finally

                LSubtotal.Text = FormatCurrency(Tot1 - Tot2)
                LTotal.Text = FormatCurrency(Tot1)
                LIVA.Text = FormatCurrency(Tot2)

            End Try
        Next
    End Sub

    ''' <summary>
    ''' Copies the current DatosFacturaAux rows into a string table with the same nine columns,
    ''' recomputing total IEPS and IVA according to chkDesglosarIVA. It also sums the amounts into
    ''' LTotal. The arithmetic relies on VB converting the stored strings to numbers.
    ''' </summary>
    Function CreateDataSourceIVA() As System.Collections.ICollection
        Dim dt As New DataTable()
        Dim dr As DataRow
        Dim Registro As Integer
        LTotal.Text = "0"

        dt.Columns.Add(New DataColumn("Volumen", GetType(System.String)))
        dt.Columns.Add(New DataColumn("Descripcion", GetType(System.String)))
        dt.Columns.Add(New DataColumn("Precio", GetType(System.String)))
        dt.Columns.Add(New DataColumn("IEPS", GetType(System.String)))
        dt.Columns.Add(New DataColumn("Monto", GetType(System.String)))
        dt.Columns.Add(New DataColumn("PrecioDesglosado", GetType(System.String)))
        dt.Columns.Add(New DataColumn("MontoDesglosado", GetType(System.String)))
        dt.Columns.Add(New DataColumn("TotalIEPS", GetType(System.String)))
        dt.Columns.Add(New DataColumn("TotalIVA", GetType(System.String)))

        For Registro = 0 To DatosFacturaAux.Items.Count - 1
            dr = dt.NewRow()
            dr(0) = DatosFacturaAux.Items(Registro).Cells(0).Text
            dr(1) = DatosFacturaAux.Items(Registro).Cells(1).Text
            dr(2) = DatosFacturaAux.Items(Registro).Cells(2).Text
            dr(3) = DatosFacturaAux.Items(Registro).Cells(3).Text
            dr(4) = DatosFacturaAux.Items(Registro).Cells(4).Text
            dr(5) = DatosFacturaAux.Items(Registro).Cells(5).Text
            dr(6) = DatosFacturaAux.Items(Registro).Cells(6).Text
            dr(7) = DatosFacturaAux.Items(Registro).Cells(7).Text
            dr(8) = DatosFacturaAux.Items(Registro).Cells(8).Text

            ' With itemization, total IEPS is volume times IEPS, and IVA is taken out of the
            ' amount net of IEPS. For example, volume 10, IEPS 0.5 and amount 121 at 16% give IEPS
            ' 5 and IVA (121 - 5) / 1.16 * 0.16 = 16. Without itemization both become "0".
            If chkDesglosarIVA.Checked Then
                dr(7) = dr(0) * dr(3)
                dr(8) = (dr(4) - dr(7)) / (1.0 + (CDbl(CIVA.Text) / 100)) * (CDbl(CIVA.Text) / 100)
            Else
                dr(7) = "0"
                dr(8) = "0"
            End If

            dt.Rows.Add(dr)

            ' LTotal starts at "0" above and grows by each row's amount. Amounts of 100 and 50
            ' give 150.
            LTotal.Text = CDbl(LTotal.Text) + CDbl(DatosFacturaAux.Items(Registro).Cells(4).Text)
        Next
        Dim dv As New DataView(dt)
        CreateDataSourceIVA = dv
    End Function

    Protected Sub CTipoPago_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CTipoPago.SelectedIndexChanged
        CambioTipoPago()
    End Sub

    ''' <summary>
    ''' Only the payment type whose trimmed, upper-cased text is "EFECTIVO" hides and clears the
    ''' account number. This matters because BtnRealizarFactura writes the account to the invoice
    ''' only while the box is visible.
    ''' </summary>
    Protected Sub CambioTipoPago()
        Dim strTipoPago As String = CTipoPago.SelectedItem.Text.ToString.Trim.ToUpper
        If strTipoPago = "EFECTIVO" Then
            lblNumCtaPago.Visible = False
            txtNumCtaPago.Visible = False
            txtNumCtaPago.Text = ""
        Else
            lblNumCtaPago.Visible = True
            txtNumCtaPago.Visible = True
        End If
    End Sub
End Class
