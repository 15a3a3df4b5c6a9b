Imports System.Web.UI
Imports System.Web.UI.WebControls
Imports System.Web.UI.HtmlControls
Imports System.Data.SqlClient

''' <summary>
''' Builds and issues a credit invoice for one company over a chosen date and time range, reading
''' the company from the NumEmpresa request value and the invoice series from session. Page_Load
''' checks the session identifier, the chosen series and the user's permissions on every request,
''' and on the first request only fills the filter lists and the company's defaults.
''' BtnAceptar_Click copies the company's uninvoiced movements into a per-session table, shows
''' grouped totals in the DatosFactura grid and keeps the matching movement numbers in
''' Session("NumMovFacturar"). BtnRealizarFactura_Click then reads that grid back inside one
''' transaction to write invoice lines and mark the movements as invoiced, and afterwards prints the
''' invoice and redirects. The handlers address grid cells by position, in the column order that
''' CreateDataSourceIVA defines: volume, description, price, amount, broken-down price, broken-down
''' amount, IEPS, total IEPS and total IVA.
''' </summary>
Public Class factura_credito
    Inherits System.Web.UI.Page
    Implements System.Web.SessionState.IRequiresSessionState

#Region " Código generado por el Diseñador de Web Forms "

    'El Diseñador de Web Forms requiere esta llamada.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
    End Sub
    'NOTA: el Diseñador de Web Forms requiere el siguiente marcador de posición. 
    'No se debe eliminar o mover.
    Private Sub Page_Init(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Init
        'No la elimine utilizando el editor de código. 
        InitializeComponent()
    End Sub

#End Region


    ''' <summary>
    ''' Runs on every request, postbacks included, before any button handler, so each handler sees
    ''' the identifier, series, user number, IVA rate and dates that this method has just refreshed.
    ''' </summary>
    Private Sub Page_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'Introducir aquí el código de usuario para inicializar la página
        Dim Conexion As SqlConnection
        Dim LeerDatos As SqlDataReader
        Dim DataAdap As SqlDataAdapter
        Dim Comando As SqlCommand

        'IdenValidar
        Try
            ' The validated identifier goes into session and also into the hidden idenvalidar
            ' field, because BtnCancelar_Click and the final redirect of BtnRealizarFactura_Click
            ' pass it on in their query strings.
            Session("CadenaLID") = Identificador.ObtenerCadenaLID(Request.ServerVariables("REMOTE_ADDR"))
            Session("idenvalidar") = Identificador.ObtenerIdentificador(Application("Conexion"), Session("IDSession"), Session("idenvalidar"), Request("idenvalidar2"), 1)
            Me.idenvalidar.Value = Session("idenvalidar")
        Catch
            Response.Redirect(Application("PaginaError") + "?back=-1&err=1100&error=" + Err.Description)
        End Try

        'Adaptador
        Try
            ' adaptador copies the session's IDSession; it is the key for the workstation lookup
            ' below and is also passed on in the final redirect after invoicing.
            Session("adaptador") = Session("IDSession")
            Me.adaptador.Value = Session("adaptador")
        Catch
            Response.Redirect(Application("PaginaError") + "?back=-1&err=1100&error=" + Err.Description)
        End Try

        Comando = New SqlCommand

        Dim StrConexion As String
        Dim StrQuery As String
        StrConexion = Application("Conexion")

        ' With no series in session, the page stores its own address in Session("Regresar") and
        ' sends the user to series selection, which is expected to come back with NumSerie1 set.
        If Session("NumSerie1") = "" Then
            'Regresar a esta pagina
            Session("Regresar") = "/centro/facturacion/factura_credito/factura_credito.aspx?opcion=3&NumEmpresa=" & Request("NumEmpresa")
            Response.Redirect("/centro/facturacion/selecciona_serie.aspx")
        End If

        ' The change-series button is shown only when NumSerie2 is "1"; BtnCambiarSerie_Click and
        ' LinkCambiarSerie_Click clear both series keys.
        If Session("NumSerie2") = "1" Then
            BtnCambiarSerie.Visible = True
        Else
            BtnCambiarSerie.Visible = False
        End If

        ' Filled from the request on every load; on the first load it is overwritten with the
        ' NumEmpresa value read from TEmpresas.
        CNumEmpresa.Text = Request("NumEmpresa")

        Try
            Conexion = New SqlConnection(StrConexion)
            Conexion.Open()
            Comando.Connection = Conexion
        Catch
            Response.Redirect(Application("PaginaError") + "?back=-1&err=0&ref=Base Datos: " + Application("BD") + ", Servidor: " + Application("Servidor") + "&error=" + Err.Description)
        End Try

        ' Permiso decides the branch: 0 goes to the error page, -1 and 2 go to the message page
        ' with three session texts, and 1 fills the user's nickname and number. CNumUsuario is
        ' later used in the expiry query and in the FacturaCredito call, and any other return
        ' value leaves it unchanged.
        Dim ClaseSelvoto = New ClassSelvoto
        'DETERMINAR PERMISOS DEL USUARIO: 77 .- Facturación Credito
        Select Case ClaseSelvoto.Permiso(Application("Conexion"), Session("idenvalidar"), 77)
            Case 0
                Response.Redirect(Application("PaginaError") + "?back=-1&err=0&ref=Base Datos: " + Application("BD") + ", Servidor: " + Application("Servidor") + "&error=" + Err.Description)
            Case -1
                Session("mensaje1") = "Usuario no tiene Privilegios"
                Session("mensaje2") = "Privilegio Denegado: Factura Credito"
                Session("mensaje3") = "Opcion: Facturacion Total"
                Response.Redirect("/centro/selvoto.asp?mensaje=1")
            Case 1
                LUsuario.Text = ClaseSelvoto.SobreNombre
                CNumUsuario.Text = ClaseSelvoto.NumUsuario
            Case 2
                Session("mensaje1") = "Usuario Suspendido"
                Session("mensaje2") = "Pongase en Contacto con"
                Session("mensaje3") = "el Administrador del Sistema"
                Response.Redirect("/centro/selvoto.asp?mensaje=1")
        End Select

        'Opcion 103 = Poner fecha de Emisión
        Select Case ClaseSelvoto.Permiso(Application("Conexion"), Session("idenvalidar"), 103)
            ' Only a result of 1 stores "1" in Opcion103. The electronic-series branch below
            ' compares it with the number 1, which VB's loose comparison accepts for the string
            ' "1".
            Case 0
                Response.Redirect(Application("PaginaError") + "?back=-1&err=0&ref=Base Datos: " + Application("BD") + ", Servidor: " + Application("Servidor") + "&error=" + Codificar.QuitarCambioDeLinea(Err.Description, ""))
            Case -1
                Session("Opcion103") = "0"
            Case 1
                Session("Opcion103") = "1"
        End Select

        ' Only the first row is read. If the series does not exist, reading its fields throws, and
        ' the outer catch sends the user back to series selection.
        StrQuery = "Select 	NumSerie, Descripcion, NumFacturaSerie, SerieElectronica From TSeriesFact " & "Where NumSerie = " + Session("NumSerie1")
        Try
            Comando.CommandText = StrQuery
            LeerDatos = Comando.ExecuteReader()
            LeerDatos.Read()
            CNumFactura.Text = LeerDatos("NumFacturaSerie")
            CNumSerie.Text = LeerDatos("NumSerie")
            CDescripcionSerie.Text = LeerDatos("Descripcion")
            ' The label joins the series description and the next number, so description "A" with
            ' number 125 shows "A125".
            LNumFactura.Text = LeerDatos("Descripcion") + LeerDatos("NumFacturaSerie").ToString
            Dim SerieElectronica As Boolean = False
            ' For an electronic series, the emission date is editable only with option 103.
            ' Without it, the field is hidden and today's short date is forced into both the field
            ' and Session("FechaEmision").
            If LeerDatos("SerieElectronica") = 1 Then
                'Estos dos controles son visibles si esta visible la facturacion electronica
                Me.controlFacturacionElectronica.Visible = True
                Me.chkAjustarVolumen.Visible = True
                'Revisar en que opcion esta
                SerieElectronica = True
                If (Session("Opcion103") = 1) Then
                    Me.CFechaEmision.Visible = True
                    Me.LFechaEmision.Visible = True
                Else
                    Me.CFechaEmision.Visible = False
                    Me.LFechaEmision.Visible = False
                    Session("FechaEmision") = FormatDateTime(Now(), DateFormat.ShortDate)
                    Me.CFechaEmision.Value = FormatDateTime(Now(), DateFormat.ShortDate)
                End If
            Else
                ' For an ordinary series, volume adjustment is hidden and unchecked, so
                ' BtnRealizarFactura_Click always takes the volume from the grid instead of
                ' dividing amount by price.
                Me.controlFacturacionElectronica.Visible = False
                Me.CFechaEmision.Visible = True
                Me.chkAjustarVolumen.Visible = False
                Me.chkAjustarVolumen.Checked = False
                SerieElectronica = False
            End If
            LeerDatos.Close()
            ' The DESGLOSEIEPS setting is read only for electronic series, and a missing row or
            ' any error falls back to "0". For other series, CDesglosarIEPSFE keeps its current
            ' value, and that value chooses the price formula in BtnAceptar_Click.
            If SerieElectronica = True Then
            Try
                StrQuery = "Select Valor From TConfiguracionFE Where LTrim(RTrim(Variable)) = 'DESGLOSEIEPS' "
                    Comando.CommandText = StrQuery
                    LeerDatos = Comando.ExecuteReader()
                    LeerDatos.Read()
                    CDesglosarIEPSFE.Text = LeerDatos("Valor").ToString().Trim
                    LeerDatos.Close()
            Catch ex As Exception
                    CDesglosarIEPSFE.Text = "0"
            End Try
            End If

        Catch
            'Regresar a esta pagina
            Session("Regresar") = "/centro/facturacion/factura_credito/factura_credito.aspx?opcion=3&NumEmpresa=" & Request("NumEmpresa")
            Response.Redirect("/centro/facturacion/selecciona_serie.aspx")
        End Try

        ' Looks up the workstation's center using the adaptador value. Any failure is swallowed,
        ' which leaves CNumCentro unchanged.
        StrQuery = "Select NumCentro From TEstacionesTrabajo " & "Where Identificador = '" + Session("adaptador") + "'"
        Try
            Comando.CommandText = StrQuery
            LeerDatos = Comando.ExecuteReader()
            LeerDatos.Read()
            CNumCentro.Text = LeerDatos("NumCentro")
            LeerDatos.Close()
        Catch
        End Try

        ' Lists and defaults are built only on the first request; on postbacks they come back from
        ' view state with the user's selections intact.
        If Not Page.IsPostBack Then
            controlFacturacionElectronica.Cambiar(True)

            Try
                ' The user's FechaCadMovs is turned into a minute count from a fixed reference
                ' date, and that count is subtracted from now to give the validator's lower bound.
                ' For example, 2880 minutes gives now minus two days. The upper bound is today,
                ' and any error leaves both validators as they are.
                StrQuery = "Select FechaCadMovs From TUsuarios Where NumUsuario = " & CNumUsuario.Text
                Comando.CommandText = StrQuery
                LeerDatos = Comando.ExecuteReader()
                LeerDatos.Read()
                Dim FechaCadMovs As Date
                FechaCadMovs = LeerDatos("FechaCadMovs")
                Dim Minutos As Long
                Minutos = DateDiff(DateInterval.Minute, CDate("28-01-1979"), FechaCadMovs)
                REFechaEmision.ValueToCompare = Fechas.Fecha(DateAdd(DateInterval.Minute, (Minutos * -1), Now()))
                REFechaEmision2.ValueToCompare = FormatDateTime(Now(), DateFormat.ShortDate)
            Catch
            Finally
                LeerDatos.Close()
            End Try

            ' One DataSet and one adapter serve all four lists. Later fills only swap CommandText,
            ' so the @NumEmpresa parameter stays attached but those queries do not use it.
            Dim DsDatos As DataSet = New DataSet

            StrQuery = "Select NumDepto, Descripcion From TDeptos " & "Where NumEmpresa = @NumEmpresa"
            Try
                DataAdap = New SqlDataAdapter(StrQuery, Conexion)
                DataAdap.SelectCommand.Parameters.AddWithValue("@NumEmpresa", CNumEmpresa.Text)
                DataAdap.Fill(DsDatos, "TDeptos")
                Deptos.DataTextField = "Descripcion"
                Deptos.DataValueField = "NumDepto"
                Deptos.DataSource = DsDatos.Tables("TDeptos").DefaultView
                Deptos.DataBind()
            Catch
                Response.Redirect(Application("PaginaError") + "?back=-1&err=165&error=" + Err.Description + "&sql=" + StrQuery)
            End Try

            ' Fill adds the TEstaciones table to the same DataSet, reusing the connection that is
            ' already open.
            StrQuery = "Select NumEs, Siglas From TEstaciones " _
                     & "Where NumEs > 0 "
            Try
                With DataAdap
                    .SelectCommand.CommandText = StrQuery
                    .Fill(DsDatos, "TEstaciones")
                End With
                Estaciones.DataTextField = "Siglas"
                Estaciones.DataValueField = "NumEs"
                Estaciones.DataSource = DsDatos.Tables("TEstaciones").DefaultView
                Estaciones.DataBind()
                'Agregar Opción SIN Estacion
                Dim estitm1 As New System.Web.UI.WebControls.ListItem("SIN ESTACION", 0)
                ' The "SIN ESTACION" item with value 0 is inserted at index 0 after binding.
                ' Checking chkEstaciones therefore includes 0 in the station list as well.
                Estaciones.Items.Insert(0, estitm1)
            Catch
                Response.Redirect(Application("PaginaError") + "?back=-1&err=-1&error=" + Codificar.QuitarCambioDeLinea(Err.Description, StrQuery))
            End Try

            StrQuery = "Select Producto, Descripcion From TProductos " & "Where Producto > 0 "
            Try
                With DataAdap
                    .SelectCommand.CommandText = StrQuery
                    .Fill(DsDatos, "TProductos")
                End With
                Productos.DataTextField = "Descripcion"
                Productos.DataValueField = "Producto"
                Productos.DataSource = DsDatos.Tables("TProductos").DefaultView
                Productos.DataBind()
            Catch
                Response.Redirect(Application("PaginaError") + "?back=-1&err=56&error=" + Err.Description + "&sql=" + StrQuery)
            End Try
            ' Only the Descripcion and TipoPago columns are bound. The texts are checked by
            ' CambioTipoPago, and the values are written back to TEmpresas when invoicing.
            StrQuery = "Select * From TTPago "
            Try
                With DataAdap
                    .SelectCommand.CommandText = StrQuery
                    .Fill(DsDatos, "TTPago")
                End With
                CTipoPago.DataTextField = "Descripcion"
                CTipoPago.DataValueField = "TipoPago"
                CTipoPago.DataSource = DsDatos.Tables("TTPago").DefaultView
                CTipoPago.DataBind()
            Catch
                Response.Redirect(Application("PaginaError") + "?back=-1&err=68&error=" + Err.Description + "&sql=" + StrQuery)
            End Try

            ' Fills the additional-information text from comment 2 if it is not cancelled. If no
            ' row exists, the read throws, the error is ignored and the field keeps its value.
            StrQuery = "Select Comentario From TComentarios Where NumComentario = 2 and Cancelado = 0"
            Try
                Comando.CommandText = StrQuery
                LeerDatos = Comando.ExecuteReader()
                LeerDatos.Read()
                CInfoAdicional.Text = LeerDatos("Comentario")
            Catch
            Finally
                LeerDatos.Close()
            End Try

            Try
                ' The address is built in SQL by joining the trimmed street, neighbourhood, city
                ' and the state description.
                StrQuery = "Select	NumEmpresa, RazonSocial, Siglas, RFC, FechaUltFact, TipoPagoDefault, NumCtaPagoDefault,  Direccion=LTrim(RTrim(Direccion))+' '+LTrim(RTrim(Colonia))+', '+Ciudad+' '+(Select Descripcion From TEstados Where Estado = TEmpresas.Estado) From TEmpresas Where NumEmpresa = @NumEmpresa"
                Comando.CommandText = StrQuery
                Comando.Parameters.AddWithValue("@NumEmpresa", CNumEmpresa.Text)
                LeerDatos = Comando.ExecuteReader()
                LeerDatos.Read()
                CNumEmpresa.Text = LeerDatos("NumEmpresa")
                LRazonSocial.Text = LeerDatos("RazonSocial")
                LSiglas.Text = LeerDatos("Siglas")
                LRFC.Text = LeerDatos("RFC")
                LDireccion.Text = LeerDatos("Direccion")
                txtNumCtaPago.Text = Trim(LeerDatos("NumCtaPagoDefault"))
                ' Selects the company's stored default payment type by value. CambioTipoPago then
                ' shows or hides the account field to match it.
                CTipoPago.SelectedIndex = CTipoPago.Items.IndexOf(CTipoPago.Items.FindByValue(LeerDatos("TipoPagoDefault")))
                CambioTipoPago()
                ' Session("FechaEmision") carries the emission date across requests and across the
                ' trip to series selection. A hidden field is always reset to today.
                If Session("FechaEmision") = "" Then
                    CFechaEmision.Value = FormatDateTime(Now(), DateFormat.ShortDate)
                Else
                    CFechaEmision.Value = Session("FechaEmision")
                End If
                If CFechaEmision.Visible = False Then
                    CFechaEmision.Value = FormatDateTime(Now(), DateFormat.ShortDate)
                End If

                ' Session("FactFechaFinal") holds the last end date and time chosen; if it is
                ' empty, the range ends now.
                If Session("FactFechaFinal") = "" Then
                    Me.CFechaFinal.Value = FormatDateTime(Now(), DateFormat.ShortDate)
                    Me.CHoraFinal.Text = Fechas.Hora4(FormatDateTime(Now(), DateFormat.ShortTime))
                Else
                    Me.CFechaFinal.Value = FormatDateTime(Session("FactFechaFinal"), DateFormat.ShortDate)
                    Me.CHoraFinal.Text = Fechas.Hora4(FormatDateTime(Session("FactFechaFinal"), DateFormat.ShortTime))
                End If
                ' The range starts at the company's last invoice date. The hour field takes the
                ' first two and last two characters of the short time, so "09:45" becomes "0945",
                ' and BtnAceptar_Click splits that back into "09:45".
                CFechaInicial.Value = FormatDateTime(LeerDatos("FechaUltFact"), DateFormat.ShortDate)
                CHoraInicial.Text = Left(FormatDateTime(LeerDatos("FechaUltFact"), DateFormat.ShortTime), 2) & Right(FormatDateTime(LeerDatos("FechaUltFact"), DateFormat.ShortTime), 2)
            Catch
                Response.Redirect(Application("PaginaError") + "?back=-1&err=160&ref=" + CNumEmpresa.Text + "&error=" + Err.Description + "&sql=" + StrQuery)
            Finally
                LeerDatos.Close()
            End Try


        End If

        ' Runs on every request, so edits to the emission date and end time reach session before
        ' any handler uses them.
        If CFechaEmision.Value <> "" Then
            Session.Item("FechaEmision") = CFechaEmision.Value()
        End If

        If CFechaFinal.Value <> "" Then
            Session.Item("FactFechaFinal") = CFechaFinal.Value & " " & Fechas.Hora5(CHoraFinal.Text)
        End If

        ' The IVA rate depends on the emission date, and a negative result is treated as a lookup
        ' failure. CIVA feeds the Cargos calculations, CreateDataSourceIVA and printing.
        CIVA.Text = Facturas.DameIVA(Application("Conexion"), CFechaEmision.Value)
        If CInt(CIVA.Text) < 0 Then
            Response.Redirect(Application("PaginaError") + "?back=-1&err=-1&error=" + Codificar.QuitarCambioDeLinea("No se pudo obtener el valor del IVA", ""))
        End If

        Conexion.Close()
        ' Removes the focus hook on every request. It is present only in the response right after
        ' BtnAceptar_Click adds it, because that handler runs after Page_Load.
        CFechaEmision.Attributes.Remove("onfocus")
    End Sub

    ''' <summary>
    ''' Builds the invoice preview: it copies the movements, fills the grid, totals it and records
    ''' the movement numbers that BtnRealizarFactura_Click will stamp.
    ''' </summary>
    Private Sub BtnAceptar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnAceptar.Click
        Dim Conexion As SqlConnection
        Dim StrQuery As String
        Dim Comando As SqlCommand
        Dim DataAdap As SqlDataAdapter
        Dim DsDatos As DataSet
        Dim LeerDatos As SqlDataReader
        Dim Desde, I, J As Integer
        Dim Total As Double
        Dim MontoIVA As Double
        Dim StrConexion As String
        Dim Campo As String
        ' Adding the SessionID to the table name keeps concurrent users from overwriting each
        ' other's working copy.
        Dim TablaMovs As String = "TMovsEmpresa" & Session.SessionID

        ' Cleared first so the list rebuilt below reflects only this preview.
        Session("NumMovFacturar") = ""

        StrConexion = Application("Conexion")

        Comando = New SqlCommand
        DsDatos = New DataSet
        Desde = 0
        ' Campo lists the movement types used for counting and collecting numbers. It starts with
        ' type 3 only and becomes "0, 1, 3" when charges are included.
        Campo = "3"
        LinkReporte.NavigateUrl = "reporte_rapido_factura.aspx?valores=0"
        DeptosSql.Text = ""
        ProductosSql.Text = ""
        EstacionesSQL.Text = ""

        'Iniciar conexion, manejo de la transacción
        Try
            Conexion = New SqlConnection(StrConexion)
            Conexion.Open()
            Comando.Connection = Conexion
        Catch
            Response.Redirect(Application("PaginaError") + "?back=-1&err=0&ref=Base Datos: " + Application("BD") + ", Servidor: " + Application("Servidor") + "&error=" + Err.Description)
        End Try

        ' These parameters stay on Comando for every later command. The date strings are built as
        ' date plus hour text, so "0945" becomes "09:45", and each batch's "Set DateFormat dmy"
        ' makes SQL Server read them as day-month-year.
        Comando.Parameters.AddWithValue("@NumEmpresa", CNumEmpresa.Text)
        Comando.Parameters.AddWithValue("@FechaInicial", CFechaInicial.Value & " " & Left(CHoraInicial.Text, 2) & ":" & Right(CHoraInicial.Text, 2))
        Comando.Parameters.AddWithValue("@FechaFinal", CFechaFinal.Value & " " & Left(CHoraFinal.Text, 2) & ":" & Right(CHoraFinal.Text, 2))
        Comando.Parameters.AddWithValue("@FechaEmision", Me.CFechaEmision.Value.ToString)

        ' Each list is turned into a comma-separated string of values, and checking the matching
        ' "all" box takes every item. If nothing is selected and the box is unchecked, the string
        ' stays empty, the IN () clause in the grid query does not parse, and its catch sends the
        ' user to the error page.
        For I = 0 To (Estaciones.Items.Count - 1)
            If Estaciones.Items(I).Selected Or chkEstaciones.Checked = True Then
                If EstacionesSQL.Text = "" Then
                    EstacionesSQL.Text = Estaciones.Items(I).Value.ToString
                Else
                    EstacionesSQL.Text = EstacionesSQL.Text & "," & Estaciones.Items(I).Value.ToString
                End If
            End If
        Next

        For I = 0 To (Deptos.Items.Count - 1)
            If Deptos.Items(I).Selected Or ChkDeptos.Checked = True Then
                If DeptosSql.Text = "" Then
                    DeptosSql.Text = Deptos.Items(I).Value.ToString
                Else
                    DeptosSql.Text = DeptosSql.Text & "," & Deptos.Items(I).Value.ToString
                End If
            End If
        Next

        For I = 0 To (Productos.Items.Count - 1)
            If Productos.Items(I).Selected Or ChkProductos.Checked = True Then
                If ProductosSql.Text = "" Then
                    ProductosSql.Text = Productos.Items(I).Value.ToString
                Else
                    ProductosSql.Text = ProductosSql.Text & "," & Productos.Items(I).Value.ToString
                End If
            End If
        Next

        ' Drops any earlier copy for this session, then copies all the company's uninvoiced
        ' movements (NumFactura = 0). Every preview query below reads this copy, and TMovs itself
        ' is changed only when invoicing.
        StrQuery = "if exists (select * from dbo.sysobjects where id = object_id(N'[dbo].[" & TablaMovs & "]') and OBJECTPROPERTY(id, N'IsUserTable') = 1) drop table [dbo].[" & TablaMovs & "] " _
                    & "Select * into dbo." & TablaMovs & " From TMovs Where NumEmpresa = @NumEmpresa and NumFactura = 0"

        Try
            Comando.CommandText = StrQuery
            Comando.ExecuteNonQuery()
        Catch
            Response.Redirect(Application("PaginaError") + "?back=-1&err=-1&ref=&error=" + Codificar.QuitarCambioDeLinea(Err.Description, ""))
        End Try

        ' The charges row is the sum of type 1 minus type 0 in the range. It is split by 1 +
        ' rate/100, so at 16 a net of 1160 gives 1000, and it is kept only when nonzero.
        If ChkCargosAbonos.Checked Then
            'Abonos y Descargos
            Try
                Me.LinkReporte.NavigateUrl = Me.LinkReporte.NavigateUrl & "&CargosAbonos=1"
                Comando.Parameters.AddWithValue("@DivisorIVA", 1D + Decimal.Parse(CIVA.Text, System.Globalization.CultureInfo.InvariantCulture) / 100D)
                StrQuery = "Set DateFormat dmy Select Volumen=' ', IEPS = 0.00000, TotalIVA = 0.00000, TotalIEPS = 0.00000, Descripcion='Cargos', Precio=' ', PrecioDesglosado=' ', " _
                            & "Importe=(isnull((  Select Sum(Monto) From " & TablaMovs & " WHERE TipoMov = 1 AND NumEmpresa = @NumEmpresa AND NumFactura = 0 And FechaFact Between @FechaInicial AND @FechaFinal),0)" _
                                    & " -isnull((   Select Sum(Monto) From " & TablaMovs & " WHERE TipoMov = 0 AND NumEmpresa = @NumEmpresa AND NumFactura = 0 AND FechaFact Between @FechaInicial AND @FechaFinal),0)), " _
                             & "ImporteDesglosado=(isnull((  Select Sum(Monto) From " & TablaMovs & " WHERE TipoMov = 1 AND NumEmpresa = @NumEmpresa AND NumFactura = 0 And FechaFact Between @FechaInicial AND @FechaFinal),0)" _
                                    & " -isnull((   Select Sum(Monto) From " & TablaMovs & " WHERE TipoMov = 0 AND NumEmpresa = @NumEmpresa AND NumFactura = 0 AND FechaFact Between @FechaInicial AND @FechaFinal),0))/@DivisorIVA" _
                             & " into #Temporal " _
                             & "Select * From #Temporal Where ImporteDesglosado <> 0"
                Comando.CommandText = StrQuery
                'Se Muestra la información de los movimientos en el grid
                DataAdap = New SqlDataAdapter(Comando)
                ' The fuel query later fills the same TMovimientos table, so its rows are appended
                ' after a Cargos row. Any error in the charges query is swallowed and simply
                ' leaves the row out.
                DataAdap.Fill(DsDatos, "TMovimientos")
                DatosFactura.DataSource = DsDatos.Tables("TMovimientos").DefaultView
                DatosFactura.DataBind()
            Catch
            End Try

            Campo = "0, 1, 3"
        End If
        Try
            Dim strPrecio As String
            Dim strImporteFC As String

            ' With "0", the broken-down price keeps the IEPS inside the price without IVA.
            ' Otherwise, IEPS per litre is subtracted from the price and volume times IEPS from
            ' the amount.
            If CDesglosarIEPSFE.Text = "0" Then
                strPrecio = " Round(dbo.MontoSinIVAConIEPS(TMovsEmpresa.Precio, 1, TMovsEmpresa.IEPS, @FechaEmision), 4) "
                strImporteFC = "Round(dbo.MontoSinIVAConIEPS(Sum(TMovsEmpresa.Monto), Sum(TMovsEmpresa.Volumen), TMovsEmpresa.IEPS, @FechaEmision), 2)"
            Else
                strPrecio = "Round(dbo.MontoSinIVAConIEPS(TMovsEmpresa.Precio, 1, TMovsEmpresa.IEPS, @FechaEmision)-TMovsEmpresa.IEPS, 4)"
                strImporteFC = "Round(dbo.MontoSinIVAConIEPS(Sum(TMovsEmpresa.Monto), Sum(TMovsEmpresa.Volumen), TMovsEmpresa.IEPS, @FechaEmision)-(Sum(TMovsEmpresa.Volumen) * TMovsEmpresa.IEPS), 2)"
            End If

            ' The first query groups type 3 movements into #FC by product, price and IEPS. The
            ' second regroups #FC by description, price and IEPS, which merges products that share
            ' a description.
            StrQuery = "Set DateFormat dmy " _
                       & "SELECT 	 Volumen = SUM(TMovsEmpresa.Volumen), Descripcion = TProductos.Descripcion, Precio = Round(TMovsEmpresa.Precio,2), " _
                       & "IEPS = TMovsEmpresa.IEPS, PrecioDesglosado = " & strPrecio & ", " _
                       & "Importe = SUM(TMovsEmpresa.Monto)," _
                       & "ImporteDesglosado = " & strImporteFC & ", TotalIEPS = SUM(TMovsEmpresa.Volumen) * TMovsEmpresa.IEPS, " _
                       & "TotalIVA  = dbo.MontoIVA(Sum(TMovsEmpresa.Monto), SUM(TMovsEmpresa.Volumen), TMovsEmpresa.IEPS, @FechaEmision)  " _
                       & "into #FC  " _
                       & "FROM " & TablaMovs & " TMovsEmpresa INNER JOIN TProductos ON TMovsEmpresa.Producto = TProductos.Producto WHERE 	" _
                           & "TMovsEmpresa.TipoMov = 3 AND TMovsEmpresa.NumEmpresa = @NumEmpresa" _
                           & " AND TMovsEmpresa.NumFactura = 0 AND TProductos.Producto > 0 AND TProductos.Producto in (" & ProductosSql.Text & ")" _
                           & " AND TMovsEmpresa.NumDepto in (" & DeptosSql.Text & ") AND TMovsEmpresa.NumEs in (" & EstacionesSQL.Text & ")" _
                           & " AND TMovsEmpresa.FechaFact Between @FechaInicial AND @FechaFinal " _
                       & "GROUP BY TProductos.Producto, TMovsEmpresa.Precio, TMovsEmpresa.IEPS, TProductos.Descripcion " _
                       & "Order By TProductos.Descripcion "

            'Se Muestra la información de los movimientos en el grid
            StrQuery = StrQuery & "SELECT 	Descripcion, Precio, IEPS, TotalIEPS = Sum(TotalIEPS), TotalIVA = Sum(TotalIVA), PrecioDesglosado, Volumen = SUM(Volumen), Importe = SUM(Importe), ImporteDesglosado = SUM(ImporteDesglosado) " _
                       & "FROM #FC Group By Descripcion, Precio, PrecioDesglosado, IEPS"
            ' The quick-report link carries the same range and filter lists, so the report covers
            ' the same movements as the grid.
            Me.LinkReporte.NavigateUrl = LinkReporte.NavigateUrl & "&FechaInicial=" & CFechaInicial.Value & " " & Left(CHoraInicial.Text, 2) & ":" & Right(CHoraInicial.Text, 2) _
                                                        & "&FechaFinal=" & CFechaFinal.Value & " " & Left(CHoraFinal.Text, 2) & ":" & Right(CHoraFinal.Text, 2) _
                                                        & "&ProductosSql=" & Me.ProductosSql.Text _
                                                        & "&DeptosSql=" & Me.DeptosSql.Text _
                                                        & "&EstacionesSql=" & Me.EstacionesSQL.Text _
                                                        & "&NumEmpresa=" & CNumEmpresa.Text
            'Se Muestra la información de los movimientos en el grid
            Comando.CommandText = StrQuery
            DataAdap = New SqlDataAdapter(Comando)
            DataAdap.Fill(DsDatos, "TMovimientos")
            DatosFactura.DataSource = DsDatos.Tables("TMovimientos").DefaultView
            DatosFactura.DataBind()
            'BUSCAR VALOR DE CARGOS y CAMBIAR EL VALOR DE IVA TOTAL
            Dim Fila As Integer
            ' Any Cargos row gets its IVA recalculated from the amount in cell 3 as amount / (1 +
            ' rate) * rate. At 16, an amount of 1160 gives 160.
            For Fila = 0 To (DatosFactura.Items.Count - 1)
                If DatosFactura.Items(Fila).Cells(1).Text = "Cargos" Then
                    DatosFactura.Items(Fila).Cells(8).Text = DatosFactura.Items(Fila).Cells(3).Text / (1.0 + CDbl(CIVA.Text) / 100.0) * (CDbl(CIVA.Text) / 100.0)
                End If
            Next
        Catch
            Response.Redirect(Application("PaginaError") + "?back=-1&err=-1&ref=" + CNumEmpresa.Text + "&error=" + Codificar.QuitarCambioDeLinea(Err.Description, StrQuery))
        End Try

        Try
            ' Unlike the grid query, these lists start with 0, so movements with product,
            ' department or station 0 also match. Requiring NumEs > 0 still leaves out movements
            ' without a station.
            StrQuery = "Set DateFormat dmy " _
                       & "Select Count(*) as Cuantos From " & TablaMovs & " " _
                           & "WHERE TipoMov in (" & Campo & ") AND NumEmpresa = @NumEmpresa" _
                           & " AND NumFactura = 0 AND NumEs > 0 AND Producto in (0," & ProductosSql.Text & ")" _
                           & " AND NumDepto in (0," & DeptosSql.Text & ") AND NumEs in (0," & EstacionesSQL.Text & ")" _
                           & " AND FechaFact Between @FechaInicial AND @FechaFinal"
            Comando.CommandText = StrQuery
            LeerDatos = Comando.ExecuteReader()
            LeerDatos.Read()
            Desde = LeerDatos("Cuantos")
            LeerDatos.Close()

            StrQuery = "Set DateFormat dmy Select NumMov From " & TablaMovs & " " _
                           & "Where TipoMov in (" & Campo & ") AND NumEmpresa = @NumEmpresa" _
                           & " AND NumFactura = 0 AND NumEs > 0 AND Producto in (0," & ProductosSql.Text & ")" _
                           & " AND NumDepto in (0," & DeptosSql.Text & ") AND NumEs in (0," & EstacionesSQL.Text & ")" _
                           & " AND FechaFact Between @FechaInicial AND @FechaFinal"
            Comando.CommandText = StrQuery
            LeerDatos = Comando.ExecuteReader()
            ' Movement numbers are joined with commas, so movements 12 and 15 give "12,15".
            While LeerDatos.Read
                If Session("NumMovFacturar") <> "" Then
                    Session("NumMovFacturar") = Session("NumMovFacturar") + ","
                End If
                Session("NumMovFacturar") = Session("NumMovFacturar") + LeerDatos("NumMov").ToString
            End While
            LeerDatos.Close()
            ' The working copy is dropped once the numbers are collected, and the next preview
            ' creates it again.
            Comando.CommandText = "drop table [dbo].[" & TablaMovs & "]"
            Comando.ExecuteNonQuery()
        Catch
            Response.Redirect(Application("PaginaError") + "?back=-1&err=-1&error=" + Codificar.QuitarCambioDeLinea(Err.Description, StrQuery))
        End Try

        ' An empty grid hides the invoice panel, so BtnRealizarFactura cannot be clicked on an
        ' empty preview.
        If DatosFactura.Items.Count = 0 Then
            Mensaje.alert("No se Encontro Ningun Movimiento con estas Fechas")
            PanelFactura.Visible = False
        Else
            For J = 0 To (DatosFactura.Items.Count - 1)
                Try
                    ' Total adds the amount column and MontoIVA adds the IVA column. A cell that
                    ' does not parse shows a warning, hides the panel and jumps to Terminar.
                    Total = Total + CDbl(DatosFactura.Items(J).Cells(3).Text)
                    MontoIVA = MontoIVA + CDbl(DatosFactura.Items(J).Cells(8).Text)
                Catch
                    Mensaje.alert("No se Encontro Ningun Movimiento con estas Fechas   2")
                    PanelFactura.Visible = False
                    GoTo Terminar
                Finally
                    ' Runs after each row, and also on the jump out, so the labels show the sums
                    ' reached so far. Subtotal is total minus IVA, so 1160 and 160 give 1000.
                    LSubtotal.Text = FormatCurrency(Total - MontoIVA, , , , )
                    LTotal.Text = FormatCurrency(Total, , , , )
                    LIVA.Text = FormatCurrency(MontoIVA, , , , )
                End Try
                Try
                    ' Formats the volume to 2 decimals and the broken-down price to 4. Cells that
                    ' cannot be formatted, such as the blank text in a Cargos row, are left as
                    ' they are.
                    DatosFactura.Items(J).Cells(0).Text = FormatNumber(DatosFactura.Items(J).Cells(0).Text, 2, , , )
                    DatosFactura.Items(J).Cells(4).Text = FormatCurrency(DatosFactura.Items(J).Cells(4).Text, 4, , , )
                Catch
                    'para productos no negativos
                End Try
            Next
            ' A negative total only raises a warning and the panel is still shown.
            If Total < 0.0 Then
                Mensaje.alert("La Cantidad a Facturar debe ser mayor que CERO")
            End If
            PanelFactura.Visible = True
            ' Focusing the emission date clicks the hidden BtnOcultar, which hides the preview,
            ' because the rates shown were computed for the previous date.
            CFechaEmision.Attributes.Add("onfocus", "document.forma.BtnOcultar.click();")
        End If

Terminar:
        ' Reached both normally and through the GoTo from the totals loop.
        Conexion.Close()
    End Sub

    Private Sub BtnCancelar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnCancelar.Click
        ' Returns to the company list, carrying the opcion value and the current identifier.
        Response.Redirect("/centro/facturacion/listar_empresas_factura.aspx?opcion=" & Request("opcion") & "&idenvalidar=" & Me.idenvalidar.Value)
    End Sub

    ''' <summary>
    ''' Issues the invoice from the rows the grid kept from the last preview, so the preview must
    ''' have been built with the same filters. The database work runs in one transaction, and each
    ''' failure rolls back and redirects to the error page.
    ''' </summary>
    Private Sub BtnRealizarFactura_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnRealizarFactura.Click
        Dim StrQuery As String
        Dim StrConexion As String
        Dim Comando As SqlCommand
        Dim StrConcepto As String
        Dim Transaccion As SqlTransaction
        Dim Conexion As SqlConnection
        Dim I As Integer
        Dim TotalFactura As Double
        Dim Respuesta As String
        Dim CBBImpresion As Integer
        Dim ArchivoBBImpresion As String

        Comando = New SqlCommand
        ' The concept starts with the range in the same date-plus-hour form used for the
        ' parameters. Line texts are added to it below, and it is cut to 255 characters when
        ' passed to FacturaCredito.
        StrConcepto = "Factura de Credito Periodo: " & CFechaInicial.Value & " " & Left(CHoraInicial.Text, 2) & ":" & Right(CHoraInicial.Text, 2) & " a " & CFechaFinal.Value & " " & Left(CHoraFinal.Text, 2) & ":" & Right(CHoraFinal.Text, 2) & " "
        StrConexion = Application("Conexion")

        If FormatNumber(LTotal.Text, 2, , , ) < "0" Then
            Mensaje.alert("No se puede Facturar la Cantidad:" & LTotal.Text)
            Exit Sub
        End If

        'Iniciar conexion, manejo de la transacción
        Try
            Conexion = New SqlConnection(StrConexion)
            Conexion.Open()
            ' Every command below runs on this connection and transaction through the same
            ' Comando, with the parameters that follow.
            Transaccion = Conexion.BeginTransaction
            Comando.Connection = Conexion
            Comando.Transaction = Transaccion
        Catch
            Response.Redirect(Application("PaginaError") + "?back=-1&err=0&ref=Base Datos: " + Application("BD") + ", Servidor: " + Application("Servidor") + "&error=" + Err.Description)
        End Try

        Comando.Parameters.AddWithValue("@NumEmpresa", CNumEmpresa.Text)
        Comando.Parameters.AddWithValue("@NumCtaPago", Me.txtNumCtaPago.Text.Trim)
        Comando.Parameters.AddWithValue("@FechaInicial", CFechaInicial.Value & " " & Left(CHoraInicial.Text, 2) & ":" & Right(CHoraInicial.Text, 2))
        Comando.Parameters.AddWithValue("@FechaFinal", CFechaFinal.Value & " " & Left(CHoraFinal.Text, 2) & ":" & Right(CHoraFinal.Text, 2))
        Comando.Parameters.AddWithValue("@FechaEmision", CFechaEmision.Value)

        'Update (Tipo de Pago y Numero de Cuenta por default)
        Try
            ' Saves the chosen payment type and account as the company's defaults, which Page_Load
            ' preselects on the next visit. With cash, the account field was cleared, so the
            ' stored default account becomes empty.
            StrQuery = "Update TEmpresas " _
                       & "Set TipoPagoDefault = " & CTipoPago.SelectedItem.Value.ToString() & ", " _
                       & "NumCtaPagoDefault = @NumCtaPago " _
                       & "Where NumEmpresa = @NumEmpresa"
            Comando.CommandText = StrQuery
            Comando.ExecuteNonQuery()
        Catch ex As Exception
            Transaccion.Rollback()
            Response.Redirect(Application("PaginaError") + "?back=-1&err=-1&error=" + Codificar.QuitarCambioDeLinea(Err.Description, StrQuery))
        End Try
        ' The rate is fetched again for the final emission date. When IVA is not broken out, it is
        ' set to 0, which gives the comment line and printing no IVA.
        CIVA.Text = Facturas.DameIVA(Application("Conexion"), CFechaEmision.Value)
        If CInt(CIVA.Text) < 0 Then
            Response.Redirect(Application("PaginaError") + "?back=-1&err=-1&error=" + Codificar.QuitarCambioDeLinea("No se pudo obtener el valor del IVA", ""))
        End If
        If Not Me.chkDesglosarIVA.Checked Then
            CIVA.Text = "0"
        End If

        'PARA CHECAR SI EXISTE EL MONTO
        If CMonto.Text = "" Then CMonto.Text = "0"


        'Insert
        Try
            ' Each grid row becomes an invoice line unless comment mode is on. TotalFactura adds
            ' the amount cell in both modes, so the comment line and FacturaCredito get the full
            ' total.
            For I = 0 To (DatosFactura.Items.Count - 1)
                If Not ChkComentarios.Checked Then
                    ' A Cargos row stores only description, amount and IVA, and adds its amount to
                    ' the concept.
                    If DatosFactura.Items(I).Cells(1).Text = "Cargos" Then
                        StrQuery = "Insert Into TArticulosFactura (NumFactura, NumSerie, Descripcion, Monto, TotalIVA) Values " _
                                    & "(" & CNumFactura.Text & ", " & CNumSerie.Text & ",'" & DatosFactura.Items(I).Cells(1).Text & "'," & DatosFactura.Items(I).Cells(3).Text & ", " & DatosFactura.Items(I).Cells(8).Text & ")"
                        StrConcepto = StrConcepto + " Cargos " & FormatCurrency(DatosFactura.Items(I).Cells(3).Text, , , , ) & " "
                    Else
                        'Para que se pueda ajustar el volumen por el precio
                        Dim montoArticulo As Decimal
                        ' The volume is either the grid text with thousands commas removed
                        ' ("1,234.50" gives 1234.50), or, when adjusting, amount divided by price
                        ' (1000 / 20 gives 50). A zero price throws, and the catch rolls
                        ' everything back.
                        Dim precioArticulo As Decimal
                        montoArticulo = DatosFactura.Items(I).Cells(5).Text
                        precioArticulo = DatosFactura.Items(I).Cells(4).Text

                        Dim volumenCont As Decimal
                        If Not Me.chkAjustarVolumen.Checked Then
                            volumenCont = Replace(DatosFactura.Items(I).Cells(0).Text, ",", "")
                        Else
                            volumenCont = montoArticulo / precioArticulo
                        End If

                        ' Price and amount have their commas removed before being placed into the
                        ' SQL text. IEPS, total IEPS and IVA go in as the grid shows them.
                        StrQuery = "Insert Into TArticulosFactura (NumFactura, NumSerie, Volumen, Descripcion, Precio, Monto, IEPS, TotalIEPS, TotalIVA) Values " _
                                    & "(" & CNumFactura.Text & ", " & CNumSerie.Text & "," & volumenCont.ToString & ",'" & DatosFactura.Items(I).Cells(1).Text & "'," _
         & DatosFactura.Items(I).Cells(2).Text.Replace(",", "") & "," & DatosFactura.Items(I).Cells(3).Text.Replace(",", "") & ", " & DatosFactura.Items(I).Cells(6).Text & ", " & DatosFactura.Items(I).Cells(7).Text & ", " & DatosFactura.Items(I).Cells(8).Text & ")"
                        ' Adds text of the form "<volume> Litros de <description> (<price>)" to
                        ' the concept.
                        StrConcepto = StrConcepto & DatosFactura.Items(I).Cells(0).Text & " Litros de " & Trim(DatosFactura.Items(I).Cells(1).Text) & " (" & DatosFactura.Items(I).Cells(2).Text & ") "
                    End If
                    Comando.CommandText = StrQuery
                    Comando.ExecuteNonQuery()
                End If
                TotalFactura = TotalFactura + CDbl(DatosFactura.Items(I).Cells(3).Text)
            Next
        Catch
            Transaccion.Rollback()
            Response.Redirect(Application("PaginaError") + "?back=-1&err=131&error=" + Codificar.QuitarCambioDeLinea(Err.Description, StrQuery))
        End Try

        'Update
        Try
            ' Marks the real TMovs rows, not the copy, using the same type 3 filters as the grid,
            ' so the movements that were shown become tied to this invoice number and series.
            StrQuery = "Set DateFormat dmy Update TMovs Set NumFactura = " & CNumFactura.Text & ", NumSerie = " & CNumSerie.Text & _
                 "WHERE 	TMovs.TipoMov = 3 AND TMovs.NumEmpresa = @NumEmpresa AND TMovs.NumFactura = 0 AND TMovs.Producto in (" & ProductosSql.Text & ")" _
       & " AND TMovs.NumDepto in (" & DeptosSql.Text & ") AND TMovs.NumEs in (" & EstacionesSQL.Text & ")" _
                 & " AND TMovs.FechaFact Between @FechaInicial AND @FechaFinal "
            Comando.CommandText = StrQuery
            Comando.ExecuteNonQuery()
        Catch
            Transaccion.Rollback()
            Response.Redirect(Application("PaginaError") + "?back=-1&err=404&error=" + Err.Description + "&sql=" + StrQuery)
        End Try

        If ChkCargosAbonos.Checked Then
            'Abonos y Descargos
            Try
                ' Charges and credits (types 0 and 1) in the range are stamped without any
                ' product, department or station filter, which matches how the Cargos row was
                ' summed.
                StrQuery = "Set DateFormat dmy Update TMovs Set NumFactura = " & CNumFactura.Text & ", NumSerie = " & CNumSerie.Text _
                & " WHERE TipoMov in (0,1) AND NumEmpresa = @NumEmpresa AND NumFactura = 0 And FechaFact Between @FechaInicial AND @FechaFinal"
                Comando.CommandText = StrQuery
                Comando.ExecuteNonQuery()
            Catch
                Transaccion.Rollback()
                Response.Redirect(Application("PaginaError") + "?back=-1&err=404&error=" + Err.Description + "&sql=" + StrQuery)
            End Try
        End If
        If ChkComentarios.Checked = True Then
            ' In comment mode, the additional-information text becomes the concept and the field
            ' is cleared, so FacturaCredito receives empty additional information.
            StrConcepto = CInfoAdicional.Text
            CInfoAdicional.Text = ""
            Try
                ' The single comment line carries the whole total and IVA of total / (1 + rate) *
                ' rate. With IVA not broken out, the rate is 0, so its IVA is 0.
                StrQuery = "Insert Into TArticulosFactura (NumFactura, NumSerie, Descripcion, Monto, TotalIVA) Values (" & CNumFactura.Text & ", " & CNumSerie.Text & ",@Comentario," & TotalFactura.ToString() & ", " & (TotalFactura / (1.0 + CDbl(CIVA.Text) / 100.0) * (CDbl(CIVA.Text) / 100.0)).ToString & ")"
                Comando.CommandText = StrQuery
                Comando.Parameters.AddWithValue("@Comentario", StrConcepto)
                Comando.ExecuteNonQuery()
            Catch
                Transaccion.Rollback()
                Response.Redirect(Application("PaginaError") + "?back=-1&err=131&ref=Comentarios es el Concepto de la Factura&error=" + Err.Description + "&sql=" + StrQuery)
            End Try
        End If


        'FACTURAR EMPRESA
        Try
            ' Invoice header data goes to the FacturaCredito procedure. When the account field is
            ' visible and has at least 4 characters, an update in the same batch also stores the
            ' account on the TFacturas row.
            StrQuery = "Set DateFormat dmy Exec FacturaCredito @NumEmpresa," & CNumUsuario.Text & ",@FechaEmision," & CNumSerie.Text & "," & CNumFactura.Text & "," & TotalFactura.ToString() & ",@Monto,@Concepto," & CTipoPago.SelectedItem.Value & ",@InfoAdicional, @FechaFinal"
            If Me.txtNumCtaPago.Visible = True And Me.txtNumCtaPago.Text.Trim.Length >= 4 Then
                StrQuery = StrQuery & " Update TFacturas Set NumCtaPago = @NumCtaPago Where NumFactura = " & CNumFactura.Text & " and NumSerie = " & CNumSerie.Text
            End If
            Comando.Parameters.AddWithValue("@Monto", CMonto.Text)
            Comando.Parameters.AddWithValue("@Concepto", Left(StrConcepto, 255))
            Comando.Parameters.AddWithValue("@InfoAdicional", Left(CInfoAdicional.Text, 255))
            Comando.CommandText = StrQuery
            Comando.ExecuteNonQuery()
        Catch
            Transaccion.Rollback()
            Response.Redirect(Application("PaginaError") + "?back=-1&err=122&error=" + Err.Description + "&sql=" + StrQuery)
        End Try


        'Si la factura no desglosará el IVA, se modificará el valor del IVA a 0 en la factura
        If Not Me.chkDesglosarIVA.Checked Then
            StrQuery = "Update TFacturas Set IVA = 0 where NumFactura = " & CNumFactura.Text & " and NumSerie = " & CNumSerie.Text
            Comando.CommandText = StrQuery
            Comando.ExecuteNonQuery()
        End If

        'FIN
        Try
            ' Nothing becomes permanent before this commit: default update, lines, movement
            ' stamps, the procedure and the IVA reset.
            Transaccion.Commit()
        Catch
            Transaccion.Rollback()
            Response.Redirect(Application("PaginaError") + "?back=-1&err=502&error=" + Err.Description + "&sql=" + StrQuery)
        End Try
        'FIN PRIMERA PARTE

        Dim CarpetaEnFE_PDF As String = ""
        Dim NombreArchivoFacturaElectronica As String = ""
        Dim indicadorTipoArchivo As String = ""

        ' The folder name is the emission year followed by the month padded to two digits, so
        ' March gives the year digits followed by "03".
        CarpetaEnFE_PDF = String.Format("{0}{1}", CDate(CFechaEmision.Value).Year.ToString, CDate(CFechaEmision.Value).Month.ToString.PadLeft(2, "0"c))

        CBBImpresion = controlFacturacionElectronica.DameValor

        Dim rep As Boolean

        ' Only a control value of 2 sets the rep flag passed to ImprimirFactura. A value of 3
        ' later clears the file indicator.
        If CBBImpresion = 2 Then
            rep = True
        Else
            rep = False
        End If

        Respuesta = Facturas.ImprimirFactura(StrConexion, CNumFactura.Text, CNumSerie.Text, CIVA.Text, CFechaEmision.Value, True, Application("BD_FEC"), rep, True)

        Try
            ' "0" and "1" go to the error page. Otherwise, a "00" prefix makes the rest the file
            ' indicator, and a "01" prefix turns "01texto" into "MENSAJE texto". After that, a
            ' text file is written for the series under FolderFacturas.
            Select Case Respuesta
                Case "0" 'a) No encuentra el archivo de configuración del reporte
                    Response.Redirect(Application("PaginaError") + "?back=-1&err=0&ref=Base Datos: " + Application("BD") + ", Servidor: " + Application("Servidor") + "&error=" + Err.Description)
                Case "1" 'b) general, no crea el archivo final
                    Response.Redirect(Application("PaginaError") + "?back=-1&err=911&ref=en el select case&error=" + Err.Description + "&sql=" + StrQuery)
                Case Else 'c) Cuando todo marcha bien, crea el archivo final
                    If Left(Respuesta, 2) = "00" Then
                        indicadorTipoArchivo = Right(Respuesta, Respuesta.Length - 2)
                    End If
                    If Left(Respuesta, 2) = "01" Or Left(Respuesta, 7) = "MENSAJE" Then
                        indicadorTipoArchivo = "MENSAJE " & Right(Respuesta, Respuesta.Length - 2)
                    End If
                    ' The file name is "F" plus the trimmed series description plus ".txt", mapped
                    ' to a physical path on the server.
                    ArchivoBBImpresion = Server.MapPath(Application("FolderFacturas") + "F" + Trim(CDescripcionSerie.Text) & ".txt")
                    Facturas.GenerarArchivoFactura(ArchivoBBImpresion, Trim(CDescripcionSerie.Text), Respuesta, Request.ServerVariables("REMOTE_ADDR"))
            End Select
        Catch
        End Try

        Conexion.Close()
        ' A control value of 3 sends the list page no file name.
        If CBBImpresion = 3 Then
            indicadorTipoArchivo = ""
        End If
        ' Returns to the company list with the PDF folder, the file indicator and both
        ' identifiers.
        Response.Redirect("/centro/facturacion/listar_empresas_factura.aspx?CarpetaEnFE_PDF=" & CarpetaEnFE_PDF & "&NombreArchivoFacturaElectronica=" & indicadorTipoArchivo & "&opcion=3" & "&idenvalidar=" & idenvalidar.Value & "&adaptador=" & adaptador.Value)
    End Sub

    Private Sub chkEstaciones_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkEstaciones.CheckedChanged
        ' Flips the panel relative to its current state and hides the preview, so a preview built
        ' with other filters cannot be invoiced.
        PanelEstaciones.Visible = Not PanelEstaciones.Visible
        PanelFactura.Visible = False
    End Sub

    Private Sub ChkDeptos_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChkDeptos.CheckedChanged
        PanelDeptos.Visible = Not PanelDeptos.Visible
        PanelFactura.Visible = False
    End Sub

    Private Sub ChkProductos_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChkProductos.CheckedChanged
        PanelProductos.Visible = Not PanelProductos.Visible
        PanelFactura.Visible = False
    End Sub

    Private Sub ChkCargosAbonos_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChkCargosAbonos.CheckedChanged
        ' Turning charges on or off changes what the preview must contain, so the old one is
        ' hidden.
        PanelFactura.Visible = False
    End Sub

    ''' <summary>
    ''' Clearing NumSerie1 makes the series check in Page_Load send the user to selection again
    ''' after the return, which uses the address stored in Regresar.
    ''' </summary>
    Private Sub BtnCambiarSerie_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnCambiarSerie.Click
        'Regresar a esta pagina
        Session("NumSerie1") = ""
        Session("NumSerie2") = ""
        Session("Regresar") = "/centro/facturacion/factura_credito/factura_credito.aspx?opcion=3&NumEmpresa=" & Request("NumEmpresa")
        Response.Redirect("/centro/facturacion/selecciona_serie.aspx")
    End Sub

    Private Sub BtnOcultar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnOcultar.Click
        ' Clicked from the script that BtnAceptar_Click attaches to the emission date field.
        PanelFactura.Visible = False
    End Sub

    Protected Sub chkDesglosarIVA_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles chkDesglosarIVA.CheckedChanged
        ' Rebuilds the grid from its own cells with IVA either broken out or set to zero, then
        ' sums the amount and IVA columns again. A cell that fails to parse is skipped, and the
        ' labels still update.
        DatosFactura.DataSource = CreateDataSourceIVA()
        DatosFactura.DataBind()
        Dim Fila As Integer
        Dim Total As Double
        Dim MontoIVA As Double
        For Fila = 0 To (DatosFactura.Items.Count - 1)
            Try
                Total = Total + CDbl(DatosFactura.Items(Fila).Cells(3).Text)
                MontoIVA = MontoIVA + CDbl(DatosFactura.Items(Fila).Cells(8).Text)
            Catch
            Finally
                LSubtotal.Text = FormatCurrency(Total - MontoIVA, , , , )
                LTotal.Text = FormatCurrency(Total, , , , )
                LIVA.Text = FormatCurrency(MontoIVA, , , , )
            End Try
        Next
    End Sub

    ''' <summary>
    ''' Copies every grid cell as text into a nine-column table. When IVA is broken out, total IEPS
    ''' becomes volume times IEPS (100 × 0.5 = 50) and IVA becomes (amount − total IEPS) / (1 +
    ''' rate) * rate, so 1210 at 16 gives 160. Otherwise, both are "0".
    ''' </summary>
    Public Function CreateDataSourceIVA() As ICollection
        LTotal.Text = "0"

        Dim dt As DataTable = New DataTable
        Dim dr As DataRow

        'Define the columns of the table by using a DataColumn
        dt.Columns.Add(New DataColumn("Volumen", GetType(System.String)))
        dt.Columns.Add(New DataColumn("Descripcion", GetType(System.String)))
        dt.Columns.Add(New DataColumn("Precio", GetType(System.String)))
        dt.Columns.Add(New DataColumn("Importe", GetType(System.String)))
        dt.Columns.Add(New DataColumn("PrecioDesglosado", GetType(System.String)))
        dt.Columns.Add(New DataColumn("ImporteDesglosado", GetType(System.String)))
        dt.Columns.Add(New DataColumn("IEPS", GetType(System.String)))
        dt.Columns.Add(New DataColumn("TotalIEPS", GetType(System.String)))
        dt.Columns.Add(New DataColumn("TotalIVA", GetType(System.String)))

        Dim I As Integer
        ' LTotal collects the amount column here, but chkDesglosarIVA_CheckedChanged overwrites it
        ' with its own totals.
        For I = 0 To (DatosFactura.Items.Count - 1)
            'Agregar valores al DataTable de Interfaz
            dr = dt.NewRow()
            dr(0) = DatosFactura.Items(I).Cells(0).Text
            dr(1) = DatosFactura.Items(I).Cells(1).Text
            dr(2) = DatosFactura.Items(I).Cells(2).Text
            dr(3) = DatosFactura.Items(I).Cells(3).Text
            dr(4) = DatosFactura.Items(I).Cells(4).Text
            dr(5) = DatosFactura.Items(I).Cells(5).Text
            dr(6) = DatosFactura.Items(I).Cells(6).Text
            dr(7) = DatosFactura.Items(I).Cells(7).Text
            dr(8) = DatosFactura.Items(I).Cells(8).Text
            '-----------------------------------------------------------------
            'Desglosar IVA, si no se coloca la columna de IVA en cero
            If Me.chkDesglosarIVA.Checked Then
                dr(7) = dr(0) * dr(6)
                dr(8) = ((dr(3) - dr(7)) / (1.0 + CDbl(CIVA.Text) / 100.0) * (CDbl(CIVA.Text) / 100.0))
            Else
                dr(7) = "0"
                dr(8) = "0"
            End If
            '-----------------------------------------------------------------
            dt.Rows.Add(dr)
            'Calcular Suma del Total
            LTotal.Text = CDbl(LTotal.Text) + CDbl(DatosFactura.Items(I).Cells(3).Text)
        Next

        ' Returned as a DataView because the grid binds to any ICollection.
        Dim dv As DataView = New DataView(dt)
        Return dv
    End Function

    ''' <summary>
    ''' Same steps as BtnCambiarSerie_Click, for the link version of the control.
    ''' </summary>
    Protected Sub LinkCambiarSerie_Click(ByVal sender As Object, ByVal e As EventArgs) Handles LinkCambiarSerie.Click
        'Regresar a esta pagina
        Session("NumSerie1") = ""
        Session("NumSerie2") = ""
        Session("Regresar") = "/centro/facturacion/factura_credito/factura_credito.aspx?opcion=3&NumEmpresa=" & Request("NumEmpresa")
        Response.Redirect("/centro/facturacion/selecciona_serie.aspx")
    End Sub

    Protected Sub CTipoPago_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles CTipoPago.SelectedIndexChanged
        CambioTipoPago()
    End Sub

    ''' <summary>
    ''' Called on the first load and whenever the payment type changes. Only "EFECTIVO", compared
    ''' trimmed and in upper case, hides and clears the account. A hidden account skips the update
    ''' that stores the account on TFacturas in BtnRealizarFactura_Click.
    ''' </summary>
    Protected Sub CambioTipoPago()
        Dim Valor As String
        Valor = Me.CTipoPago.SelectedItem.Text.ToString.Trim.ToUpper

        If Valor = "EFECTIVO" Then
            Me.lblNumCtaPago.Visible = False
            Me.txtNumCtaPago.Visible = False
            Me.txtNumCtaPago.Text = ""
        Else
            Me.lblNumCtaPago.Visible = True
            Me.txtNumCtaPago.Visible = True
        End If
    End Sub
End Class
