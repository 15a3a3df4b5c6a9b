Imports BunnyBear

Partial Class factura_credito1
    Inherits System.Web.UI.Page

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()

    End Sub
    Private Sub Page_Init(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Init
        '
        ' CODEGEN: el Diseñador de Web Forms requiere esta llamada.
        '
        InitializeComponent()
    End Sub



    ''' <summary>
    ''' Runs on every request, postbacks included: it sets up the session identifier, makes sure a
    ''' series is chosen, checks the user's permission and reads the series. Only the first load
    ''' fills the lists, the company data, the dates and the IVA. At the end it always copies the
    ''' date fields back into the session.
    ''' </summary>
    Private Sub Page_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        '28abril2011, 9:27, CARGA EL IDENTIFICADOR
        Try
            ' The identifier must be loaded before the permission check further down, because
            ' ClassSelvoto.Permiso reads Session("idenvalidar"). If either call fails, the user
            ' goes to the error page with code 1100.
            Session("CadenaLID") = Identificador.ObtenerCadenaLID(Request.ServerVariables("REMOTE_ADDR"))
            Session("idenvalidar") = Identificador.ObtenerIdentificador(Application("Conexion"), Session("IDSession"), Session("idenvalidar"), Request("idenvalidar2"), ObtenerIDSession.Si)

            ' The hidden field carries the identifier in the form, so later redirects can pass it
            ' along as idenvalidar.
            Me.idenvalidar.Value = CType(Session("idenvalidar"), String)
        Catch
            Response.Redirect(Application("PaginaError") & "?back=-1&err=1100&error=" & Codificar.QuitarCambioDeLinea(Err.Description))
        End Try

        Dim Comando As New SqlClient.SqlCommand
        Dim Reader As SqlClient.SqlDataReader
        Dim Comando1 As SqlClient.SqlDataAdapter
        Dim Conexion As SqlClient.SqlConnection
        Dim Sql As String
        Dim Conex As String
        Dim Permiso As Integer


        Conex = Application("Conexion")

        ' With no series in the session, the page stores its own address (including NumEmpresa) in
        ' Session("Regresar") and sends the user to the series picker, which can come back here
        ' once a series is chosen.
        If Session("NumSerie1") = "" Then
            Session("Regresar") = "/centro/facturacion/factura_credito/factura_credito1.aspx?opcion=10&NumEmpresa=" + Request("NumEmpresa")
            Response.Redirect("/centro/facturacion/selecciona_serie.aspx?Opcion=77")
        End If

        ' The link for changing series appears only when Session("NumSerie2") holds the text "1".
        If Session("NumSerie2") = "1" Then
            Me.LinkCambiarSerie.Visible = True
        Else
            Me.LinkCambiarSerie.Visible = False
        End If

        ' The company number comes from the query string on every request. The company query on
        ' the first load then overwrites it with the value read from TEmpresas.
        Me.CNumEmpresa.Text = Request("NumEmpresa")

        ' This one connection serves every query in Page_Load. It is closed at the end of the
        ' method or just before each redirect for a denied or suspended user.
        Try
            Conexion = New SqlClient.SqlConnection(Conex)
            Conexion.Open()
            Comando.Connection = Conexion
        Catch
            Response.Redirect(Application("PaginaError") & "?back=-1&err=0&ref=Base Datos: " & Application("BD") & ", Servidor: " & Application("Servidor") & "&error=" & Codificar.QuitarCambioDeLinea(Err.Description))
        End Try

        Dim ClassSelvoto As New ClassSelvoto
        ' Permiso returns a status code. 0 sends the user to the database error page, -1 and 2 put
        ' four message lines in the session and redirect to selvoto.aspx, and 1 fills the user's
        ' nickname and number.
        Permiso = ClassSelvoto.Permiso(Application("Conexion"), Session("idenvalidar"), 77)
        Select Case Permiso
            Case 0
                'Error en la Base de Datos
                Response.Redirect(Application("PaginaError") & "?back=-1&err=0&ref=Base Datos: " & Application("BD") & ", Servidor: " & Application("Servidor") & "&error=" & Codificar.QuitarCambioDeLinea(Err.Description))
            Case -1
                Session("mensaje1") = "Usuario no tiene Privilegios"
                Session("mensaje2") = "Privilegio Denegado: Factura Credito"
                Session("mensaje3") = "Opcion: Facturacion Credito"
                Session("mensaje4") = ""
                Conexion.Close()
                Response.Redirect("/centro/selvoto.aspx?mensaje=1")
            Case 1
                Me.LUsuario.Text = ClassSelvoto.SobreNombre
                Me.CNumUsuario.Text = ClassSelvoto.NumUsuario
            Case 2
                Session("mensaje1") = "Usuario Suspendido"
                Session("mensaje2") = "Pongase en Contacto con"
                Session("mensaje3") = "el Administrador del Sistema"
                Session("mensaje4") = ""
                Conexion.Close()
                Response.Redirect("/centro/selvoto.aspx?mensaje=1")
        End Select

        ' Se selecciona el Numero de Serie
        Sql = "Select 	NumSerie, Descripcion, NumFacturaSerie, SerieElectronica From TSeriesFact " & _
                "Where NumSerie = @NumSerie"
        ' The series is read from the first row only. If no row exists, Read returns False, Item
        ' then throws, and the Catch sends the user back to the series picker with the return
        ' address set.
        Try
            Comando.CommandText = Sql
            Comando.Parameters.AddWithValue("@NumSerie", Session("NumSerie1"))
            Reader = Comando.ExecuteReader()
            Reader.Read()
            Me.CNumFactura.Text = Reader.Item("NumFacturaSerie")
            Me.CNumSerie.Text = Reader.Item("NumSerie")
            Me.CDescripcionSerie.Text = Reader.Item("Descripcion")
            ' The displayed invoice number joins the series description and the next number. For
            ' example, a description "A" and a number 120 give "A120".
            Me.LNumFactura.Text = Reader.Item("Descripcion") + Reader.Item("NumFacturaSerie").ToString

            ' The electronic-invoicing control is shown only when SerieElectronica equals 1. Any
            ' other value hides it.
            If Reader.Item("SerieElectronica") = 1 Then
                Me.controlFacturacionElectronica.Visible = True
            Else
                Me.controlFacturacionElectronica.Visible = False
            End If

            Reader.Close()
        Catch
            Session("Regresar") = "/centro/facturacion/factura_credito/factura_credito1.aspx?opcion=10&NumEmpresa=" + Request("NumEmpresa")
            Response.Redirect("/centro/facturacion/selecciona_serie.aspx")
        End Try

        ' Everything from here to the matching End If runs only on the first GET. On postbacks,
        ' the lists, labels and hidden fields keep their values through view state.
        If Not Page.IsPostBack Then
            Me.controlFacturacionElectronica.Cambiar(True)


            ' Only the first center row is used. If the query returns no row, the Catch sends the
            ' user to the workstation registration page.
            Sql = "Select NumCentro From TCentrosSelvoto Where NumCentro > 0 and Siglas <> 'BORRADO.'"
            Try
                Comando.CommandText = Sql
                Reader = Comando.ExecuteReader()
                Reader.Read()
                Me.CNumCentro.Text = Reader.Item("NumCentro")
                Reader.Close()
            Catch
                Response.Redirect("/centro/gasolinera/configuracion/estaciontrabajo/alta_estacion_trabajo.aspx")
            End Try


            ' Resets the guard that BtnRealizarFactura_Click checks. Only a fresh page load sets
            ' it back to "0", so a second invoice click in the same page lifetime is turned away.
            Session("Esperame") = "0"

            'Cargando los Deptos, Incluyendo el Depto 0
            Dim DsDeptos As New DataSet
            ' The departments, stations, products and payment types all fill the same DataSet,
            ' each under its own table name. One adapter is reused, and after the first query only
            ' its CommandText changes.
            Try
                Sql = "Select NumDepto, Descripcion From TDeptos Where NumEmpresa = @NumEmpresa"
                Comando1 = New SqlClient.SqlDataAdapter(Sql, Conexion)
                Comando1.SelectCommand.Parameters.AddWithValue("@NumEmpresa", Me.CNumEmpresa.Text)
                Comando1.Fill(DsDeptos, "TDeptos")

                Me.Deptos.DataTextField = "Descripcion"
                Me.Deptos.DataValueField = "NumDepto"

                Me.Deptos.DataSource = DsDeptos.Tables("TDeptos").DefaultView
                Me.Deptos.DataBind()
            Catch
                Response.Redirect(Application("PaginaError") & "?back=-1&err=165&error=" & Codificar.QuitarCambioDeLinea(Err.Description, Sql))
            End Try

            'Cargando las Estaciones 
            Try
                ' The @NumEmpresa parameter added for departments is still attached to the reused
                ' select command. The station, product and payment queries do not reference it.
                Sql = "Select NumEs, Siglas From TEstaciones Where NumEs > 0 "
                Comando1.SelectCommand.CommandText = Sql
                Comando1.Fill(DsDeptos, "TEstaciones")

                Me.Estaciones.DataTextField = "Siglas"
                Me.Estaciones.DataValueField = "NumEs"

                Me.Estaciones.DataSource = DsDeptos.Tables("TEstaciones").DefaultView
                Me.Estaciones.DataBind()
                Dim lista As System.Web.UI.WebControls.ListItem
                ' Adds a "SIN ESTACION" item with value 0 at the top of the list. This makes 0 a
                ' selectable station, and it is included when the all-stations box is checked.
                lista = New System.Web.UI.WebControls.ListItem("SIN ESTACION", 0)
                Me.Estaciones.Items.Insert(0, lista)
            Catch
                Response.Redirect(Application("PaginaError") & "?back=-1&err=-1&error=" & Codificar.QuitarCambioDeLinea(Err.Description, Sql))
            End Try


            'Cargando los Productos 
            Try
                Sql = "Select Producto, Descripcion From TProductos Where Producto > 0 "
                Comando1.SelectCommand.CommandText = Sql
                Comando1.Fill(DsDeptos, "TProductos")

                Me.Productos.DataTextField = "Descripcion"
                Me.Productos.DataValueField = "Producto"

                Me.Productos.DataSource = DsDeptos.Tables("TProductos").DefaultView
                Me.Productos.DataBind()
            Catch
                Response.Redirect(Application("PaginaError") & "?back=-1&err=56&error=" & Codificar.QuitarCambioDeLinea(Err.Description, Sql))
            End Try


            'Cargando los Tipos de Pago
            Try
                Sql = "Select * From TTPago "
                Comando1.SelectCommand.CommandText = Sql
                Comando1.Fill(DsDeptos, "TTPago")

                Me.CTipoPago.DataTextField = "Descripcion"
                Me.CTipoPago.DataValueField = "TipoPago"

                Me.CTipoPago.DataSource = DsDeptos.Tables("TTPago").DefaultView
                Me.CTipoPago.DataBind()

                ' Preselects the payment type whose value is "1". If no item has that value,
                ' FindByValue returns Nothing, IndexOf gives -1, and no item stays selected.
                Me.CTipoPago.SelectedIndex = Me.CTipoPago.Items.IndexOf(Me.CTipoPago.Items.FindByValue("1"))
            Catch
                Response.Redirect(Application("PaginaError") & "?back=-1&err=68&error=" & Codificar.QuitarCambioDeLinea(Err.Description, Sql))
            End Try

            ' Loads the default comment text into CInfoAdicional. If the query returns no row or
            ' fails, the box keeps whatever it had, because the Catch does nothing.
            Try
                Sql = "Select Comentario From TComentarios Where NumEs > 0 and NumComentario = 2 and Cancelado = 0"
                Comando.CommandText = Sql
                Reader = Comando.ExecuteReader()
                Reader.Read()
                Me.CInfoAdicional.Text = Reader.Item("Comentario")
            Catch
                'No hacerle nada
            Finally
                Reader.Close()
            End Try

            Try
                ' The query builds Direccion in SQL by joining street, neighborhood, city and the
                ' state description looked up in TEstados.
                Sql = "Select	NumEmpresa, RazonSocial, Siglas, RFC, FechaUltFact, " + _
                        "Direccion=LTrim(RTrim(Direccion))+' '+LTrim(RTrim(Colonia))+', '+Ciudad+' '+(Select Descripcion From TEstados Where Estado = TEmpresas.Estado) " + _
                        "From TEmpresas " + _
                        "Where NumEmpresa = @NumEmpresa"
                Comando.CommandText = Sql
                ' Comando still holds @NumSerie from the series query. Adding @NumEmpresa
                ' alongside it is allowed, because SQL Server ignores parameters the text does not
                ' use.
                Comando.Parameters.AddWithValue("@NumEmpresa", Me.CNumEmpresa.Text)
                Reader = Comando.ExecuteReader()
                Reader.Read()
                Me.CNumEmpresa.Text = Reader.Item("NumEmpresa")
                Me.LRazonSocial.Text = Reader.Item("RazonSocial")
                Me.LSiglas.Text = Reader.Item("Siglas")
                Me.LRFC.Text = Reader.Item("RFC")
                Me.LDireccion.Text = Reader.Item("Direccion")


                ' The emission date is taken from the session when an earlier request saved it.
                ' Otherwise it defaults to today in short-date format.
                If Session("FechaEmision") = "" Then
                    Me.CFechaEmision.Value = FormatDateTime(Now, DateFormat.ShortDate)
                Else
                    Me.CFechaEmision.Value = Session("FechaEmision")
                End If

                If Session("FactFechaFinal") = "" Then
                    Me.CFechaFinal.Value = FormatDateTime(Now, DateFormat.ShortDate)
                    Me.CHoraFinal.Text = Fechas.Hora4(FormatDateTime(Now, DateFormat.ShortTime))
                Else
                    Me.CFechaFinal.Value = FormatDateTime(Session("FactFechaFinal"), DateFormat.ShortDate)
                    Me.CHoraFinal.Text = Fechas.Hora4(FormatDateTime(Session("FactFechaFinal"), DateFormat.ShortTime))
                End If

                ' The start of the period is the company's last invoice date. This makes each new
                ' invoice pick up where the previous one ended.
                Me.CFechaInicial.Value = FormatDateTime(Reader.Item("FechaUltFact"), DateFormat.ShortDate)
                ' The start hour is stored as four digits: the first two and last two characters
                ' of the short time. For example, "09:27" becomes "0927". BtnAceptar_Click later
                ' splits it back into "09:27".
                Me.CHoraInicial.Text = Left(FormatDateTime(Reader.Item("FechaUltFact"), DateFormat.ShortTime), 2) + Right(FormatDateTime(Reader.Item("FechaUltFact"), DateFormat.ShortTime), 2)
            Catch
                Response.Redirect(Application("PaginaError") & "?back=-1&err=160&ref=" & Me.CNumEmpresa.Text & "&error=" & Codificar.QuitarCambioDeLinea(Err.Description, Sql))
            Finally
                Reader.Close()
            End Try

            ' The emission-date validators compare against a lower bound from
            ' Fechas.FechaFacturacionInicial(-1) and an upper bound of today.
            Me.REFechaEmision.ValueToCompare = Fechas.FechaFacturacionInicial(-1)
            Me.REFechaEmision2.ValueToCompare = FormatDateTime(Now, DateFormat.ShortDate)

            CFechaInicial.Attributes.Add("onkeyup", "DesabilitaRealizaFactura()")

            'De Esta Menera Selecciona el IVA Actual
            Me.CIVA.Text = Facturas.DameIVA(Conex, Me.CFechaEmision.Value)
            Me.CIVAImp.Text = Me.CIVA.Text

            If CInt(Me.CIVA.Text) < 0 Then
                Response.Redirect(Application("PaginaError") & "?back=-1&err=-1&error=" & Codificar.QuitarCambioDeLinea("No se pudo obtener el valor del IVA", ""))
            End If

        End If

        ' On every request, the entered emission date and end date/time are saved to the session.
        ' The next first load of this page then reuses them instead of today's date.
        If Not CFechaEmision.Value = "" Then
            Session("FechaEmision") = CFechaEmision.Value
        End If

        If Not CFechaFinal.Value = "" Then
            Session("FactFechaFinal") = CFechaFinal.Value + " " + Fechas.Hora5(CHoraFinal.Text)
        End If

        ' Removes the IVA box's onfocus handler on every load. BtnAceptar_Click puts it back only
        ' after it builds a preview.
        Me.CIVA.Attributes.Remove("onfocus")

        Conexion.Close()

    End Sub


    ''' <summary>
    ''' Builds the invoice preview. It copies the company's uninvoiced movements into a per-session
    ''' table, groups the type 3 movements by product and price, and can add a charges row and a
    ''' percentage row. It also fills the report link, stores the movement numbers in
    ''' Session("NumMovFacturar") and computes the totals shown below the grid.
    ''' </summary>
    Private Sub BtnAceptar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnAceptar.Click
        Dim Conex, Sql As String
        Dim Comando1 As SqlClient.SqlDataAdapter
        Dim Comando As New SqlClient.SqlCommand
        Dim Reader As SqlClient.SqlDataReader
        Dim Dataset1 As New DataSet
        Dim Conexion As SqlClient.SqlConnection
        Dim i, j As Integer
        Dim Total As Double
        ' Adding the session ID to the table name gives each session its own working copy of the
        ' movements. Concurrent previews then do not drop or overwrite each other's table.
        Dim TablaMovs As String = "TMovsEmpresa" & Session.SessionID

        Session("NumMovFacturar") = ""

        'Escribiendo el link de reporte_rapido_factura.aspx
        Conex = Application("Conexion")
        Me.LinkReporte.NavigateUrl = "reporte_rapido_factura.aspx?valores=0"
        ' The three hidden lists are rebuilt from scratch here. BtnRealizarFactura_Click later
        ' reads them, so the invoice uses the filters of the last preview, not the current list
        ' selections.
        Me.DeptosSql.Text = ""
        Me.ProductosSql.Text = ""
        Me.EstacionesSQL.Text = ""

        j = 0
        Dim TipoMovs As String = "3"

        'Comando, Reader, Conexion a la Base de Dato 
        Try
            Conexion = New SqlClient.SqlConnection(Conex)
            Conexion.Open()
            Comando.Connection = Conexion
        Catch
            Response.Redirect(Application("PaginaError") & "?back=-1&err=0&ref=Base Datos: " & Application("BD") & ", Servidor: " & Application("Servidor") & "&error=" & Codificar.QuitarCambioDeLinea(Err.Description))
        End Try

        ' Collects the chosen station values into a comma list. For example, selecting values 2
        ' and 5 gives "2,5". Checking the "all" box adds every item, including the 0 item.
        For i = 0 To Me.Estaciones.Items.Count - 1
            If Me.Estaciones.Items(i).Selected Or Me.chkEstaciones.Checked Then
                If Me.EstacionesSQL.Text = "" Then
                    Me.EstacionesSQL.Text = Me.Estaciones.Items(i).Value.ToString
                Else
                    Me.EstacionesSQL.Text = Me.EstacionesSQL.Text & "," & Me.Estaciones.Items(i).Value.ToString
                End If
            End If
        Next

        For i = 0 To Me.Deptos.Items.Count - 1
            If Me.Deptos.Items(i).Selected Or Me.ChkDeptos.Checked Then
                If Me.DeptosSql.Text = "" Then
                    Me.DeptosSql.Text = Me.Deptos.Items(i).Value.ToString
                Else
                    Me.DeptosSql.Text = Me.DeptosSql.Text & "," & Me.Deptos.Items(i).Value.ToString
                End If
            End If
        Next

        For i = 0 To Me.Productos.Items.Count - 1
            If Me.Productos.Items(i).Selected Or Me.ChkProductos.Checked Then
                If Me.ProductosSql.Text = "" Then
                    Me.ProductosSql.Text = Me.Productos.Items(i).Value.ToString
                Else
                    Me.ProductosSql.Text = Me.ProductosSql.Text & "," & Me.Productos.Items(i).Value.ToString
                End If
            End If
        Next

        Comando.Parameters.AddWithValue("@NumEmpresa", Me.CNumEmpresa.Text)
        ' The four-digit hour text is split into "HH:MM" and appended to the date. For example,
        ' "0927" becomes "09:27".
        Comando.Parameters.AddWithValue("@FechaInicial", Me.CFechaInicial.Value + " " + Left(Me.CHoraInicial.Text, 2) + ":" + Right(Me.CHoraInicial.Text, 2))
        Comando.Parameters.AddWithValue("@FechaFinal", Me.CFechaFinal.Value + " " + Left(Me.CHoraFinal.Text, 2) + ":" + Right(Me.CHoraFinal.Text, 2))
        Comando.Parameters.AddWithValue("@IVA", Me.CIVA.Text)
        ' Each list becomes numbered parameters such as @Producto0,@Producto1. An empty list
        ' becomes NULL, and "in (NULL)" matches no row.
        Dim ListaProductos As String = ParametrosLista(Comando, "Producto", Me.ProductosSql.Text)
        Dim ListaDeptos As String = ParametrosLista(Comando, "Depto", Me.DeptosSql.Text)
        Dim ListaEstaciones As String = ParametrosLista(Comando, "Es", Me.EstacionesSQL.Text)

        Try
            'Crear la Tabla Temporal
            Sql = "if exists (select * from dbo.sysobjects where id = object_id(N'[dbo].[" + TablaMovs + "]') and OBJECTPROPERTY(id, N'IsUserTable') = 1) drop table [dbo].[" + TablaMovs + "] " + _
                    "Select * into dbo." + TablaMovs + " From TMovs Where NumEmpresa = @NumEmpresa and NumFactura = 0"
            Comando.CommandText = Sql
            Comando.ExecuteNonQuery()
        Catch
            Conexion.Close()
            Response.Redirect(Application("PaginaError") & "?back=-1&err=-1&ref=&error=" & Codificar.QuitarCambioDeLinea(Err.Description))
        End Try


        'Este Chunche Se genera solo para Clientes Extraordinarios, Que hasta que me avisaran que estaba mal y seria cobrado de menos
        'el IVA POr Cargos
        If Me.ChkCargosAbonos.Checked Then
            ' When charges and payments are included, one "Cargos" row is built from the net
            ' amount: type 1 movements minus type 0 movements in the period. Its ex-IVA part is
            ' divided by 1 + IVA/100. For example, with IVA 16, a net of 1160 gives 1000. The row
            ' is kept only if that value is not zero.
            Try
                Me.LinkReporte.NavigateUrl = Me.LinkReporte.NavigateUrl & "&CargosAbonos=1"

                ' The IVA text is parsed with the invariant culture, so the decimal point is
                ' always a period whatever the server culture.
                Comando.Parameters.AddWithValue("@DivisorIVA", 1D + Decimal.Parse(Me.CIVA.Text, System.Globalization.CultureInfo.InvariantCulture) / 100D)
                Sql = "Set DateFormat dmy " + _
                    "Select Volumen=' ', IEPS = 0.00000, TotalIVA = 0.00000, TotalIEPS = 0.00000, Descripcion='Cargos', Precio=' ', PrecioDesglosado=' ', " + _
                    "Importe=(isnull((  Select Sum(Monto) From " + TablaMovs + " " + _
                    "WHERE TipoMov = 1 " + _
                    "AND NumEmpresa = @NumEmpresa AND NumFactura = 0 And NumEs > 0 AND FechaFact Between @FechaInicial AND @FechaFinal),0) -isnull(" + _
                    "(   Select Sum(Monto) From " + TablaMovs + " " + _
                    "WHERE TipoMov = 0 " + _
                    "AND NumEmpresa = @NumEmpresa AND NumFactura = 0 AND NumEs > 0 AND FechaFact Between @FechaInicial AND @FechaFinal),0)), " + _
                    "ImporteDesglosado=(isnull((  Select Sum(Monto) From " + TablaMovs + " " + _
                    "WHERE TipoMov = 1 AND NumEmpresa = @NumEmpresa AND NumFactura = 0 And NumEs > 0 AND FechaFact Between @FechaInicial AND @FechaFinal),0) -isnull(" + _
                    "(   Select Sum(Monto) From " + TablaMovs + " " + _
                    "WHERE TipoMov = 0 AND NumEmpresa = @NumEmpresa AND NumFactura = 0 AND NumEs > 0 AND FechaFact Between @FechaInicial AND @FechaFinal),0))/@DivisorIVA into #Temporal " + _
                    "Select * From #Temporal Where ImporteDesglosado <> 0"
                Comando.CommandText = Sql
                Comando1 = New SqlClient.SqlDataAdapter(Comando)
                Comando1.Fill(Dataset1, "TMovimientos")
                Me.DatosFactura.DataSource = Dataset1.Tables("TMovimientos").DefaultView
                Me.DatosFactura.DataBind()
            Catch
                Conexion.Close()
                Response.Redirect(Application("PaginaError") & "?back=-1&err=-1&error=" & Codificar.QuitarCambioDeLinea(Err.Description, Sql))
            End Try

            ' From here on, the count and the movement list also include types 0 and 1, matching
            ' the charges already shown.
            TipoMovs = "0, 1, 3"
        End If

        Try
            ' The first statement groups type 3 movements that match the chosen products,
            ' departments and stations by product, price and IEPS into #FC. It computes ex-IVA
            ' prices and amounts, IEPS and IVA through the database functions.
            Sql = "Set DateFormat dmy SELECT 	 Volumen = SUM(TMovsEmpresa.Volumen), " + _
                "Descripcion = TProductos.Descripcion, " + _
                "Precio = Round(TMovsEmpresa.Precio,2), " + _
                "IEPS = TMovsEmpresa.IEPS, " + _
                "PrecioDesglosado = Round(dbo.MontoSinIVAConIEPS1(TMovsEmpresa.Precio, 1, TMovsEmpresa.IEPS, @IVA), 2), " + _
                "Importe = SUM(TMovsEmpresa.Monto)," + _
                "ImporteDesglosado = Round(dbo.MontoSinIVAConIEPS1(Sum(TMovsEmpresa.Monto), Sum(TMovsEmpresa.Volumen), TMovsEmpresa.IEPS, @IVA), 2), " + _
                "TotalIEPS = SUM(TMovsEmpresa.Volumen) * TMovsEmpresa.IEPS, " + _
                "TotalIVA  = dbo.MontoIVA1(Sum(TMovsEmpresa.Monto), SUM(TMovsEmpresa.Volumen), TMovsEmpresa.IEPS, @IVA) " + _
            " into #FC " + _
                " FROM " + TablaMovs + " TMovsEmpresa INNER JOIN TProductos ON TMovsEmpresa.Producto = TProductos.Producto WHERE 	TMovsEmpresa.TipoMov = 3 AND TMovsEmpresa.NumEmpresa = @NumEmpresa AND TMovsEmpresa.NumFactura = 0 AND TProductos.Producto > 0 AND TProductos.Producto in (" & ListaProductos & ") AND TMovsEmpresa.NumDepto in (" & ListaDeptos & ") AND TMovsEmpresa.NumEs in (" & ListaEstaciones & ") AND TMovsEmpresa.NumEs > 0 AND TMovsEmpresa.FechaFact Between @FechaInicial AND @FechaFinal GROUP BY TProductos.Producto, TMovsEmpresa.Precio, TMovsEmpresa.IEPS, TProductos.Descripcion Order By TProductos.Descripcion "

            ' The second statement regroups #FC by description, price, ex-IVA price and IEPS. This
            ' merges rows that differ only by product number into one invoice line.
            Sql = Sql + "SELECT 	Descripcion, Precio, IEPS, TotalIEPS = Sum(TotalIEPS), TotalIVA = Sum(TotalIVA), PrecioDesglosado, " + _
                "Volumen = SUM(Volumen), " + _
                "Importe = SUM(Importe), " + _
                "ImporteDesglosado = SUM(ImporteDesglosado) " + _
            "FROM #FC Group By Descripcion, Precio, PrecioDesglosado, IEPS"

            ' The report link carries the same period, lists and company, so the quick report
            ' shows exactly the data of this preview.
            Me.LinkReporte.NavigateUrl = Me.LinkReporte.NavigateUrl & "&FechaInicial=" & Me.CFechaInicial.Value & " " & Left(Me.CHoraInicial.Text, 2) & ":" & Right(Me.CHoraInicial.Text, 2) & "&FechaFinal=" & Me.CFechaFinal.Value & " " & Left(Me.CHoraFinal.Text, 2) & ":" & Right(Me.CHoraFinal.Text, 2) & "&ProductosSql=" & Me.ProductosSql.Text & "&DeptosSql=" & Me.DeptosSql.Text & "&EstacionesSql=" & Me.EstacionesSQL.Text & "&NumEmpresa=" & Me.CNumEmpresa.Text

            Comando.CommandText = Sql
            Comando1 = New SqlClient.SqlDataAdapter(Comando)

            ' Filling the existing "TMovimientos" table appends the grouped rows after the
            ' "Cargos" row when that row was loaded above.
            Comando1.Fill(Dataset1, "TMovimientos")
            Me.DatosFactura.DataSource = Dataset1.Tables("TMovimientos").DefaultView
            Me.DatosFactura.DataBind()


            'En las Columnas, Ya que Son en otras Palabras un Arreglo (Empeza de Ceros hasta N-1)
            For i = 0 To Me.DatosFactura.Items.Count - 1
                ' The grid cells are read by position. In the "Cargos" row, cell 8 receives the
                ' IVA contained in cell 3, computed as amount/(1+r)·r. For example, 1160 at 16
                ' gives 160.
                If Me.DatosFactura.Items(i).Cells(1).Text = "Cargos" Then
                    Me.DatosFactura.Items(i).Cells(8).Text = CDbl(Me.DatosFactura.Items(i).Cells(3).Text) / (1 + (CDbl(Me.CIVA.Text) / 100)) * (CDbl(Me.CIVA.Text) / 100)
                End If
                ' Total sums cell 5 minus cell 7 over all rows. It is the base for the optional
                ' percentage row added next.
                Total = Total + CDbl(Me.DatosFactura.Items(i).Cells(5).Text) - CDbl(Me.DatosFactura.Items(i).Cells(7).Text)
            Next i
        Catch
            Conexion.Close()
            Response.Redirect(Application("PaginaError") & "?back=-1&err=-1&ref=" & Me.CNumEmpresa.Text & "&error=" & Codificar.QuitarCambioDeLinea(Err.Description, Sql))
        End Try

        If Me.ChkIncluirCargo1.Checked Then
            ' The extra "-" row takes its percentage from the Precio of the product with Codigo
            ' 'IVA1'. For example, a Total of 10000 with Precio 1 gives 100 in both Importe and
            ' TotalIVA. If no such product exists, no row is added.
            Sql = "SELECT 	Descripcion = '-', Precio=0, IEPS=0, TotalIEPS=0, TotalIVA=" & Total.ToString & "*(Precio/100), PrecioDesglosado=0, Volumen = 0, Importe = " & Total.ToString & "*(Precio/100), ImporteDesglosado = 0 FROM TProductos Where Codigo = 'IVA1'"

            Comando1 = New SqlClient.SqlDataAdapter(Sql, Conexion)

            Comando1.Fill(Dataset1, "TMovimientos")
            Me.DatosFactura.DataSource = Dataset1.Tables("TMovimientos").DefaultView
            Me.DatosFactura.DataBind()
        End If


        Try
            ' Counts the movements that will be invoiced. The lists start with 0, so movements
            ' whose product, department or station is 0 also match, unlike in the grouped query.
            Sql = "Set DateFormat dmy " + _
                "Select Count(*) as Cuantos From " + TablaMovs + " " + _
                "WHERE TipoMov in (" + TipoMovs + ") " + _
                "AND NumEmpresa = @NumEmpresa AND NumFactura = 0 AND NumEs > 0 AND Producto in (0," & ListaProductos & ") AND NumDepto in (0," & ListaDeptos & ") AND NumEs in (0," & ListaEstaciones & ") AND FechaFact Between @FechaInicial AND @FechaFinal"
            Comando.CommandText = Sql
            Reader = Comando.ExecuteReader()
            Reader.Read()
            j = CInt(Reader.Item("Cuantos"))
            Reader.Close()

            ' Collects the matching movement numbers into Session("NumMovFacturar") as a comma
            ' list, for example "15,16,20". The value was cleared at the start, so it holds only
            ' this preview's movements.
            Sql = "Set DateFormat dmy " + _
                "Select NumMov From " + TablaMovs + " " + _
                "Where TipoMov in (" + TipoMovs + ") " + _
                "AND NumEmpresa = @NumEmpresa AND NumFactura = 0 AND NumEs > 0 AND Producto in (0," & ListaProductos & ") AND NumDepto in (0," & ListaDeptos & ") AND NumEs in (0," & ListaEstaciones & ") AND FechaFact Between @FechaInicial AND @FechaFinal"

            Comando.CommandText = Sql
            Reader = Comando.ExecuteReader()
            While Reader.Read
                If Session("NumMovFacturar") <> "" Then
                    Session("NumMovFacturar") = Session("NumMovFacturar") + ","
                End If
                Session("NumMovFacturar") = Session("NumMovFacturar") + Reader.Item("NumMov").ToString
            End While
            Reader.Close()
            ' The working table is dropped once the numbers are read. Every query that needs it
            ' must therefore run before this point.
            Comando.CommandText = "drop table [dbo].[" + TablaMovs + "]"
            Comando.ExecuteNonQuery()

        Catch
            Conexion.Close()
            Response.Redirect(Application("PaginaError") & "?back=-1&err=-1&error=" & Codificar.QuitarCambioDeLinea(Err.Description, Sql))
        End Try

        ' An empty grid hides the invoice panel and shows an alert. Otherwise the totals are
        ' summed row by row from cells 3 and 8.
        If Me.DatosFactura.Items.Count = 0 Then
            Mensaje.alert("No se Encontro Ningun Movimiento con estas Fechas   3")
            Me.PanelFactura.Visible = False
        Else
            Dim TotalMonto, TotalIVA2 As Double
            For i = 0 To Me.DatosFactura.Items.Count - 1
                Try
                    TotalMonto = TotalMonto + CDbl(Me.DatosFactura.Items(i).Cells(3).Text)
                    TotalIVA2 = TotalIVA2 + CDbl(Me.DatosFactura.Items(i).Cells(8).Text)
                Catch
                    Mensaje.alert("No se Encontro Ningun Movimiento con estas Fechas   2")
                    Me.PanelFactura.Visible = False
                    GoTo CerrarConexion
                Finally
                    ' The subtotal is the total minus the IVA. For example, 1160 − 160 gives 1000.
                    Me.LSubtotal.Text = FormatCurrency(TotalMonto - TotalIVA2)
                    Me.LTotal.Text = FormatCurrency(TotalMonto)
                    Me.LIVA.Text = FormatCurrency(TotalIVA2)
                End Try
                Try
                    Me.DatosFactura.Items(i).Cells(0).Text = FormatNumber(Me.DatosFactura.Items(i).Cells(0).Text, 2)
                    Me.DatosFactura.Items(i).Cells(4).Text = FormatCurrency(Me.DatosFactura.Items(i).Cells(4).Text)
                Catch
                    'No hacerle nada para evitar que haya otro error
                End Try
            Next i
            ' A negative total only raises a warning. The panel is still shown.
            If TotalMonto < 0 Then
                Mensaje.alert("La Cantidad a Facturar debe ser mayor que CERO")
            End If
            Me.PanelFactura.Visible = True
        End If

CerrarConexion:
        'Se Cierra la Conexion
        Conexion.Close()
        ' Focusing the IVA box now triggers BtnOcultar, which hides the preview. This forces a new
        ' preview after the rate is changed.
        Me.CIVA.Attributes.Add("onfocus", "document.forma.BtnOcultar.click();")
    End Sub

    Private Sub BtnCancelar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnCancelar.Click
        ' Cancel returns to the company list, carrying the current option and the identifier.
        Response.Redirect("/centro/facturacion/listar_empresas_factura.aspx?opcion=" & Request("opcion") & "&idenvalidar=" & Me.idenvalidar.Value)
    End Sub

    ''' <summary>
    ''' Records the invoice inside one named transaction. It adds invoice articles from the preview
    ''' grid, marks the matching movements as invoiced, runs the FacturaCredito procedure and sets
    ''' the type and IVA of the new TFacturas row. After the commit it generates the printable or
    ''' electronic file and redirects to the company list.
    ''' </summary>
    Private Sub BtnRealizarFactura_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnRealizarFactura.Click
        Dim ConexionDos As SqlClient.SqlConnection
        Dim ComandoDos As New SqlClient.SqlCommand
        Dim Sql As String
        Dim ConexDos As String
        Dim TotalMonto As Double
        Dim TransDos As SqlClient.SqlTransaction
        Dim Dir1, Dir2 As String
        Dim i As Integer


        ' Session("Esperame") is "1" while an invoice from this page is in progress or done. A
        ' repeated click goes back to the list instead of invoicing the same movements twice, and
        ' only a fresh Page_Load resets it.
        If Session("Esperame") = "1" Then
            Response.Redirect("/centro/facturacion/listar_empresas_factura.aspx?opcion=10&idenvalidar=" & Me.idenvalidar.Value)
        End If
        Session("Esperame") = "1"

        Dim Serie As Integer
        Dim AcordeOrigenElectronico As Boolean
        Dim CarpetaEnFE_PDF As String
        Dim NombreArchivoFacturaElectronica As String

        ConexDos = Application("Conexion")


        ' Detalle starts with the period text, and each processed row appends to it. It later
        ' becomes the description sent to FacturaCredito, cut to 255 characters.
        Dim Detalle As String = New String("Factura de Ventas Credito Periodo: " + Me.CFechaInicial.Value + " " + Left(Me.CHoraInicial.Text, 2) + ":" + Right(Me.CHoraInicial.Text, 2) + " a " + Me.CFechaFinal.Value + " " + Left(Me.CHoraFinal.Text, 2) + ":" + Right(Me.CHoraFinal.Text, 2) + " ")
        'Revisar que Los Montos sean mayores a Cero Para Realizar la Factura

        If FormatNumber(Me.LTotal.Text, 2) < "0" Then
            Mensaje.alert("No se puede Facturar la Cantidad:" + Me.LTotal.Text)
            Exit Sub
        End If

        'Cargando los Datos de Conexion a la DataBase Controlada por la Conexion
        '****************************************************************************************************************************
        Try
            ConexionDos = New SqlClient.SqlConnection(ConexDos)
            ConexionDos.Open()
            ' The transaction is named so each Catch can roll back by that name. Every statement
            ' below runs through ComandoDos inside this transaction.
            TransDos = ConexionDos.BeginTransaction(IsolationLevel.ReadCommitted, "FacturaCredito")

            ComandoDos.Connection = ConexionDos
            ComandoDos.Transaction = TransDos
        Catch
            Response.Redirect(Application("PaginaError") & "?back=-1&err=0&ref=Base Datos: " & Application("BD") & ", Servidor: " & Application("Servidor") & "&error=" & Codificar.QuitarCambioDeLinea(Err.Description))
        End Try

        'REGISTRAR LOS MOVIMIENTOS QUE SE ESTAN FACTURANDO
        '********************************************************************************************************************

        If Me.CMonto.Text = "" Then
            ' An empty amount box is sent as "0", so @Monto always has a value for the procedure.
            Me.CMonto.Text = "0"
        End If

        ' These parameters stay on ComandoDos for every statement up to the Parameters.Clear
        ' before the procedure call.
        ComandoDos.Parameters.AddWithValue("@NumEmpresa", Me.CNumEmpresa.Text)
        ComandoDos.Parameters.AddWithValue("@NumFactura", Me.CNumFactura.Text)
        ComandoDos.Parameters.AddWithValue("@NumSerie", Me.CNumSerie.Text)
        ComandoDos.Parameters.AddWithValue("@NumUsuario", Me.CNumUsuario.Text)
        ComandoDos.Parameters.AddWithValue("@FechaInicial", Me.CFechaInicial.Value + " " + Left(Me.CHoraInicial.Text, 2) + ":" + Right(Me.CHoraInicial.Text, 2))
        ComandoDos.Parameters.AddWithValue("@FechaFinal", Me.CFechaFinal.Value + " " + Left(Me.CHoraFinal.Text, 2) + ":" + Right(Me.CHoraFinal.Text, 2))
        ComandoDos.Parameters.AddWithValue("@ConceptoCargo", "CARGO 1% DE FACT. " & Me.CNumFactura.Text)
        Dim ListaProductos As String = ParametrosLista(ComandoDos, "Producto", Me.ProductosSql.Text)
        Dim ListaDeptos As String = ParametrosLista(ComandoDos, "Depto", Me.DeptosSql.Text)
        Dim ListaEstaciones As String = ParametrosLista(ComandoDos, "Es", Me.EstacionesSQL.Text)

        'Se Inicia la Factura 
        Try
            'Para cada uno de los Conceptos se Genera un Articulo
            'Es Posible Mandar 0 por falta de informacion u otra cosa, por lo tanto, el Registro 
            'No se Incluira en el TArticulosFactura, dado que Importaries un Cero
            For i = 0 To Me.DatosFactura.Items.Count - 1
                'Si no Incluir Comentarios hasta Luego
                If Me.ChkComentarios.Checked = False Then
                    'Cuando es el Registro de Cargos
                    If Me.DatosFactura.Items(i).Cells(1).Text = "Cargos" Then
                        ' The charges row becomes an article with description, amount and IVA
                        ' only. Its parameter names include the row index, so rows do not clash on
                        ' the shared command.
                        Sql = "Insert Into TArticulosFactura (NumFactura, NumSerie, Descripcion, Monto, TotalIVA) " + _
                                "Values (@NumFactura, @NumSerie," & ParametroArticulo(ComandoDos, "Descripcion", i, Me.DatosFactura.Items(i).Cells(1).Text) & "," & ParametroArticulo(ComandoDos, "Monto", i, CDec(Me.DatosFactura.Items(i).Cells(3).Text)) & ", " & ParametroArticulo(ComandoDos, "TotalIVA", i, CDec(Me.DatosFactura.Items(i).Cells(8).Text)) & ")"

                        'A Sabiendas que Son solo Clientes Especiales, los Cargos incluyen el Cobro del IVA
                        Detalle = Detalle + " Cargos " + FormatCurrency(Me.DatosFactura.Items(i).Cells(3).Text) + " "
                    ElseIf Me.DatosFactura.Items(i).Cells(1).Text = "-" Then

                        Detalle = Detalle + " + 1%"
                        ' For the "-" row, a charge movement is created through dbo.CargoEmpresa.
                        ' @@IDENTITY then picks up its new NumMov, which is marked with this
                        ' invoice and series. The article stores the same amount as both Monto and
                        ' TotalIVA.
                        Dim MontoCargo As String = ParametroArticulo(ComandoDos, "Monto", i, CDec(Me.DatosFactura.Items(i).Cells(3).Text))
                        Sql = "Set DateFormat dmy " + _
                            "Exec dbo.CargoEmpresa 0, @NumEmpresa, @NumUsuario, '" & Fechas.FechaHora(Now) & "', " & MontoCargo & ", @ConceptoCargo " + _
                            "Declare @NumMov as int " + _
                            "Select @NumMov = @@IDENTITY " + _
                            "Update TMovs Set NumFactura = @NumFactura, NumSerie = @NumSerie Where NumMov = @NumMov " + _
                            "Insert Into TArticulosFactura (NumFactura, NumSerie, Descripcion, Monto, TotalIVA) " + _
                                "Values (@NumFactura, @NumSerie, '" & "-" & "', " & MontoCargo & ", " & MontoCargo & ")"
                    Else
                        ' Ordinary rows carry volume, description, price, amount, IEPS, total IEPS
                        ' and IVA from cells 0, 1, 2, 3, 6, 7 and 8. Thousands separators are
                        ' removed from the volume first, so "1,234.50" becomes 1234.50.
                        Sql = "Insert Into TArticulosFactura (NumFactura, NumSerie, Volumen, Descripcion, Precio, Monto, IEPS, TotalIEPS, TotalIVA) " + _
                            "Values (@NumFactura, @NumSerie," & ParametroArticulo(ComandoDos, "Volumen", i, CDec(Replace(Me.DatosFactura.Items(i).Cells(0).Text, ",", ""))) & "," & ParametroArticulo(ComandoDos, "Descripcion", i, Me.DatosFactura.Items(i).Cells(1).Text) & "," & ParametroArticulo(ComandoDos, "Precio", i, CDec(Me.DatosFactura.Items(i).Cells(2).Text)) & "," & ParametroArticulo(ComandoDos, "Monto", i, CDec(Me.DatosFactura.Items(i).Cells(3).Text)) & ", " & ParametroArticulo(ComandoDos, "IEPS", i, CDec(Me.DatosFactura.Items(i).Cells(6).Text)) & ", " & ParametroArticulo(ComandoDos, "TotalIEPS", i, CDec(Me.DatosFactura.Items(i).Cells(7).Text)) & ", " & ParametroArticulo(ComandoDos, "TotalIVA", i, CDec(Me.DatosFactura.Items(i).Cells(8).Text)) & ")"

                        Detalle = Detalle + Me.DatosFactura.Items(i).Cells(0).Text + " Litros de " + Trim(Me.DatosFactura.Items(i).Cells(1).Text) + " (" + Me.DatosFactura.Items(i).Cells(2).Text + ") "
                    End If

                    ComandoDos.CommandText = Sql
                    ComandoDos.ExecuteNonQuery()
                End If
                'Incluir Comentarios hasta más Tarde, Se Deben de Insertar los Comentarios en 
                'la Tabla Comentarios en estos Momentos
                TotalMonto = TotalMonto + CDbl(Me.DatosFactura.Items(i).Cells(3).Text)
            Next i

        Catch
            TransDos.Rollback("FacturaCredito")
            ConexionDos.Close()
            Response.Redirect(Application("PaginaError") & "?back=-1&err=131&error=" & Codificar.QuitarCambioDeLinea(Err.Description, Sql))
        End Try

        'A cada uno de los Movimientos, se Facturan Conforme al Origen
        Try
            ' Marks the type 3 movements with the invoice number and series, using the same
            ' filters and period as the preview's grouped query. Without this, the same movements
            ' would appear again in the next invoice.
            Sql = "Set DateFormat dmy " + _
                "Update TMovs Set NumFactura = @NumFactura, NumSerie = @NumSerie" + _
                " WHERE 	TMovs.TipoMov = 3 AND TMovs.NumEmpresa = @NumEmpresa AND TMovs.NumFactura = 0 AND TMovs.Producto in (" & ListaProductos & ") AND TMovs.NumDepto in (" & ListaDeptos & ") AND TMovs.NumEs in (" & ListaEstaciones & ") AND TMovs.NumEs > 0 AND TMovs.FechaFact Between @FechaInicial AND @FechaFinal "
            ComandoDos.CommandText = Sql
            ComandoDos.ExecuteNonQuery()
        Catch
            TransDos.Rollback("FacturaCredito")
            ConexionDos.Close()
            Response.Redirect(Application("PaginaError") & "?back=-1&err=404&error=" & Codificar.QuitarCambioDeLinea(Err.Description, Sql))
        End Try

        'Cuando se Toman en Cuenta los Cargos y Abonos, estos Tambien se Facturan
        If Me.ChkCargosAbonos.Checked Then
            Try
                ' Charges and payments (types 0 and 1) in the period are marked as well, without
                ' the product, department or station filters. This matches how the preview
                ' computed the "Cargos" row.
                Sql = "Set DateFormat dmy " + _
                    "Update TMovs Set NumFactura = @NumFactura, NumSerie = @NumSerie" + _
                    " WHERE TipoMov in (0,1) AND NumEmpresa = @NumEmpresa AND NumFactura = 0 And NumEs > 0 AND FechaFact Between @FechaInicial AND @FechaFinal"
                ComandoDos.CommandText = Sql
                ComandoDos.ExecuteNonQuery()
            Catch
                TransDos.Rollback("FacturaCredito")
                ConexionDos.Close()
                Response.Redirect(Application("PaginaError") & "?back=-1&err=404&error=" & Codificar.QuitarCambioDeLinea(Err.Description, Sql))
            End Try
        End If

        ' With comments checked, one article replaces the row articles. Its description is the
        ' comment text, its amount is TotalMonto and its IVA is TotalMonto/(1+r)·r. The box is
        ' emptied, so the text is not also sent as @InfoAdicional.
        If Me.ChkComentarios.Checked Then
            Detalle = Me.CInfoAdicional.Text
            Me.CInfoAdicional.Text = ""
            Try
                Sql = "Insert Into TArticulosFactura (NumFactura, NumSerie, Descripcion, Monto, TotalIVA) " + _
                        "Values (@NumFactura, @NumSerie,@Descripcion," & TotalMonto.ToString & ", " & (TotalMonto / (1 + (CDbl(Me.CIVA.Text) / 100)) * (CDbl(Me.CIVA.Text) / 100)).ToString & ")"
                ComandoDos.Parameters.AddWithValue("@Descripcion", Detalle)

                ComandoDos.CommandText = Sql
                ComandoDos.ExecuteNonQuery()
            Catch
                TransDos.Rollback("FacturaCredito")
                ConexionDos.Close()
                Response.Redirect(Application("PaginaError") & "?back=-1&err=131&ref=Comentarios es el Concepto de la Factura&error=" & Codificar.QuitarCambioDeLinea(Err.Description, Sql))
            End Try
        End If

        'Haciendo el Abono a la Empresa
        Try
            Sql = "Set DateFormat dmy " + _
                "Exec FacturaCredito @NumEmpresa,@NumUsuario,@FechaEmision,@NumSerie,@NumFactura," & TotalMonto.ToString & ",@Monto,@Detalle,@TipoPago,@InfoAdicional, @FechaFinal"
            ' The parameters are cleared first, because several names are added again below with
            ' the same values and the list and article parameters are no longer needed.
            ComandoDos.Parameters.Clear()
            ComandoDos.Parameters.AddWithValue("@NumEmpresa", Me.CNumEmpresa.Text)
            ComandoDos.Parameters.AddWithValue("@NumUsuario", Me.CNumUsuario.Text)
            ComandoDos.Parameters.AddWithValue("@FechaEmision", Me.CFechaEmision.Value)
            ComandoDos.Parameters.AddWithValue("@NumSerie", Me.CNumSerie.Text)
            ComandoDos.Parameters.AddWithValue("@NumFactura", Me.CNumFactura.Text)
            ComandoDos.Parameters.AddWithValue("@Monto", Me.CMonto.Text)
            ' Both Detalle and InfoAdicional are cut to their first 255 characters.
            ComandoDos.Parameters.AddWithValue("@Detalle", Left(Detalle, 255))
            ComandoDos.Parameters.AddWithValue("@TipoPago", Me.CTipoPago.SelectedItem.Value)
            ComandoDos.Parameters.AddWithValue("@InfoAdicional", Left(Me.CInfoAdicional.Text, 255))
            ComandoDos.Parameters.AddWithValue("@FechaFinal", Me.CFechaFinal.Value + " " + Left(Me.CHoraFinal.Text, 2) + ":" + Right(Me.CHoraFinal.Text, 2))

            'Elaborando El Debio que provoco el Abono
            ComandoDos.CommandText = Sql
            ComandoDos.ExecuteNonQuery()
        Catch
            TransDos.Rollback("FacturaCredito")
            ConexionDos.Close()
            Response.Redirect(Application("PaginaError") & "?back=-1&err=122&error=" & Codificar.QuitarCambioDeLinea(Err.Description, Sql))
        End Try

        'Insertar el IVA de en la Base de Datos
        Try
            ' The procedure's invoice row is found by number and series, then given TipoFactura 9
            ' and the rate held in CIVAImp.
            Sql = "Update TFacturas Set TipoFactura = 9, IVA = @IVAImp Where NumFactura = @NumFactura and NumSerie = @NumSerie"
            ComandoDos.Parameters.AddWithValue("@IVAImp", Me.CIVAImp.Text)
            ComandoDos.CommandText = Sql
            ComandoDos.ExecuteNonQuery()
        Catch
            TransDos.Rollback("FacturaCredito")
            ConexionDos.Close()
            Response.Redirect(Application("PaginaError") & "?back=-1&err=122&error=" & Codificar.QuitarCambioDeLinea(Err.Description, Sql))
        End Try

        'Ejecutar el Codigo
        Try
            ' Only the commit makes all the inserts and updates above permanent. The connection is
            ' closed in the Finally whether or not the commit succeeds.
            TransDos.Commit()
        Catch
            TransDos.Rollback("FacturaCredito")
            Response.Redirect(Application("PaginaError") & "?back=-1&err=502&error=" & Codificar.QuitarCambioDeLinea(Err.Description, Sql))
        Finally
            'Se Cierra la ConexionDos
            ConexionDos.Close()
        End Try

        '03Agosto2018 21:26
        CarpetaEnFE_PDF = ""
        ' Both values start empty, so the redirect sends empty values when no file name is
        ' produced.
        NombreArchivoFacturaElectronica = ""

        '*********************************************************************************************************************************
        ' Imprimiendo la Factura Desde Selvoto
        '*********************************************************************************************************************************
        Dir1 = String.Format("{0}{1}", CDate(CFechaEmision.Value).Year.ToString, CDate(CFechaEmision.Value).Month.ToString.PadLeft(2, "0"c))
        'Generar La Factura de la Base de Datos corresponsiente
        '25Abr2019
        '07:17
        'Serie = 0 Quiere decir que se Esta Generando TXT para SaWin 

        Serie = Me.controlFacturacionElectronica.DameValor()

        'Si es 2, es por que es Facturado con el Equipo de Origen
        If Serie = 2 Then
            ' Serie comes from the electronic-invoicing control. Only the value 2 sets
            ' AcordeOrigenElectronico, which is passed to ImprimirFactura.
            AcordeOrigenElectronico = True
        Else
            AcordeOrigenElectronico = False
        End If

        '25Abr2019
        '07:36
        'Si '0' Generara el TXT
        'Si '4' Desacostunbrándome a Selvoto, Generara el PDF de Origen, PDF de FE y las FE XML
        Dir2 = Facturas.ImprimirFactura(ConexDos, CInt(Me.CNumFactura.Text), CInt(Me.CNumSerie.Text), CDbl(Me.CIVA.Text), CDate(Me.CFechaEmision.Value), True, Application("BD_FEC"), AcordeOrigenElectronico, True)
        '*********************************************************************************************************************************
        Try
            ' ImprimirFactura returns a string. "0" and "1" go to error pages. Any other value is
            ' written to the text file named after the series description.
            Select Case Dir2
                Case "0"
                    Response.Redirect(Application("PaginaError") & "?back=-1&err=0&ref=Base Datos: " & Application("BD") & ", Servidor: " & Application("Servidor") & "&error=" & Codificar.QuitarCambioDeLinea(Err.Description))
                Case "1"
                    Response.Redirect(Application("PaginaError") & "?back=-1&err=911&ref=en el select case&error=" & Codificar.QuitarCambioDeLinea(Err.Description, Sql))
                Case Else
                    CarpetaEnFE_PDF = Server.MapPath(Application("FolderFacturas") + "F" + Trim(Me.CDescripcionSerie.Text) & ".txt")
                    'Esto Hara que el Usuario Solo Vea el Numero de Factura
                    If Left(Dir2, 2) = "00" Then
                        ' A result starting with "00" leaves only the text after those two
                        ' characters as the file name. For example, "00" followed by a name gives
                        ' just the name.
                        NombreArchivoFacturaElectronica = Right(Dir2, Dir2.Length - 2)
                    End If

                    If Left(Dir2, 2) = "01" Or Left(Dir2, 7) = "MENSAJE" Then
                        ' A result starting with "01" or "MENSAJE" becomes "MENSAJE " plus the
                        ' remaining text, with the two-character or seven-character prefix
                        ' removed.
                        NombreArchivoFacturaElectronica = "MENSAJE " & Right(Dir2, Dir2.Length - If(Left(Dir2, 7) = "MENSAJE", 7, 2))
                    End If
                    Facturas.GenerarArchivoFactura(CarpetaEnFE_PDF, Trim(Me.CDescripcionSerie.Text), Dir2, Request.ServerVariables("REMOTE_ADDR"))
            End Select
        Catch
            Response.Redirect(Application("PaginaError") & "?back=-1&err=911&error=" & Codificar.QuitarCambioDeLinea(Err.Description, Sql))
        End Try

        'Cuando Ha Sido por Lo Tanto Generado por otra Paqueteria Distina a la del Origen
        If Serie = 3 Then
            ' With Serie 3, no file name is passed to the list page.
            NombreArchivoFacturaElectronica = ""
        End If

        Response.Redirect("/centro/facturacion/listar_empresas_factura.aspx?CarpetaEnFE_PDF=" & Dir1 & "&NombreArchivoFacturaElectronica=" & NombreArchivoFacturaElectronica & "&opcion=10&idenvalidar=" & Me.idenvalidar.Value)
    End Sub


    Private Sub ChkDeptos_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChkDeptos.CheckedChanged
        ' Each "all" checkbox toggles the panel holding its list. It also hides the preview, so
        ' the user must build a new one before invoicing.
        Me.PanelDeptos.Visible = Not Me.PanelDeptos.Visible
        Me.PanelFactura.Visible = False
    End Sub

    Private Sub ChkProductos_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChkProductos.CheckedChanged
        Me.PanelProductos.Visible = Not Me.PanelProductos.Visible
        Me.PanelFactura.Visible = False
    End Sub

    Private Sub ChkCargosAbonos_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChkCargosAbonos.CheckedChanged
        ' Changing whether charges and payments are included hides the preview, because the rows
        ' and totals no longer match.
        Me.PanelFactura.Visible = False
    End Sub

    Private Sub LinkCambiarSerie_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LinkCambiarSerie.Click
        ' Clears both series values and stores the return address. The series picker then forces a
        ' new choice, and Page_Load sends the user there if they come back without one.
        Session("NumSerie1") = ""
        Session("NumSerie2") = ""
        Session("Regresar") = "/centro/facturacion/factura_credito/factura_credito1.aspx?NumEmpresa=" + Request("NumEmpresa")
        Response.Redirect("/centro/facturacion/selecciona_serie.aspx")
    End Sub

    Private Sub BtnOcultar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnOcultar.Click
        ' Hides the preview. The IVA box's onfocus handler clicks this button, so a preview is
        ' never shown with an edited rate.
        Me.PanelFactura.Visible = False
    End Sub

    Private Sub ChkIncluirCargo1_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ChkIncluirCargo1.CheckedChanged
        ' Turning the percentage row on or off hides the preview, because its rows and totals
        ' would be out of date.
        Me.PanelFactura.Visible = False
    End Sub

    Private Shared Function ParametrosLista(ByVal Comando As SqlClient.SqlCommand, ByVal Prefijo As String, ByVal Lista As String) As String
        Dim Nombres As String = ""
        If Lista = "" Then
            Return "NULL"
        End If
        Dim Valores() As String = Lista.Split(","c)
        For k As Integer = 0 To Valores.Length - 1
            Dim Nombre As String = "@" & Prefijo & k.ToString
            Comando.Parameters.AddWithValue(Nombre, Valores(k))
            If Nombres <> "" Then
                Nombres = Nombres & ","
            End If
            Nombres = Nombres & Nombre
        Next
        Return Nombres
    End Function

    Private Shared Function ParametroArticulo(ByVal Comando As SqlClient.SqlCommand, ByVal Nombre As String, ByVal Fila As Integer, ByVal Valor As Object) As String
        Dim NombreParametro As String = "@Art" & Nombre & Fila.ToString
        Comando.Parameters.AddWithValue(NombreParametro, Valor)
        Return NombreParametro
    End Function


    Private Sub chkEstaciones_CheckedChanged(sender As Object, e As EventArgs) Handles chkEstaciones.CheckedChanged
        ' Toggles the station panel and hides the preview, like the department and product
        ' checkboxes.
        Me.PanelEstaciones.Visible = Not Me.PanelEstaciones.Visible
        Me.PanelFactura.Visible = False
    End Sub
End Class
