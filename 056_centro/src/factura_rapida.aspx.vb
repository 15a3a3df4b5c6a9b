Imports System.Data.SqlClient
Imports System.Web.UI.WebControls
''' <summary>
''' Code-behind for a quick-invoice page: the user builds a list of sale lines for one company in an
''' editable grid, then posts them as an invoice together with its account movements. Page_Load runs
''' on every request to refresh session identifiers, check permissions and read the chosen invoice
''' series; on the first request it also fills the payment, department, product and station lists.
''' Adding or deleting lines goes through CreateDataSource, which rebuilds the grid from its
''' rendered rows and keeps the hidden running total, excluded-product list and product-type filter
''' in step. CondicionProductos turns those hidden values into the SQL filter for the next product
''' list. BtnRealizarFactura writes article lines, stock changes, movements, balance and the invoice
''' inside one transaction, commits, then prints or generates the electronic file.
''' </summary>
Public Class factura_rapida
    Inherits System.Web.UI.Page
    Implements System.Web.SessionState.IRequiresSessionState

    ''' <summary>
    ''' Shows the client-side alerts raised when a credit invoice or a vale quantity is refused.
    ''' </summary>
    Protected WithEvents Mensaje As Global.BunnyBear.msgBox
    ''' <summary>
    ''' Carries the validation identifier returned by Identificador.ObtenerIdentificador; its value
    ''' is echoed into the redirect URL after saving.
    ''' </summary>
    Protected WithEvents idenvalidar As Global.System.Web.UI.HtmlControls.HtmlInputHidden
    Protected WithEvents idenvalidar2 As Global.System.Web.UI.HtmlControls.HtmlInputHidden
    Protected WithEvents ad As Global.System.Web.UI.HtmlControls.HtmlInputHidden
    Protected WithEvents na As Global.System.Web.UI.HtmlControls.HtmlInputHidden
    Protected WithEvents ur As Global.System.Web.UI.HtmlControls.HtmlInputHidden
    ''' <summary>
    ''' Holds the session id copied in Page_Load; it is appended to the final redirect, and the same
    ''' session value is the key used to find the work station's centre.
    ''' </summary>
    Protected WithEvents adaptador As Global.System.Web.UI.HtmlControls.HtmlInputHidden
    Protected WithEvents opcion As Global.System.Web.UI.HtmlControls.HtmlInputHidden
    Protected WithEvents Titulo As Global.System.Web.UI.WebControls.Label
    Protected WithEvents CNumEmpresa As Global.System.Web.UI.WebControls.TextBox
    Protected WithEvents CIVA As Global.System.Web.UI.WebControls.TextBox
    Protected WithEvents CNumCentro As Global.System.Web.UI.WebControls.TextBox
    ''' <summary>
    ''' Invoice number taken from the series' NumFacturaSerie; every insert and the stored procedure
    ''' call pair it with CNumSerie to tie rows to the invoice.
    ''' </summary>
    Protected WithEvents CNumFactura As Global.System.Web.UI.WebControls.TextBox
    Protected WithEvents CNumSerie As Global.System.Web.UI.WebControls.TextBox
    Protected WithEvents CNumFormatoFactura As Global.System.Web.UI.WebControls.TextBox
    ''' <summary>
    ''' Running gross total of the grid lines: CreateDataSource adds each new line's Importe and
    ''' subtracts deleted ones, copying the result into CMonto each time.
    ''' </summary>
    Protected WithEvents CTotal As Global.System.Web.UI.WebControls.TextBox
    ''' <summary>
    ''' Comma-separated list of quoted descriptions already in the grid, such as 'A','B';
    ''' CondicionProductos turns it into the exclusion list so a product is not offered twice.
    ''' </summary>
    Protected WithEvents NotIn As Global.System.Web.UI.WebControls.TextBox
    Protected WithEvents CDescripcionSerie As Global.System.Web.UI.WebControls.TextBox
    Protected WithEvents CNumUsuario As Global.System.Web.UI.WebControls.TextBox
    ''' <summary>
    ''' Allowed product Tipo values as a comma list: "0,1,2" with no lines, "2" once a folio line
    ''' exists, "0,1" otherwise; CondicionProductos filters the product list by it and saving treats
    ''' "2" as a vale sale.
    ''' </summary>
    Protected WithEvents CVales As Global.System.Web.UI.WebControls.TextBox
    Protected WithEvents CFolioVales As Global.System.Web.UI.WebControls.TextBox
    ''' <summary>
    ''' "1" when the last CreateDataSource call added a line, "0" when it refused a vale amount;
    ''' DatosFactura_ItemCommand uses it to pick the next edit row.
    ''' </summary>
    Protected WithEvents Agrego As Global.System.Web.UI.WebControls.TextBox
    ''' <summary>
    ''' Set from permission 77 in Page_Load; "0" stops BtnRealizarFactura from saving an invoice
    ''' whose payment is below the total.
    ''' </summary>
    Protected WithEvents FactCredito As Global.System.Web.UI.WebControls.TextBox
    Protected WithEvents CTipoEmpresa As Global.System.Web.UI.WebControls.TextBox
    ''' <summary>
    ''' First and last folio of the vale range computed in CreateDataSource, passed to the
    ''' FacturaRapida procedure.
    ''' </summary>
    Protected WithEvents CFolioInicial As Global.System.Web.UI.WebControls.TextBox
    Protected WithEvents CFolioFinal As Global.System.Web.UI.WebControls.TextBox
    Protected WithEvents LUsuario As Global.System.Web.UI.WebControls.Label
    Protected WithEvents LRazonSocial As Global.System.Web.UI.WebControls.Label
    Protected WithEvents LSiglas As Global.System.Web.UI.WebControls.Label
    Protected WithEvents LDireccion As Global.System.Web.UI.WebControls.Label
    Protected WithEvents LRFC As Global.System.Web.UI.WebControls.Label
    Protected WithEvents LNumFactura As Global.System.Web.UI.WebControls.Label
    Protected WithEvents LFechaEmision As Global.System.Web.UI.WebControls.Label
    Protected WithEvents CFechaEmision As Global.System.Web.UI.WebControls.TextBox
    Protected WithEvents VFechaEmision As Global.System.Web.UI.WebControls.RequiredFieldValidator
    Protected WithEvents REFechaEmision As Global.System.Web.UI.WebControls.CompareValidator
    Protected WithEvents REFechaEmision2 As Global.System.Web.UI.WebControls.CompareValidator
    ''' <summary>
    ''' Editable grid of sale lines: every item but the last is a saved line whose cells 5 to 11
    ''' hold Producto, Tipo, Importe, IEPS, TotalIEPS, TotalIVA and PrecioReal, and the last item is
    ''' the edit row with CCantidad and CProducto.
    ''' </summary>
    Protected WithEvents DatosFactura As Global.System.Web.UI.WebControls.DataGrid
    Protected WithEvents BtnEliminar As Global.System.Web.UI.WebControls.Button
    Protected WithEvents CTipoPago As Global.System.Web.UI.WebControls.DropDownList
    Protected WithEvents CInfoAdicional As Global.System.Web.UI.WebControls.TextBox
    Protected WithEvents ChkComentarios As Global.System.Web.UI.WebControls.CheckBox
    Protected WithEvents controlFacturacionElectronica As Global.ASP.controles_controlfacturacionelectronica_ascx
    Protected WithEvents lblNumCtaPago As Global.System.Web.UI.WebControls.Label
    Protected WithEvents txtNumCtaPago As Global.System.Web.UI.WebControls.TextBox
    Protected WithEvents RegularExpressionValidator3 As Global.System.Web.UI.WebControls.RegularExpressionValidator
    ''' <summary>
    ''' Amount paid; text equal to CTotal means a cash invoice in BtnRealizarFactura, anything else
    ''' a credit one.
    ''' </summary>
    Protected WithEvents CMonto As Global.System.Web.UI.WebControls.TextBox
    Protected WithEvents REMonto As Global.System.Web.UI.WebControls.RangeValidator
    Protected WithEvents LSubtotal As Global.System.Web.UI.WebControls.Label
    Protected WithEvents LNumDepto As Global.System.Web.UI.WebControls.Label
    Protected WithEvents CNumDepto As Global.System.Web.UI.WebControls.DropDownList
    Protected WithEvents LIVA As Global.System.Web.UI.WebControls.Label
    Protected WithEvents LProductoX As Global.System.Web.UI.WebControls.Label
    Protected WithEvents CProductoX As Global.System.Web.UI.WebControls.DropDownList
    Protected WithEvents LTotal As Global.System.Web.UI.WebControls.Label
    Protected WithEvents CNumEs As Global.System.Web.UI.WebControls.DropDownList
    Protected WithEvents BtnRealizarFactura As Global.System.Web.UI.WebControls.Button
    Protected WithEvents BtnCambiarSerie As Global.System.Web.UI.WebControls.Button
    ''' <summary>
    ''' Hidden lookup grid of the product catalogue; CreateDataSource scans it for the selected
    ''' product's Tipo, price, starting folio and deducible.
    ''' </summary>
    Protected WithEvents CPrecioFact As Global.System.Web.UI.WebControls.DataGrid
    Protected WithEvents forma As Global.System.Web.UI.HtmlControls.HtmlForm

#Region " Código generado por el Diseñador de Web Forms "

    'El Diseñador de Web Forms requiere esta llamada.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()

    End Sub

    'NOTA: el Diseñador de Web Forms requiere el siguiente método de marcador de posición
    'Se puede modificar usando el Diseñador de Web Forms.  
    'No lo modifique con el editor de código.
    Private Sub Page_Init(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Init
        'CODEGEN: el Diseñador de Web Forms requiere esta llamada de método
        'No la modifique con el editor de código.
        InitializeComponent()
    End Sub

#End Region

    ''' <summary>
    ''' Runs on every request, postbacks included: the identifier, series, permission,
    ''' series-detail, centre, session-date and IVA steps repeat each time, while the list binding
    ''' inside the IsPostBack test runs only on the first request.
    ''' </summary>
    Private Sub Page_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim Consulta As String
        Dim Comando As New SqlCommand
        Dim Conexion As SqlConnection

        Dim ConexionString As String = Application("Conexion")
        Dim Lector As SqlDataReader
        Dim dtsEstaciones As DataSet
        Dim AdaptadorDatos As SqlDataAdapter
        Try
            ' Refreshes the session's client identifier chain from the caller's address and the
            ' validation id before any permission check; any failure sends the user to the error
            ' page with code 1100.
            Session("CadenaLID") = Identificador.ObtenerCadenaLID(Request.ServerVariables("REMOTE_ADDR"))
            Session("idenvalidar") = Identificador.ObtenerIdentificador(Application("Conexion"), Session("IDSession"), Session("idenvalidar"), Request("idenvalidar2"), 1)
            idenvalidar.Value = Session("idenvalidar")
        Catch
            Response.Redirect(Application("PaginaError") & "?back=-1&err=1100&error=" & QuitarCambioDeLinea(Err.Description))
        End Try

        Try
            ' The station key is the session id itself; the centre lookup below matches
            ' TEstacionesTrabajo.Identificador against this value.
            Session("adaptador") = Session("IDSession")
            adaptador.Value = Session("adaptador")
        Catch
            Response.Redirect(Application("PaginaError") & "?back=-1&err=1100&error=" & QuitarCambioDeLinea(Err.Description))
        End Try

        ' Without a chosen series the page cannot number the invoice, so it stores its own URL in
        ' Regresar and sends the user to pick a series first.
        If Session("NumSerie1") = "" Then
            Session("Regresar") = "/centro/facturacion/factura_rapida/factura_rapida.aspx?opcion=4&NumEmpresa=" & Request("NumEmpresa")
            Response.Redirect("/centro/facturacion/selecciona_serie.aspx?Opcion=79")
        End If
        ' Changing series is offered only when the selection page left NumSerie2 at "1".
        If Session("NumSerie2") = "1" Then
            BtnCambiarSerie.Visible = True
        Else
            BtnCambiarSerie.Visible = False
        End If
        ' The company number comes from the query string on every request; on the first request it
        ' is overwritten with the value stored in TEmpresas.
        CNumEmpresa.Text = Request("NumEmpresa")
        Try
            Conexion = New SqlConnection(ConexionString)
            Conexion.Open()
            Comando.Connection = Conexion
        Catch
            Response.Redirect(Application("PaginaError") & "?back=-1&err=0&ref=Base Datos: " & Application("BD") & ", Servidor: " & Application("Servidor") & "&error=" & QuitarCambioDeLinea(Err.Description))
        End Try

        ' Permission 79 gates the whole page: 0 goes to the error page, -1 and 2 store four
        ' message lines in session and go to the message page, and 1 fills in the user's nickname
        ' and number, which the date-limit query and the saved movements rely on.
        Dim Selvoto As New ClassSelvoto
        Select Case Selvoto.Permiso(Application("Conexion"), Session("idenvalidar"), 79)
            Case 0
                Response.Redirect(Application("PaginaError") & "?back=-1&err=0&ref=Base Datos: " & Application("BD") & ", Servidor: " & Application("Servidor") & "&error=" & QuitarCambioDeLinea(Err.Description))
            Case -1
                Session("mensaje1") = "Usuario no tiene Privilegios"
                Session("mensaje2") = "Privilegio Denegado: Factura Rapida"
                Session("mensaje3") = "Opcion: Facturacion Rapida"
                Session("mensaje4") = ""
                Response.Redirect("/centro/selvoto.asp?mensaje=1")
            Case 1
                LUsuario.Text = Selvoto.SobreNombre
                CNumUsuario.Text = Selvoto.NumUsuario
            Case 2
                Session("mensaje1") = "Usuario Suspendido"
                Session("mensaje2") = "Pongase en Contacto con"
                Session("mensaje3") = "el Administrador del Sistema"
                Session("mensaje4") = ""
                Response.Redirect("/centro/selvoto.asp?mensaje=1")
        End Select

        ' Result 1 allows credit invoices and -1 forbids them; any other result leaves FactCredito
        ' as it was.
        Select Case Selvoto.Permiso(Application("Conexion"), Session("idenvalidar"), 77)
            Case 0
                Response.Redirect(Application("PaginaError") & "?back=-1&err=0&ref=Base Datos: " & Application("BD") & ", Servidor: " & Application("Servidor") & "&error=" & QuitarCambioDeLinea(Err.Description))
            Case -1
                FactCredito.Text = "0"
            Case 1
                FactCredito.Text = "1"
        End Select

        ' Stores in session whether the user may change the emission date; it is read a few lines
        ' below to show or hide the date field.
        Select Case Selvoto.Permiso(Application("Conexion"), Session("idenvalidar"), 103)
            Case 0
                Response.Redirect(Application("PaginaError") & "?back=-1&err=0&ref=Base Datos: " & Application("BD") & ", Servidor: " & Application("Servidor") & "&error=" & QuitarCambioDeLinea(Err.Description))
            Case -1
                Session("Opcion103") = "0"
            Case 1
                Session("Opcion103") = "1"
        End Select

        ' Reads the chosen series; if the row is missing or any column fails, the catch stores the
        ' return URL and sends the user back to series selection.
        Consulta = "Select " & vbTab & "NumSerie, Descripcion, NumFacturaSerie, SerieElectronica From TSeriesFact " & "Where NumSerie = " & Session("NumSerie1")
        Try
            Comando.CommandText = Consulta
            Lector = Comando.ExecuteReader
            Lector.Read()
            CNumFactura.Text = Lector("NumFacturaSerie")
            CNumSerie.Text = Lector("NumSerie")
            CDescripcionSerie.Text = Lector("Descripcion")
            ' The visible invoice number is the series description followed by its number, so
            ' description "A" and number 1234 show as "A1234".
            LNumFactura.Text = Lector("Descripcion") + Lector("NumFacturaSerie").ToString
            ' Only electronic series show the electronic-invoice control and the date logic;
            ' without the date permission the field is hidden and the date is fixed to today, both
            ' on screen and in session.
            If Lector("SerieElectronica") = 1 Then
                controlFacturacionElectronica.Visible = True

                'Opcion Permiso Cambiar Fecha
                If Session("Opcion103") = 1 Then
                    CFechaEmision.Visible = True
                    LFechaEmision.Visible = True
                Else
                    CFechaEmision.Visible = False
                    LFechaEmision.Visible = False
                    Session("FechaEmision") = FormatDateTime(Now, DateFormat.ShortDate)
                    CFechaEmision.Text = FormatDateTime(Now, DateFormat.ShortDate)

                End If
            Else
                controlFacturacionElectronica.Visible = False
            End If
            Lector.Close()
        Catch
            Session("Regresar") = "/centro/facturacion/factura_rapida/factura_rapida.aspx?opcion=4&NumEmpresa=" & Request("NumEmpresa")
            Response.Redirect("/centro/facturacion/selecciona_serie.aspx")
        End Try

        ' Failures are ignored, so a work station without a row leaves CNumCentro empty, and then
        ' no default comment gets loaded below.
        Consulta = "Select NumCentro From TEstacionesTrabajo " & "Where Identificador = '" & Session("adaptador") & "'"
        Try
            Comando.CommandText = Consulta
            Lector = Comando.ExecuteReader
            Lector.Read()
            CNumCentro.Text = Lector("NumCentro")
            Lector.Close()
        Catch
        End Try

        ' First request only: grid, date limits and lists are set up once, and ASP.NET view state
        ' carries them across postbacks.
        If Not Page.IsPostBack Then
            Me.controlFacturacionElectronica.Cambiar(False)
            Try
                Consulta = "Set Dateformat dmy " & "Select FechaCadMovs From TUsuarios Where NumUsuario = " & CNumUsuario.Text
                Comando.CommandText = Consulta
                Lector = Comando.ExecuteReader
                Lector.Read()
                Dim FechaServidor As Date = Lector("FechaCadMovs")
                ' Earliest allowed emission date: the minutes between the fixed date literal and
                ' the user's FechaCadMovs are subtracted from now, so a FechaCadMovs equal to that
                ' literal gives today as the lower bound and each extra day moves it one day back.
                Dim Minutos As Long = DateDiff(DateInterval.Minute, CType("28-01-1979", Date), FechaServidor)
                REFechaEmision.ValueToCompare = Fechas.Fecha(DateAdd(DateInterval.Minute, -Minutos, Now))
                ' The second validator compares against today's short date.
                REFechaEmision2.ValueToCompare = FormatDateTime(Now, DateFormat.ShortDate)

            Catch
                Response.Redirect(Application("PaginaError") & "?back=-1&err=-1&ref=&error=" & QuitarCambioDeLinea(Err.Description, Consulta))
            Finally
                Lector.Close()
            End Try

            Dim data As New DataSet

            ' Comment number 3 of the centre, if not cancelled, becomes the default additional
            ' information; a missing row just leaves the box empty.
            Consulta = "Select Comentario From TComentarios " & "Where NumCentro = " & CNumCentro.Text & " and NumComentario = 3 and Cancelado = 0"
            Try
                Comando.CommandText = Consulta
                Lector = Comando.ExecuteReader
                Lector.Read()
                CInfoAdicional.Text = Lector("Comentario")
            Catch
                'No a Puesto un Comentario Default, por alguna razon ha borrado el comentario default.
            Finally
                Lector.Close()
            End Try


            ' Descriptions are trimmed so the FindByText lookup for "Efectivo" and the upper-case
            ' comparison in CambioTipoPago match exactly.
            Consulta = "Select TipoPago, Descripcion=LTrim(RTrim(Descripcion)) From TTPago "
            Try
                AdaptadorDatos = New SqlDataAdapter(Consulta, Conexion)
                AdaptadorDatos.Fill(data, "TTPago")
                CTipoPago.DataTextField = "Descripcion"
                CTipoPago.DataValueField = "TipoPago"
                CTipoPago.DataSource = data.Tables("TTPago").DefaultView
                CTipoPago.DataBind()
                ' Cash is the provisional default; the company's own default replaces it below,
                ' and CambioTipoPago runs after each choice so the account field matches the
                ' selected type.
                CTipoPago.SelectedIndex = CTipoPago.Items.IndexOf(CTipoPago.Items.FindByText("Efectivo"))
                CambioTipoPago()
            Catch
                Response.Redirect(Application("PaginaError") & "?back=-1&err=68&error=" & QuitarCambioDeLinea(Err.Description, Consulta))
            End Try
            Try
                ' Loads the company header and its saved payment defaults; Direccion joins street,
                ' colony, city and the state description from TEstados.
                Consulta = "Select NumEmpresa, RazonSocial, Siglas, RFC, FechaUltFact, TipoPagoDefault, NumCtaPagoDefault, TipoEmpresa," & " Direccion=LTrim(RTrim(Direccion))+' '+LTrim(RTrim(Colonia))+', '+Ciudad+' '+(Select " & "Descripcion From TEstados Where Estado = TEmpresas.Estado) " & "From TEmpresas Where NumEmpresa = @NumEmpresa"
                Comando.CommandText = Consulta
                Comando.Parameters.Clear()
                Comando.Parameters.AddWithValue("@NumEmpresa", CNumEmpresa.Text)
                Lector = Comando.ExecuteReader
                Lector.Read()
                CNumEmpresa.Text = Lector("NumEmpresa")
                LRazonSocial.Text = Lector("RazonSocial")
                LSiglas.Text = Lector("Siglas")
                LRFC.Text = Lector("RFC")
                LDireccion.Text = Lector("Direccion")
                txtNumCtaPago.Text = Trim(Lector("NumCtaPagoDefault"))
                ' Selecting by TipoPagoDefault brings back the payment type that
                ' BtnRealizarFactura stored for this company on its last invoice.
                CTipoPago.SelectedIndex = CTipoPago.Items.IndexOf(CTipoPago.Items.FindByValue(Lector("TipoPagoDefault")))
                CTipoEmpresa.Text = Lector("TipoEmpresa")
                CambioTipoPago()

                ' A date already kept in session by this page's earlier requests is reused;
                ' otherwise today is shown.
                If Session("FechaEmision") = "" Then
                    CFechaEmision.Text = FormatDateTime(Now, DateFormat.ShortDate)
                Else
                    CFechaEmision.Text = Session("FechaEmision")
                End If

            Catch
                Response.Redirect(Application("PaginaError") & "?back=-1&err=160&ref=" & CNumEmpresa.Text & "&error=" & QuitarCambioDeLinea(Err.Description, Consulta))
            Finally
                Lector.Close()
            End Try
            ' On the first request the grid has no items, so CreateDataSource yields only the
            ' blank edit row, sets CVales to "0,1,2" and NotIn to 'NINGUNO'; EditItemIndex 0 puts
            ' that row in edit mode.
            DatosFactura.DataSource = CreateDataSource(False)
            DatosFactura.EditItemIndex = 0
            DatosFactura.DataBind()
            Try
                Consulta = "Set Dateformat DMY " & _
                "Select Producto2 = Producto, Producto=LTrim(RTrim(Str(Producto)))+'#'+Codigo, Descripcion, Tipo, PrecioFact, FolioVales, " & _
                "IEPS = dbo.IEPS(@FechaEmision, TProductos.Producto) " & _
                "From TProductos " & _
                "Where Producto > 0 "
                ' Reuses the adapter built for TTPago on the same connection and only swaps its
                ' command text; each catalogue value is "id#Codigo", whose first part
                ' CreateDataSource matches against CPrecioFact cell 0, and IEPS is evaluated for
                ' the emission date.
                AdaptadorDatos.SelectCommand.CommandText = Consulta
                AdaptadorDatos.SelectCommand.Parameters.Clear()
                AdaptadorDatos.SelectCommand.Parameters.AddWithValue("@FechaEmision", CFechaEmision.Text)
                AdaptadorDatos.Fill(data, "TProductos")
                ' The edit row is the grid's last item, which is why every access to CProducto and
                ' CCantidad uses Items.Count - 1.
                CType(DatosFactura.Items(DatosFactura.Items.Count - 1).FindControl("CProducto"), DropDownList).DataTextField = "Descripcion"
                CType(DatosFactura.Items(DatosFactura.Items.Count - 1).FindControl("CProducto"), DropDownList).DataValueField = "Producto"
                CType(DatosFactura.Items(DatosFactura.Items.Count - 1).FindControl("CProducto"), DropDownList).DataSource = data.Tables("TProductos").DefaultView
                CType(DatosFactura.Items(DatosFactura.Items.Count - 1).FindControl("CProducto"), DropDownList).DataBind()
                CPrecioFact.DataSource = data.Tables("TProductos").DefaultView
                CPrecioFact.DataBind()
            Catch
                Response.Redirect(Application("PaginaError") & "?back=-1&err=56&error=" & QuitarCambioDeLinea(Err.Description, Consulta))
            End Try

            Try
                ' The "Seleccionar Depto" entry with value 0 goes first; BtnRealizarFactura
                ' refuses a credit invoice while it is still selected.
                Consulta = "Select NumDepto, Descripcion From TDeptos Where NumEmpresa = " & CNumEmpresa.Text
                AdaptadorDatos.SelectCommand.CommandText = Consulta
                AdaptadorDatos.Fill(data, "TDeptos")
                CNumDepto.DataTextField = "Descripcion"
                CNumDepto.DataValueField = "NumDepto"
                CNumDepto.DataSource = data.Tables("TDeptos").DefaultView
                CNumDepto.DataBind()
                Dim oItem As New ListItem
                oItem.Text = "Seleccionar Depto"
                oItem.Value = "0"
                CNumDepto.Items.Insert(0, oItem)
            Catch
            End Try
            Try
                ' Values here are "id#second field#price", with the price formatted by
                ' Str(PrecioFact, 10, 2); when saving a vale sale the third part is the divisor
                ' that turns the line amount into a volume.
                Consulta = "Select Producto = Str(Producto)+'#'+ClavePemex+'#'+Str(PrecioFact, 10, 2), " & _
                "Descripcion From TProductos " & _
                "Where Producto > 0 and Tipo = 1"

                AdaptadorDatos.SelectCommand.CommandText = Consulta
                AdaptadorDatos.Fill(data, "TProducto")
                CProductoX.DataTextField = "Descripcion"
                CProductoX.DataValueField = "Producto"
                CProductoX.DataSource = data.Tables("TProducto").DefaultView
                CProductoX.DataBind()
            Catch
                Response.Redirect(Application("PaginaError") & "?back=-1&err=-1&error=" & QuitarCambioDeLinea(Err.Description, Consulta))
            End Try

            Try
                Consulta = "Select NumEs, Siglas From TEstaciones Where NumEs > 0"
                ' A fresh adapter is created here, so this command does not carry the
                ' @FechaEmision parameter added for the product query.
                AdaptadorDatos = New SqlDataAdapter(Consulta, Conexion)
                AdaptadorDatos.Fill(data, "TEstaciones")
                CNumEs.DataTextField = "Siglas"
                CNumEs.DataValueField = "NumEs"
                CNumEs.DataSource = data.Tables("TEstaciones").DefaultView
                CNumEs.DataBind()
                Dim oItem As New ListItem
                ' Value 0 means no station and is the initial choice unless a flagged station is
                ' found below.
                oItem = New ListItem("SIN ESTACION", "0")
                CNumEs.Items.Insert(0, oItem)
            Catch
                Response.Redirect(Application("PaginaError") & "?back=-1&err=28&error=" & Err.Description & "&sql=" & Consulta)
            End Try
            Try
                ' The first station whose Opciones has "1" in its third position becomes the
                ' preselected one; if none is found, SIN ESTACION stays selected.
                Consulta = "Select Top 1 * From TEstaciones Where SUBSTRING(Opciones, 3, 1) = 1 "
                Comando.CommandText = Consulta
                Lector = Comando.ExecuteReader
                If Lector.Read Then
                    CNumEs.SelectedIndex = CNumEs.Items.IndexOf(CNumEs.Items.FindByValue(Lector("NumEs")))
                End If
            Catch
            Finally
                Lector.Close()
                ' The connection is closed here and again after the block; closing an already
                ' closed SqlConnection has no effect.
                Conexion.Close()
            End Try
        End If
        Conexion.Close()
        ' Keeps the date currently shown in session so the next requests reuse it.
        If CFechaEmision.Text <> "" Then
            Session("FechaEmision") = CFechaEmision.Text
        End If
        ' IVA is reloaded for the current date on every request; a negative value aborts to the
        ' error page with the message that IVA could not be obtained.
        CIVA.Text = Facturas.DameIVA(Application("Conexion"), CFechaEmision.Text)
        If CInt(CIVA.Text) < 0 Then
            Response.Redirect(Application("PaginaError") & "?back=-1&err=-1&error=" & QuitarCambioDeLinea("No se pudo obtener el valor del IVA"))
        End If
    End Sub

    Private Sub BtnCancelar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Response.Redirect("/centro/facturacion/listar_empresas_factura.aspx?opcion=" & Request("opcion") & "&idenvalidar=" & idenvalidar.Value)
    End Sub

    ''' <summary>
    ''' Saves the invoice: reads the company balance, decides between cash and credit, then in one
    ''' transaction updates payment defaults, writes each line's article, stock and movement, the
    ''' balance and the FacturaRapida call, commits, and finally prints and redirects. Each write
    ''' failure rolls back and leaves for the error page.
    ''' </summary>
    Private Sub BtnRealizarFactura_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnRealizarFactura.Click
        Dim Consulta As String, Consulta2 As String, ConsultaFolios As String
        Dim Comando As New SqlCommand
        Dim a As String, l As String
        Dim Cantidad As Double, IVA As Double, IEPS As Double, TotalIEPS As Double
        Dim Precio As String, Importe As String
        Dim Icontrol As Integer, TipoMov As Integer
        Dim TipoFac As String, NumProducto As String, ProductoCapturado As String
        Dim Descripcion As String
        Dim EsNegativo As Boolean
        Dim Modo As String
        Dim SaldoAnt As Double
        Dim Imagen As String
        Dim DistribucionMes As String
        Dim MostrarTicket As Integer
        Dim Vectorial As Array
        Dim DescripcionSerieRemoveSpaces As String
        Dim NewFolioVales As Double
        Dim Lector As SqlDataReader
        Dim ConexionString As String = Application("Conexion")
        Dim Conexion As SqlConnection
        Dim Transaccion As SqlTransaction


        Try
            Conexion = New SqlConnection(ConexionString)
            Conexion.Open()
            ' All writes below share this transaction through Comando; the IVA lookup and the
            ' printing step work from the connection string on their own.
            Transaccion = Conexion.BeginTransaction
            Comando.Connection = Conexion
            Comando.Transaction = Transaccion
        Catch
            Response.Redirect(Application("PaginaError") & "?back=-1&err=0&ref=Base Datos: " & Application("BD") & ", Servidor: " & Application("Servidor") & "&error=" & QuitarCambioDeLinea(Err.Description))
        End Try
        ' Same negative-value check as in Page_Load, for the date being saved.
        CIVA.Text = Facturas.DameIVA(Application("Conexion"), CFechaEmision.Text)
        If CInt(CIVA.Text) < 0 Then
            Response.Redirect(Application("PaginaError") & "?back=-1&err=-1&error=" & QuitarCambioDeLinea("No se pudo obtener el valor del IVA"))
        End If
        ' SaldoAnt starts as the company's balance and is reduced line by line on credit; TipoMov
        ' holds the company type, and only type 2 is allowed credit.
        ConsultaFolios = "Select Saldo, TipoEmpresa From TEmpresas Where NumEmpresa = @NumEmpresa"
        Try
            Comando.CommandText = ConsultaFolios
            Comando.Parameters.Clear()
            Comando.Parameters.AddWithValue("@NumEmpresa", CNumEmpresa.Text)
            Lector = Comando.ExecuteReader
            Lector.Read()
            SaldoAnt = Lector("Saldo")
            TipoMov = Lector("TipoEmpresa")
            Lector.Close()
        Catch
            'No se Puedo Resuperar el Saldo
            Response.Redirect(Application("PaginaError") & "?back=-1&err=916&error=" & QuitarCambioDeLinea(Err.Description, ConsultaFolios))
        End Try

        ' Plain text comparison: a paid amount exactly equal to the total text, as
        ' CreateDataSource leaves it, makes a cash invoice (TipoFac 2, product 3, or 5 for vales);
        ' any change to CMonto makes it credit.
        If CMonto.Text = CTotal.Text Then
            'Realiz el Pago Completo de la Factura
            TipoFac = "2"
            Modo = "Contado"
            If CVales.Text = "2" Then
                'Venta de Vales
                NumProducto = "5"
            Else
                NumProducto = "3"
            End If
        Else
            'No se Realiz el Pago Completo y se Carga la Factura Completa a la Empresa
            If FactCredito.Text = "0" Then
                ' Each refusal in this branch closes the connection and leaves before anything has
                ' been written, since only the balance read has run so far.
                Mensaje.alert("Usuario no tiene la Opcion Autorizada: Facturacion Credito")
                Conexion.Close()
                Exit Sub
            End If
            ' Credit needs company type 2; vales still use product 5, other credit sales product
            ' 4, both with TipoFac 3 and mode "Credito".
            If TipoMov <> 2 Then
                Mensaje.alert("No puedes hacer una Factura de Credito si la Empresa no es de Credito")
                Conexion.Close()
                Exit Sub
            Else
                If CVales.Text = "2" Then
                    NumProducto = "5"
                Else
                    NumProducto = "4"
                End If
                TipoFac = "3"
                Modo = "Credito"
                If CMonto.Text = "" Then 'Se ponen en Texto 0 porque al monto se le puede Agregar Comentarios
                    CMonto.Text = "0"
                End If
                ' Credit lines are charged to a department, so value 0 shows the department list,
                ' asks the user to choose one and stops.
                If CNumDepto.SelectedItem.Value = 0 Then
                    CNumDepto.Visible = True
                    LNumDepto.Visible = True
                    Mensaje.alert("¿La Empresa es de Credito, desea cargar estas ventas a la cuenta de la Empresa, Seleccione un Departamento para Continuar?")
                    Conexion.Close()
                    Exit Sub
                End If
            End If
        End If

        'Actualizar La Forma de Pago de la Empresa
        Try
            ' Remembers the chosen payment type and trimmed account as the company defaults, which
            ' Page_Load preselects on the next invoice.
            Consulta = "Update TEmpresas Set " & _
            "TipoPagoDefault = " & CTipoPago.SelectedItem.Value.ToString() & ", " & _
            "NumCtaPagoDefault = @NumCtaPago " & _
            "Where NumEmpresa = @NumEmpresa"
            Comando.CommandText = Consulta
            Comando.Parameters.Clear()
            Comando.Parameters.AddWithValue("@NumCtaPago", txtNumCtaPago.Text.Trim())
            Comando.Parameters.AddWithValue("@NumEmpresa", CNumEmpresa.Text)
            Comando.ExecuteNonQuery()
        Catch ex As Exception
            Transaccion.Rollback()
            Response.Redirect(Application("PaginaError") & "?back=-1&err=-1&error=" & QuitarCambioDeLinea(Err.Description, Consulta))
        End Try
        Dim Vales As String

        ' Walks every saved line and skips the last grid item, which is the empty edit row.
        For Icontrol = 0 To DatosFactura.Items.Count - 2
            'Paso 0
            a = CType(DatosFactura.Items(Icontrol).FindControl("LCantidad"), Label).Text

            'paso1
            l = CType(DatosFactura.Items(Icontrol).FindControl("LProducto"), Label).Text
            'Paso 1.2
            Precio = DatosFactura.Items(Icontrol).Cells(11).Text
            'Paso 5
            Importe = CType(DatosFactura.Items(Icontrol).FindControl("LImporte"), Label).Text
            'paso 2
            ProductoCapturado = DatosFactura.Items(Icontrol).Cells(7).Text
            'paso 6
            IEPS = CDbl(DatosFactura.Items(Icontrol).Cells(8).Text)
            'Paso 7
            TotalIEPS = CDbl(DatosFactura.Items(Icontrol).Cells(9).Text)
            'PAso 8
            IVA = CDbl(DatosFactura.Items(Icontrol).Cells(10).Text)
            ' Without the comments option, each line appends text such as "25.00 Litros de X
            ' (23.2000) " to Descripcion: the quantity with two decimals, then cell 11 times (1 +
            ' IVA/100) with four, so 20 at IVA 16 gives 23.2000; only Tipo 1 lines get the "Litros
            ' de" wording.
            If ChkComentarios.Checked = False Then 'En caso que se desee hacer una factura sin detalles de ventas
                'Separar Paso 3
                If DatosFactura.Items(Icontrol).Cells(6).Text = "1" Then
                    'Paso 3
                    Descripcion = Descripcion & FormatNumber(a).ToString & " " & "Litros de " & Trim(l) & _
                    " (" & FormatNumber(CDbl(Precio) * (1 + (CDbl(CIVA.Text) / 100)), 4) & ") "
                Else
                    'Paso 3
                    Descripcion = Descripcion & FormatNumber(a).ToString & " " & Trim(l) & " (" & _
                    FormatNumber(CDbl(Precio) * (1 + (CDbl(CIVA.Text) / 100)), 4) & ") "
                End If

                Try
                    ' For vale sales the article is recorded as the CProductoX product: volume is
                    ' the line amount divided by the third value part, so 500 over 20.00 gives 25,
                    ' and description and price come from that item.
                    If CVales.Text = "2" Then
                        Vectorial = Split(CProductoX.SelectedItem.Value.ToString, "#")
                        a = CStr(ProductoCapturado / Vectorial(2))
                        l = CProductoX.SelectedItem.Text
                        Precio = Vectorial(2)
                    End If
                    ' Volume, price and the three tax amounts are concatenated into the SQL as
                    ' text, while invoice, series and description go in as parameters.
                    Consulta = "Insert Into TArticulosFactura " & _
                    "(NumFactura, NumSerie, Volumen, Descripcion, Precio, Monto, IEPS, TotalIEPS, TotalIVA) " & _
                    "Values (@NumFactura, @NumSerie," & _
                    a.ToString & ",@Descripcion," & Precio & "," & _
                    ProductoCapturado.ToString & ", " & _
                    IEPS.ToString & ", " & _
                    TotalIEPS.ToString & ", " & _
                    IVA.ToString & ")"
                    Comando.CommandText = Consulta
                    Comando.Parameters.Clear()
                    Comando.Parameters.AddWithValue("@Descripcion", Trim(l))
                    Comando.Parameters.AddWithValue("@NumFactura", CNumFactura.Text)
                    Comando.Parameters.AddWithValue("@NumSerie", CNumSerie.Text)
                    Comando.ExecuteNonQuery()
                Catch
                    Transaccion.Rollback()
                    Response.Redirect(Application("PaginaError") & "?back=-1&err=131&error=" & QuitarCambioDeLinea(Err.Description, Consulta))
                End Try
            End If

            'Si se Maneja Folio Vales
            If DatosFactura.Items(Icontrol).Cells(6).Text = "0" Or DatosFactura.Items(Icontrol).Cells(6).Text = "2" Then
                ' Tipo 0 and Tipo 2 lines take stock: Disponibles drops by the line quantity and
                ' FolioVales moves forward by the same count.
                If DatosFactura.Items(Icontrol).Cells(6).Text = "0" Or DatosFactura.Items(Icontrol).Cells(6).Text = "2" Then
                    Consulta = "Set Disponibles = Disponibles - " & CType(DatosFactura.Items(Icontrol).FindControl("LCantidad"), Label).Text & _
                    ", FolioVales = FolioVales + " & CType(DatosFactura.Items(Icontrol).FindControl("LCantidad"), Label).Text
                Else
                    Consulta = "Set Disponibles = Disponibles - " & CType(DatosFactura.Items(Icontrol).FindControl("LCantidad"), Label).Text
                End If
                Consulta = "Update TProductos " & Consulta & " Where Producto = " & DatosFactura.Items(Icontrol).Cells(5).Text
                Try
                    Comando.CommandText = Consulta
                    Comando.ExecuteNonQuery()
                Catch
                    Transaccion.Rollback()
                    Response.Redirect(Application("PaginaError") & "?back=-1&err=914&error=" & QuitarCambioDeLinea(Err.Description, Consulta))
                End Try
            End If
            'Inserta en Movimientos del Cliente
            Dim CRestamontoMovimiento As Double = SaldoAnt
            ' CRestamontoMovimiento keeps the balance before this line for the SaldoAnt column; on
            ' credit the line amount is then taken off, so balance 1000 with lines of 500 and 300
            ' gives movements from 1000 to 500 and from 500 to 200.
            If CDbl(CMonto.Text) < CDbl(CTotal.Text) Then
                SaldoAnt = SaldoAnt - CDbl(ProductoCapturado)
            End If

            ' One TMovs row per line, dated by the server and described as "Venta Mostrador
            ' Contado" or "Venta Mostrador Credito", with station, department and type embedded
            ' from the lists.
            Consulta = "Insert Into TMovs " & _
            "(NumEs, NumEmpresa, NumUsuario, NumDepto, TipoMov, Fecha, Descripcion, SaldoAnt, Saldo, Monto, Producto, " & _
            "Volumen, Precio, NumFactura, NumSerie) " & _
            "Values(" & CNumEs.SelectedItem.Value.ToString & ", @NumEmpresa, @NumUsuario," & _
            CNumDepto.SelectedItem.Value & "," & TipoFac & ",GetDate(),'Venta Mostrador " & Modo & "',"

            ' The unit price is cell 11 times (1 + IVA/100) formatted to four decimals with group
            ' commas removed, so 1234.5 becomes "1234.5000" rather than "1,234.5000" inside the
            ' SQL.
            Consulta = Consulta + CRestamontoMovimiento.ToString & "," & SaldoAnt.ToString & "," & ProductoCapturado.ToString & "," & _
            DatosFactura.Items(Icontrol).Cells(5).Text & "," & a.ToString & ", " & _
            Replace(FormatNumber(CDbl(Precio) * (1 + (CDbl(CIVA.Text) / 100)), 4), ",", "").ToString & ", @NumFactura, @NumSerie)"
            Try
                Comando.CommandText = Consulta
                Comando.Parameters.Clear()
                Comando.Parameters.AddWithValue("@NumEmpresa", CNumEmpresa.Text)
                Comando.Parameters.AddWithValue("@NumUsuario", CNumUsuario.Text)
                Comando.Parameters.AddWithValue("@NumFactura", CNumFactura.Text)
                Comando.Parameters.AddWithValue("@NumSerie", CNumSerie.Text)
                Comando.ExecuteNonQuery()
            Catch
                Transaccion.Rollback()
                Response.Redirect(Application("PaginaError") & "?back=-1&err=917&error=" & QuitarCambioDeLinea(Err.Description, Consulta))
            End Try
        Next

        ' With the comments option the lines are not itemised: one article carries the
        ' additional-information text, the whole total as Monto and its IVA share, so a total of
        ' 1160 at 16 gives 1160 / 1.16 * 0.16 = 160; the box is then cleared, so the procedure
        ' below receives an empty InfoAdicional.
        If ChkComentarios.Checked = True Then
            Descripcion = CInfoAdicional.Text
            CInfoAdicional.Text = ""
            Try
                Consulta = "Insert Into TArticulosFactura " & _
                "(NumFactura, NumSerie, Descripcion, Monto, TotalIVA) " & _
                "Values (@NumFactura, @NumSerie," & _
                "@Descripcion," & _
                "@Monto, " & (CDbl(CTotal.Text) / (1 + (CDbl(CIVA.Text) / 100)) * (CDbl(CIVA.Text) / 100)).ToString() & _
                ")"
                Comando.CommandText = Consulta
                Comando.Parameters.Clear()
                Comando.Parameters.AddWithValue("@Descripcion", Descripcion)
                Comando.Parameters.AddWithValue("@NumFactura", CNumFactura.Text)
                Comando.Parameters.AddWithValue("@NumSerie", CNumSerie.Text)
                Comando.Parameters.AddWithValue("@Monto", CTotal.Text)
                Comando.ExecuteNonQuery()
            Catch
                Transaccion.Rollback()
                Response.Redirect(Application("PaginaError") & "?back=-1&err=131&ref=Comentarios es el Concepto de la Factura&error=" & QuitarCambioDeLinea(Err.Description, Consulta))
            End Try
        End If

        ' Only credit invoices write the balance; SaldoAnt already has every line amount taken
        ' off.
        If IsNumeric(CMonto.Text) AndAlso IsNumeric(CTotal.Text) AndAlso CDbl(CMonto.Text) < CDbl(CTotal.Text) Then
            Consulta = "Update TEmpresas Set Saldo = " & SaldoAnt.ToString & " Where NumEmpresa = @NumEmpresa"
            Try
                Comando.CommandText = Consulta
                Comando.Parameters.Clear()
                Comando.Parameters.AddWithValue("@NumEmpresa", CNumEmpresa.Text)
                Comando.ExecuteNonQuery()
            Catch
                Transaccion.Rollback()
                Response.Redirect(Application("PaginaError") & "?back=-1&err=915&error=" & QuitarCambioDeLinea(Err.Description, Consulta))
            End Try
        End If

        Try
            ' The FacturaRapida procedure creates the invoice itself, with dates read as
            ' day/month/year; payment type and NumProducto are embedded and the other values are
            ' parameters.
            Consulta = "Set DateFormat dmy Exec FacturaRapida @NumEmpresa,@NumUsuario," & _
            "@FechaEmision,@NumSerie,@NumFactura,"

            Consulta = Consulta + "@Total,@Monto," & _
            "@Descripcion," & CTipoPago.SelectedItem.Value & "," & _
            "@InfoAdicional," & _
            NumProducto & ", @FolioInicial, @FolioFinal"
            ' An account of at least four characters is stored on the new invoice in the same
            ' batch, and only while the field is visible, that is, for payment types other than
            ' cash.
            If txtNumCtaPago.Visible And txtNumCtaPago.Text.Trim.Length >= 4 Then
                Consulta += " Update TFacturas " & _
                    "Set NumCtaPago = @NumCtaPago " & _
                    "Where NumFactura = @NumFactura " & _
                    "and NumSerie = @NumSerie"
            End If
            Comando.CommandText = Consulta
            Comando.Parameters.Clear()
            Comando.Parameters.AddWithValue("@NumEmpresa", CNumEmpresa.Text)
            Comando.Parameters.AddWithValue("@NumUsuario", CNumUsuario.Text)
            Comando.Parameters.AddWithValue("@NumSerie", CNumSerie.Text)
            Comando.Parameters.AddWithValue("@NumFactura", CNumFactura.Text)
            Comando.Parameters.AddWithValue("@FechaEmision", CFechaEmision.Text)
            Comando.Parameters.AddWithValue("@Total", CTotal.Text)
            Comando.Parameters.AddWithValue("@Monto", CMonto.Text)
            ' Descripcion and InfoAdicional are cut to 255 characters before being passed.
            Comando.Parameters.AddWithValue("@Descripcion", Left(Descripcion, 255))
            Comando.Parameters.AddWithValue("@InfoAdicional", Left(CInfoAdicional.Text, 255))
            Comando.Parameters.AddWithValue("@FolioInicial", CFolioInicial.Text)
            Comando.Parameters.AddWithValue("@FolioFinal", CFolioFinal.Text)
            Comando.Parameters.AddWithValue("@NumCtaPago", txtNumCtaPago.Text.Trim)
            Comando.ExecuteNonQuery()
        Catch
            Transaccion.Rollback()
            Response.Redirect(Application("PaginaError") & "?back=-1&err=-1&ref=No se Pudo Insertar la Factura Rapida&error=" & QuitarCambioDeLinea(Err.Description, Consulta))
        End Try

        Try
            ' The commit comes before printing, so a failure while generating the file no longer
            ' undoes the invoice.
            Transaccion.Commit()
        Catch
            Transaccion.Rollback()
            Response.Redirect(Application("PaginaError") & "?back=-1&err=502&error=" & QuitarCambioDeLinea(Err.Description, Consulta))
        End Try
        Dim NombreFileFE As String = ""
        Dim CarpetaFileFE As String
        ' The folder name is the emission year followed by the two-digit month, so month 3
        ' contributes "03".
        CarpetaFileFE = String.Format("{0}{1}", CDate(CFechaEmision.Text).Year.ToString(), CDate(CFechaEmision.Text).Month.ToString.PadLeft(2, CChar("0")))
        ' Control value 2 asks ImprimirFactura for a PDF; value 3 later removes the file name from
        ' the redirect.
        Dim ptipoFE As Integer = controlFacturacionElectronica.DameValor()

        Dim pFelPdf As Boolean

        If ptipoFE = 2 Then
            pFelPdf = True
        Else
            pFelPdf = False
        End If

        ' ImprimirFactura returns "0" or "1", both sent to the error page below, or otherwise text
        ' that is decoded for a file name and passed to GenerarArchivoFactura.
        Dim ImpresionProm As String = Facturas.ImprimirFactura(ConexionString, CNumFactura.Text, CNumSerie.Text, CIVA.Text, CFechaEmision.Text, True, Application("BD_FEC"), pFelPdf, False)

        Try
            Select Case ImpresionProm
                Case "0"
                    Response.Redirect(Application("PaginaError") & "?back=-1&err=0&ref=Base Datos: " & Application("BD") & ", Servidor: " & Application("Servidor") & "&error=" & QuitarCambioDeLinea(Err.Description))
                Case "1"
                    Response.Redirect(Application("PaginaError") & "?back=-1&err=911&ref=en el select case&error=" & QuitarCambioDeLinea(Err.Description, Consulta))
                Case Else
                    Dim Nombre As String = Server.MapPath(Application("FolderFacturas") & "F" & Trim(CDescripcionSerie.Text) & ".txt")
                    ' A "00" prefix carries a file name, taken as everything after those two
                    ' characters; a "01" prefix, or text starting with "MENSAJE", yields "MENSAJE
                    ' " followed by everything after the first two characters.
                    If Left(ImpresionProm, 2) = "00" Then 'Imprimir
                        NombreFileFE = Right(ImpresionProm, ImpresionProm.Length - 2)
                    End If
                    If Left(ImpresionProm, 2) = "01" Or Left(ImpresionProm, 7) = "MENSAJE" Then
                        NombreFileFE = "MENSAJE " & Right(ImpresionProm, ImpresionProm.Length - 2)
                    End If
                    ' The returned text is written, for the series, to "F" plus the trimmed series
                    ' description plus ".txt" under FolderFacturas, together with the client
                    ' address.
                    Facturas.GenerarArchivoFactura(Nombre, Trim(CDescripcionSerie.Text), ImpresionProm, Request.ServerVariables("REMOTE_ADDR"))
            End Select
        Catch
            Response.Redirect(Application("PaginaError") & "?back=-1&err=911&ref=NO en el select case&error=" & QuitarCambioDeLinea(Err.Description, Consulta))
        End Try

        Conexion.Close()
        If ptipoFE = 3 Then
            NombreFileFE = ""
        End If


        ' Returns to the company list, passing the folder, the file name cleaned by
        ' QuitarCambioDeLinea, and the validation and station values.
        Response.Redirect("/centro/facturacion/listar_empresas_factura.aspx?CarpetaEnFE_PDF=" & CarpetaFileFE & "&NombreArchivoFacturaElectronica=" & QuitarCambioDeLinea(NombreFileFE, "") & "&opcion=4&idenvalidar=" & idenvalidar.Value & "&adaptador=" & adaptador.Value)
    End Sub

    ''' <summary>
    ''' Clearing both series keys makes Page_Load redirect to series selection on the next visit,
    ''' and Regresar brings the user back to this company afterwards.
    ''' </summary>
    Private Sub BtnCambiarSerie_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BtnCambiarSerie.Click
        Session("NumSerie1") = ""
        Session("NumSerie2") = ""
        Session("Regresar") = "/centro/facturacion/factura_rapida/factura_rapida.aspx?NumEmpresa=" & Request("NumEmpresa")
        Response.Redirect("/centro/facturacion/selecciona_serie.aspx")
    End Sub

    ''' <summary>
    ''' Rebuilds the grid's source from what is rendered: keeps unchecked saved lines, drops checked
    ''' ones from CTotal, CMonto and NotIn, and when Eliminar is False turns the edit row into a new
    ''' priced line; a blank edit row is always added last. It reads CIVA and CPrecioFact and writes
    ''' CTotal, CMonto, NotIn, CVales, Agrego and the folio fields.
    ''' </summary>
    Public Function CreateDataSource(ByVal Eliminar As Boolean) As ICollection
        Dim Tabla As New DataTable()
        Dim Reng As DataRow
        Dim dv As DataView
        Dim Icontrol As Integer, Cantidad As Double, Impuesto As Double, Precio As Double, Importe As Double, Producto As Integer, Tipo As Integer, PrecioFact As Integer
        Dim PrecioReal As Double, Deducible As Double
        Dim ProductoSeleccionado As Integer
        Dim IVA As Double
        Dim Descripcion As String
        Dim Vectorial As Array
        ' CVales is reset on each call and then follows the last kept line and any new line, so
        ' the product filter reflects the current grid.
        CVales.Text = "0,1,2" 'Valor Por Defecto
        Tabla.Columns.Add(New DataColumn("Cantidad", GetType(String)))
        Tabla.Columns.Add(New DataColumn("Descripcion", GetType(String)))
        Tabla.Columns.Add(New DataColumn("PrecioFact", GetType(String)))
        Tabla.Columns.Add(New DataColumn("ImporteDesglosado", GetType(String)))
        Tabla.Columns.Add(New DataColumn("Producto", GetType(String)))
        Tabla.Columns.Add(New DataColumn("Tipo", GetType(String)))
        Tabla.Columns.Add(New DataColumn("Importe", GetType(String)))
        Tabla.Columns.Add(New DataColumn("IEPS", GetType(String)))
        Tabla.Columns.Add(New DataColumn("TotalIEPS", GetType(String)))
        Tabla.Columns.Add(New DataColumn("TotalIVA", GetType(String)))

        Tabla.Columns.Add(New DataColumn("PrecioReal", GetType(String)))

        ' Cells 5 to 11 are copied into table columns 4 to 10; the same cell numbers are read back
        ' in BtnRealizarFactura, DatosFactura_ItemCommand and BtnEliminar_Click.
        For Icontrol = 0 To DatosFactura.Items.Count - 2
            If CType(DatosFactura.Items(Icontrol).FindControl("ChkEliminar"), CheckBox).Checked = False Then
                Reng = Tabla.NewRow()
                Reng(0) = CType(DatosFactura.Items(Icontrol).FindControl("LCantidad"), Label).Text
                Reng(1) = CType(DatosFactura.Items(Icontrol).FindControl("LProducto"), Label).Text
                Reng(2) = CType(DatosFactura.Items(Icontrol).FindControl("LPrecioFact"), Label).Text
                Reng(3) = CType(DatosFactura.Items(Icontrol).FindControl("LImporte"), Label).Text
                Reng(4) = DatosFactura.Items(Icontrol).Cells(5).Text
                Reng(5) = DatosFactura.Items(Icontrol).Cells(6).Text
                Reng(6) = DatosFactura.Items(Icontrol).Cells(7).Text 'importe
                Reng(7) = DatosFactura.Items(Icontrol).Cells(8).Text
                Reng(8) = DatosFactura.Items(Icontrol).Cells(9).Text 'TotalIEPS 
                Reng(9) = DatosFactura.Items(Icontrol).Cells(10).Text 'TotalIVA 
                Reng(10) = DatosFactura.Items(Icontrol).Cells(11).Text 'Precio Real o Propuesta
                'Control para generar alguna otra venta y solo un tipo de producto
                Tabla.Rows.Add(Reng)

                If DatosFactura.Items(Icontrol).Cells(6).Text = "2" Then
                    CVales.Text = "2"
                Else
                    CVales.Text = "0,1"
                End If
            Else
                ' A checked line leaves the table and its Importe (cell 7) is taken off the total,
                ' so 800 minus a 300 line gives 500, which also becomes the paid amount.
                CTotal.Text = CDbl(CTotal.Text) - CDbl(DatosFactura.Items(Icontrol).Cells(7).Text)
                CMonto.Text = CTotal.Text
                ' Removes the line's quoted description from NotIn, whether the entry is followed
                ' or preceded by a comma.
                NotIn.Text = Replace(NotIn.Text, "'" & CType(DatosFactura.Items(Icontrol).FindControl("LProducto"), Label).Text & "',", "")
                NotIn.Text = Replace(NotIn.Text, ",'" & CType(DatosFactura.Items(Icontrol).FindControl("LProducto"), Label).Text & "'", "")

            End If
        Next
        Reng = Tabla.NewRow()
        ' A new line is built only when there is an edit row and this is not a delete; the first
        ' part of the selected value, before "#", is the product id.
        If DatosFactura.Items.Count > 0 And Not Eliminar Then
            Vectorial = Split(Trim(CType(DatosFactura.Items(DatosFactura.Items.Count - 1).FindControl("CProducto"), DropDownList).SelectedItem.Value.ToString), "#")
            ProductoSeleccionado = Vectorial(0)
            ' Scans the hidden catalogue for that id; if nothing matches, Tipo and Precio keep
            ' their default of 0.
            For Icontrol = 0 To CPrecioFact.Items.Count - 1
                If CDbl(CPrecioFact.Items(Icontrol).Cells(0).Text) = ProductoSeleccionado Then
                    Tipo = CInt(CPrecioFact.Items(Icontrol).Cells(2).Text)
                    Precio = CDbl(CPrecioFact.Items(Icontrol).Cells(3).Text)
                    PrecioReal = CDbl(CPrecioFact.Items(Icontrol).Cells(3).Text)
                    Producto = CInt(CPrecioFact.Items(Icontrol).Cells(0).Text)
                    PrecioFact = CInt(CPrecioFact.Items(Icontrol).Cells(4).Text)
                    Deducible = CDbl(CPrecioFact.Items(Icontrol).Cells(5).Text)
                End If
            Next
            ' Tipo 1 is entered as money: quantity is amount over price rounded to two decimals,
            ' so 500 at 20 gives 25.00, and the entered amount is the line total.
            If Tipo = 1 Then
                'Tipo kilos
                Cantidad = FormatNumber(CDbl(CType(DatosFactura.Items(DatosFactura.Items.Count - 1).FindControl("CCantidad"), TextBox).Text) / Precio, 2)
                Importe = CDbl(CType(DatosFactura.Items(DatosFactura.Items.Count - 1).FindControl("CCantidad"), TextBox).Text)
                Descripcion = CType(DatosFactura.Items(DatosFactura.Items.Count - 1).FindControl("CProducto"), DropDownList).SelectedItem.Text
                CVales.Text = "0,1"
                CProductoX.Visible = False
                LProductoX.Visible = False
            ElseIf Tipo = 0 Then 'Tipo pesos
                Cantidad = CDbl(CType(DatosFactura.Items(DatosFactura.Items.Count - 1).FindControl("CCantidad"), TextBox).Text)
                Importe = CDbl(CType(DatosFactura.Items(DatosFactura.Items.Count - 1).FindControl("CCantidad"), TextBox).Text) * Precio
                Descripcion = CType(DatosFactura.Items(DatosFactura.Items.Count - 1).FindControl("CProducto"), DropDownList).SelectedItem.Text
                CVales.Text = "0,1"
                CProductoX.Visible = False
                LProductoX.Visible = False
            ElseIf Tipo = 2 Then 'Tipo folio
                Cantidad = FormatNumber(CDbl(CType(DatosFactura.Items(DatosFactura.Items.Count - 1).FindControl("CCantidad"), TextBox).Text) / Precio, 2)
                Importe = CDbl(CType(DatosFactura.Items(DatosFactura.Items.Count - 1).FindControl("CCantidad"), TextBox).Text)
                Descripcion = Trim(CType(DatosFactura.Items(DatosFactura.Items.Count - 1).FindControl("CProducto"), DropDownList).SelectedItem.Text) & " (" & _
                PrecioFact.ToString & "-" & (PrecioFact + Cantidad - 1).ToString & ")"
                CFolioInicial.Text = PrecioFact.ToString
                CFolioFinal.Text = (PrecioFact + Cantidad - 1).ToString
                CVales.Text = "2"
                ' When Entero rejects the count, Agrego becomes "0" and control jumps past the new
                ' row straight to the blank row, so nothing is added and the totals stay
                ' unchanged.
                If Entero(CDec(Cantidad)) = False Then
                    Mensaje.alert("Cantidad incorrecta de vales, el monto no coincide con una cantidad de vales")
                    Agrego.Text = "0"
                    GoTo RenglonSiguiente
                End If
                CProductoX.Visible = True
                LProductoX.Visible = True
            End If
            ' The new line's amount is added to the running total and copied into CMonto, so an
            ' untouched CMonto still means full payment when saving.
            CTotal.Text = CDbl(CTotal.Text) + Importe
            CMonto.Text = CTotal.Text
            ' The description is appended to NotIn so the next product list excludes it; a
            ' 'NINGUNO' left from an empty grid stays in the list.
            If NotIn.Text <> "" Then
                NotIn.Text = NotIn.Text & ","
            End If
            NotIn.Text = NotIn.Text & "'" & CType(DatosFactura.Items(DatosFactura.Items.Count - 1).FindControl("CProducto"), DropDownList).SelectedItem.Text & "'"
            Dim Deducibles As Double
            If Deducible > 0 Then
                'Calculo Deducible Total del Producto Deducible puede ser IEPS
                Deducibles = Cantidad * Deducible
            End If

            ' Keeps the per-unit deducible out of the IVA base. With price 20, deducible 2,
            ' quantity 25, amount 500 and IVA 16: Deducibles is 50, the unit price (20-2)/1.16+2 =
            ' 17.5172, IVA (500-50)/1.16*0.16 = 62.07, and the net amount 450/1.16+50 = 437.93,
            ' which with the IVA adds back up to 500.
            Precio = (Precio - Deducible) / (1 + (CDbl(CIVA.Text) / 100)) + Deducible
            IVA = ((Importe - Deducibles) / (1 + (CDbl(CIVA.Text) / 100))) * (CDbl(CIVA.Text) / 100)
            Reng(0) = CDbl(Cantidad)
            Reng(1) = Descripcion
            Reng(2) = FormatCurrency(Precio, 4) 'Aqui Debo Poner el Precio Mas el IEPS en Caso de Que Sea un Combustible, Aqui el Precio es Unitario
            Reng(3) = FormatCurrency(CDbl(((Importe - Deducibles) / (1 + (CDbl(CIVA.Text) / 100))) + Deducibles)) 'Aqui Va el Importe Menos Deducible mas el IEPS que Aplique
            Reng(4) = CInt(Producto)
            Reng(5) = CInt(Tipo)
            Reng(6) = Importe
            Reng(7) = Deducible
            Reng(8) = Deducibles
            Reng(9) = IVA
            Reng(10) = PrecioReal
            Tabla.Rows.Add(Reng)
            ' "1" tells DatosFactura_ItemCommand to move the edit index one past the old last
            ' item.
            Agrego.Text = "1"
        End If

' Reached either normally or from a refused vale count; the blank row added here becomes the next
' edit row.
RenglonSiguiente:
        'Para el siguiente reglon
        Reng = Tabla.NewRow()
        Reng(0) = ""
        Reng(1) = ""
        Reng(2) = ""
        Reng(3) = ""
        Reng(4) = ""
        Reng(5) = ""
        Reng(6) = ""
        Reng(7) = ""
        Reng(8) = ""
        Reng(9) = ""
        Reng(10) = ""
        Tabla.Rows.Add(Reng)
        dv = New DataView(Tabla)
        ' A view holding only the blank row means there are no lines, so NotIn gets the
        ' placeholder 'NINGUNO', which is then the only name CondicionProductos excludes.
        If dv.Count = 1 Then
            NotIn.Text = "'NINGUNO'"
        End If
        Return dv
    End Function

    ''' <summary>
    ''' Treats any grid command as "add the edit row": checks stock, rebuilds through
    ''' CreateDataSource, moves the edit index, recomputes the labels and refills the edit row's
    ''' product list with the products still allowed.
    ''' </summary>
    Private Sub DatosFactura_ItemCommand(ByVal source As Object, ByVal e As System.Web.UI.WebControls.DataGridCommandEventArgs) Handles DatosFactura.ItemCommand
        Dim Consulta As String
        Dim AdaptadorDatos As SqlDataAdapter
        Dim Comando As New SqlCommand
        Dim Conexion As SqlConnection
        Dim PorcentajeIVApublicado As Double = 0
        Dim PorcentajeIVAdescontador As Double = 0
        Dim Data As New DataSet
        Dim Icontrol As Integer
        Dim Lector As SqlDataReader
        Dim Ptr As Array
        Dim ProductoAux As Integer

        Dim ConexionString As String = Application("Conexion")

        ' The product id is the part of the edit row's selected value before "#".
        Ptr = Split(CType(DatosFactura.Items(DatosFactura.Items.Count - 1).FindControl("CProducto"), DropDownList).SelectedItem.Value.ToString, "#")
        ProductoAux = Ptr(0)
        Try
            Conexion = New SqlConnection(ConexionString)
            Conexion.Open()
            Comando.Connection = Conexion
        Catch
            Response.Redirect(Application("PaginaError") & "?back=-1&err=0&ref=Base Datos: " & Application("BD") & ", Servidor: " & Application("Servidor") & "&error=" & QuitarCambioDeLinea(Err.Description))
        End Try
        Try
            ' Stock is checked only for Tipo 0 products; for other types no row is read, the
            ' column access throws and the empty catch lets the line through.
            Consulta = "Select Disponibles From TProductos " & _
            "Where Tipo = 0 and Producto = " & ProductoAux.ToString
            Comando.CommandText = Consulta
            Lector = Comando.ExecuteReader
            Lector.Read()
            ' When the entered quantity exceeds Disponibles, the error page reports the units in
            ' stock and the line is not added.
            If Lector("Disponibles") < CType(DatosFactura.Items(DatosFactura.Items.Count - 1).FindControl("CCantidad"), TextBox).Text Then
                Response.Redirect(Application("PaginaError") & "?back=-1&err=913&ref=Solo hay en existencia " & Lector("Disponibles").ToString & " piezas de este Producto")
            End If
        Catch
        Finally
            If Lector IsNot Nothing Then Lector.Close()
        End Try
        DatosFactura.DataSource = CreateDataSource(False)
        ' Items.Count still counts the old grid here, so after an add the blank row sits one
        ' further on, e.g. an old count of 2 gives edit index 2; after a refusal the index stays
        ' on the old last row.
        If Agrego.Text = "1" Then
            DatosFactura.EditItemIndex = DatosFactura.Items.Count
        Else
            DatosFactura.EditItemIndex = DatosFactura.Items.Count - 1
        End If
        DatosFactura.DataBind()
        Dim TotalImporte As Double
        Dim NumVales As String
        ' Sums Importe (cell 7) and TotalIVA (cell 10) over all rows; the blank row's cells do not
        ' convert and the catch skips them, while the finally refreshes the labels after every
        ' row. Subtotal is total minus IVA, so 500 and 62.07 give 437.93.
        For Icontrol = 0 To DatosFactura.Items.Count - 1
            Try
                TotalImporte = TotalImporte + CDbl(DatosFactura.Items(Icontrol).Cells(7).Text)
                PorcentajeIVAdescontador = PorcentajeIVAdescontador + CDbl(DatosFactura.Items(Icontrol).Cells(10).Text)

            Catch
            Finally
                LSubtotal.Text = FormatCurrency(TotalImporte - PorcentajeIVAdescontador, , TriState.UseDefault, TriState.UseDefault, TriState.UseDefault)
                LTotal.Text = FormatCurrency(TotalImporte, , TriState.UseDefault, TriState.UseDefault, TriState.UseDefault)
                LIVA.Text = FormatCurrency(PorcentajeIVAdescontador, , TriState.UseDefault, TriState.UseDefault, TriState.UseDefault)
            End Try
        Next
        Try
            Dim ComandoProductos As New SqlCommand()
            ComandoProductos.Connection = Conexion
            ' The refreshed list leaves out products already on the invoice and keeps only the
            ' Tipo values in CVales; CondicionProductos adds the matching parameters to
            ' ComandoProductos.
            Consulta = "Select Producto=LTrim(RTrim(Str(Producto)))+'#'+Codigo, Descripcion From TProductos " & _
            "Where Producto > 0 and " & _
            CondicionProductos(ComandoProductos)
            ComandoProductos.CommandText = Consulta
            AdaptadorDatos = New SqlDataAdapter(ComandoProductos)
            AdaptadorDatos.Fill(Data, "TProductos")
            CType(DatosFactura.Items(DatosFactura.Items.Count - 1).FindControl("CProducto"), DropDownList).DataTextField = "Descripcion"
            CType(DatosFactura.Items(DatosFactura.Items.Count - 1).FindControl("CProducto"), DropDownList).DataValueField = "Producto"
            CType(DatosFactura.Items(DatosFactura.Items.Count - 1).FindControl("CProducto"), DropDownList).DataSource = Data.Tables("TProductos").DefaultView
            CType(DatosFactura.Items(DatosFactura.Items.Count - 1).FindControl("CProducto"), DropDownList).DataBind()
        Catch
            Response.Redirect(Application("PaginaError") & "?back=-1&err=56&error=" & QuitarCambioDeLinea(Err.Description, Consulta))
        End Try
        Conexion.Close()
    End Sub

    ''' <summary>
    ''' Deletes the checked lines: counts them, rebuilds the grid with CreateDataSource(True), which
    ''' adds no new line, then recomputes the totals and the product list as after an add.
    ''' </summary>
    Private Sub BtnEliminar_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BtnEliminar.Click
        Dim Consulta As String
        Dim Cont As Integer
        Dim Data As New DataSet
        Dim Icontrol As Integer
        Dim AdaptadorDatos As SqlDataAdapter
        Dim Conexion As SqlConnection
        Dim ConexionString As String = Application("Conexion")
        Try
            Conexion = New SqlConnection(ConexionString)
            Conexion.Open()
        Catch
            Response.Redirect(Application("PaginaError") & "?back=-1&err=0&ref=Base Datos: " & Application("BD") & ", Servidor: " & Application("Servidor") & "&error=" & QuitarCambioDeLinea(Err.Description))
        End Try
        Cont = 0
        For Icontrol = 0 To DatosFactura.Items.Count - 2
            If CType(DatosFactura.Items(Icontrol).FindControl("ChkEliminar"), CheckBox).Checked = True Then
                Cont += 1
            End If
        Next
        DatosFactura.DataSource = CreateDataSource(True)
        ' Old count minus one minus the deleted lines is the blank row's new index, so 4 items
        ' with 1 checked gives index 2 in the 3-row result.
        DatosFactura.EditItemIndex = DatosFactura.Items.Count - 1 - Cont
        DatosFactura.DataBind()
        Dim TotalImporte As Double
        Dim TotalIva As Double
        ' Same totals as in DatosFactura_ItemCommand, now without the deleted lines.
        For Icontrol = 0 To DatosFactura.Items.Count - 1
            Try
                TotalImporte = TotalImporte + CDbl(DatosFactura.Items(Icontrol).Cells(7).Text)
                TotalIva = TotalIva + CDbl(DatosFactura.Items(Icontrol).Cells(10).Text)
            Catch
            Finally
                LSubtotal.Text = FormatCurrency(TotalImporte - TotalIva, , TriState.UseDefault, TriState.UseDefault, TriState.UseDefault)
                LTotal.Text = FormatCurrency(TotalImporte, , TriState.UseDefault, TriState.UseDefault, TriState.UseDefault)
                LIVA.Text = FormatCurrency(TotalIva, , TriState.UseDefault, TriState.UseDefault, TriState.UseDefault)
            End Try
        Next
        Try
            Dim ComandoProductos As New SqlCommand()
            ComandoProductos.Connection = Conexion
            ' The product list widens again, since the deleted descriptions were taken out of
            ' NotIn by CreateDataSource.
            Consulta = "Select Producto=LTrim(RTrim(Str(Producto)))+'#'+Codigo, Descripcion From TProductos " & _
            "Where Producto > 0 and " & _
            CondicionProductos(ComandoProductos)
            ComandoProductos.CommandText = Consulta

            AdaptadorDatos = New SqlDataAdapter(ComandoProductos)
            AdaptadorDatos.Fill(Data, "TProductos")
            CType(DatosFactura.Items(DatosFactura.Items.Count - 1).FindControl("CProducto"), DropDownList).DataTextField = "Descripcion"
            CType(DatosFactura.Items(DatosFactura.Items.Count - 1).FindControl("CProducto"), DropDownList).DataValueField = "Producto"
            CType(DatosFactura.Items(DatosFactura.Items.Count - 1).FindControl("CProducto"), DropDownList).DataSource = Data.Tables("TProductos").DefaultView
            CType(DatosFactura.Items(DatosFactura.Items.Count - 1).FindControl("CProducto"), DropDownList).DataBind()
        Catch
            Response.Redirect(Application("PaginaError") & "?back=-1&err=56&error=" & QuitarCambioDeLinea(Err.Description, Consulta))
        End Try
        Conexion.Close()
    End Sub

    Private Function CondicionProductos(ByVal Comando As SqlCommand) As String
        Dim Excluidos As String = NotIn.Text.Trim()
        ' Only the outer quotes are stripped here, so splitting on "','" then separates the names,
        ' e.g. 'A','B' becomes A and B.
        If Excluidos.StartsWith("'") Then Excluidos = Excluidos.Substring(1)
        If Excluidos.EndsWith("'") Then Excluidos = Excluidos.Substring(0, Excluidos.Length - 1)
        Dim Nombres As String = ""
        Dim Indice As Integer = 0
        If Excluidos <> "" Then
            For Each Valor As String In Split(Excluidos, "','")
                If Nombres <> "" Then Nombres &= ","
                Nombres &= "@Excluido" & Indice.ToString()
                Comando.Parameters.AddWithValue("@Excluido" & Indice.ToString(), Valor)
                Indice += 1
            Next
        End If
        Dim Tipos As String = ""
        Indice = 0
        For Each Valor As String In Split(CVales.Text, ",")
            If Tipos <> "" Then Tipos &= ","
            Tipos &= "@Tipo" & Indice.ToString()
            ' Integer.Parse throws on a non-numeric entry, which the callers' catch blocks turn
            ' into the error page with code 56.
            Comando.Parameters.AddWithValue("@Tipo" & Indice.ToString(), Integer.Parse(Valor.Trim()))
            Indice += 1
        Next
        Return "Descripcion not in (" & Nombres & ") and Tipo in (" & Tipos & ")"
    End Function

    Protected Sub CTipoPago_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CTipoPago.SelectedIndexChanged
        CambioTipoPago()
    End Sub

    ''' <summary>
    ''' Cash, compared case-insensitively after trimming, hides and clears the account number; any
    ''' other type shows it, and BtnRealizarFactura stores an account only from a visible field.
    ''' </summary>
    Protected Sub CambioTipoPago()
        Dim FormaPagoDesc As String = CTipoPago.SelectedItem.Text.ToString().Trim().ToUpper()
        If FormaPagoDesc = "EFECTIVO" Then
            lblNumCtaPago.Visible = False
            txtNumCtaPago.Visible = False
            txtNumCtaPago.Text = ""
        Else
            lblNumCtaPago.Visible = True
            txtNumCtaPago.Visible = True
        End If
    End Sub
End Class
