Imports System.Data.SqlClient
Imports System.IO

Partial Class factura_deposito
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

    Private Sub Page_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Dim conexion As SqlConnection
        Dim reader As SqlDataReader
        Dim adp As SqlDataAdapter
        Dim cadSQL As String
        Dim fecha As DateTime 'Se usa para obtener FechaCadMovs
        Dim minutos As Long

        Try
            ' Stores the caller's identification string and validation token in session, then
            ' copies the token into the hidden idenvalidar field so that every later redirect can
            ' pass it on. Any failure sends the user to the error page with code 1100.
            Session("CadenaLID") = Identificador.ObtenerCadenaLID(Request.ServerVariables("REMOTE_ADDR"))
            Session("idenvalidar") = Identificador.ObtenerIdentificador(Application("Conexion"), Session("IDSession"), Session("idenvalidar"), Request("idenvalidar2"), 1)
            idenvalidar.Value = Session("idenvalidar")
        Catch
            Response.Redirect(Application("PaginaError") + "?back=-1&err=1100&error=" + Err.Description)
        End Try

        Try
            ' The session ID is also kept as "adaptador", and that value is the key used further
            ' down to look up this workstation's center in TEstacionesTrabajo.
            Session("adaptador") = Session("IDSession")
            adaptador.Value = Session("adaptador")
        Catch
            Response.Redirect(Application("PaginaError") + "?back=-1&err=1100&error=" + Err.Description)
        End Try

        Dim command As New SqlCommand
        Dim cn As String = Application("Conexion")

        ' Primero checamos si hay bronca con la serie
        If (Session("NumSerie1") = "") Then
            Session("Regresar") = "/centro/facturacion/factura_deposito/factura_deposito.aspx?opcion=2&NumEmpresa=" & Request("NumEmpresa")
            Response.Redirect("/centro/facturacion/selecciona_serie.aspx")
        End If

        ' Aqui es para ver si puede cambiar la serie
        If (Session("NumSerie2") = "1") Then
            ' Si puede!
            BtnCambiarSerie.Visible = True
        Else
            ' No puede!
            BtnCambiarSerie.Visible = False
        End If


        ' Taken from the query string on every request, then overwritten on the first GET with the
        ' value stored in TEmpresas.
        CNumEmpresa.Text = Request("NumEmpresa")

        ' A single connection and command serve every lookup in this load, and the connection is
        ' closed once near the end of the method.
        Try
            conexion = New SqlConnection(cn)
            conexion.Open()

            command.Connection = conexion

        Catch

            Response.Redirect(Application("PaginaError") + "?back=-1&err=0&ref=Base Datos: " + Application("BD") + ", Servidor: " + Application("Servidor") + "&error=" + Err.Description)
        End Try

        Dim Selvoto As New ClassSelvoto
        Dim validacion_permisos As Integer
        validacion_permisos = Selvoto.Permiso(Application("Conexion"), Session("idenvalidar"), 75)
        ' Selvoto.Permiso returns one of four codes. 0 is a validation error, -1 means the user
        ' lacks the privilege and 2 means the user is suspended; each of these closes the
        ' connection and redirects. Only 1 continues, filling in the user's nickname and number.
        Select Case validacion_permisos
            Case 0
                'Hubo bronca al validar el permiso
                conexion.Close()
                Response.Redirect(Application("PaginaError") + "?back=-1&err=0&ref=Base Datos: " + Application("BD") + ", Servidor: " + Application("Servidor") + "&error=" + Err.Description)
            Case -1
                'Error: el usuario no tiene permisos a esta opcion
                Session("mensaje1") = "Usuario no tiene Privilegios"
                Session("mensaje2") = "Privilegio Denegado: Factura Deposito"
                Session("mensaje3") = "Opcion: Facturacion Total"
                conexion.Close()
                Response.Redirect("/centro/selvoto.asp?mensaje=1")
            Case 1
                'El usuario tiene permiso y esta ok
                LUsuario.Text = Selvoto.SobreNombre
                CNumUsuario.Text = Selvoto.NumUsuario
            Case 2
                'Usuario suspendido
                Session("mensaje1") = "Usuario Suspendido"
                Session("mensaje2") = "Pongase en Contacto con"
                Session("mensaje3") = "el Administrador del Sistema"
                conexion.Close()
                Response.Redirect("/centro/selvoto.asp?mensaje=1")
        End Select

        ' Reads the current series: the next invoice number to use, the series description and
        ' whether the series is electronic. The tab character is only whitespace inside the SQL.
        cadSQL = "Select " & vbTab & "NumSerie, Descripcion, NumFacturaSerie, SerieElectronica From TSeriesFact " & _
                 "Where NumSerie = @NumSerie"

        Try
            command.CommandText = cadSQL
            command.Parameters.Clear()
            command.Parameters.AddWithValue("@NumSerie", Session("NumSerie1"))
            reader = command.ExecuteReader
            ' The result of Read is not checked. If no row matches, the column access throws, and
            ' the Catch below sends the user back to choose a series.
            reader.Read()
            CNumFactura.Text = reader("NumFacturaSerie")
            CNumSerie.Text = reader("NumSerie")
            CDescripcionSerie.Text = reader("Descripcion")

            ' Datos para la leyenda del Certificado electronico
            LNumFactura.Text = reader("Descripcion") + reader("NumFacturaSerie").ToString

            ' Only a SerieElectronica value of 1 shows the electronic invoicing control; any other
            ' value hides it.
            If reader("SerieElectronica") = 1 Then
                controlFacturacionElectronica.Visible = True
            Else
                controlFacturacionElectronica.Visible = False
            End If

            reader.Close()
        Catch
            ' Any failure reading the series counts as an unusable series. The page sets up the
            ' same return URL as in the check above and sends the user to series selection.
            Session("Regresar") = "/centro/facturacion/factura_deposito/factura_deposito.aspx?opcion=2&NumEmpresa=" & Request("NumEmpresa")
            conexion.Close()
            Response.Redirect("/centro/facturacion/selecciona_serie.aspx")
        End Try

        'Aqui obtenemos el numero de centro de la estacion de trabajo
        Try
            ' Finds which center this workstation belongs to, matching on the "adaptador" value
            ' set earlier. A missing row leads to error 407, with the SQL text attached.
            cadSQL = "Select NumCentro From TEstacionesTrabajo " & _
            "Where Identificador = @Identificador"

            command.CommandText = cadSQL
            command.Parameters.Clear()
            command.Parameters.AddWithValue("@Identificador", Session("adaptador"))
            reader = command.ExecuteReader
            reader.Read()

            CNumCentro.Text = reader("NumCentro")

            reader.Close()

        Catch
            conexion.Close()
            Response.Redirect(Application("PaginaError") + "?back=-1&err=407&error=" + Err.Description + "&sql=" + cadSQL)
        End Try

        '----------------------------------------------------------------
        '---PageLoad solo debe llenar el DropDownList y los datos
        '---default, en la primera llamada metodo GET
        '---En el metodo POST no debe por que se reinician los valores
        '----------------------------------------------------------------
        If Not Page.IsPostBack Then

            ' 20.6.2018
            controlFacturacionElectronica.Cambiar(False)

            ' Works out the lower bound for the emission date validator. minutos is the number of
            ' minutes from a fixed reference date to the user's FechaCadMovs, and the bound is now
            ' minus that many minutes. For example, if FechaCadMovs is three days after the
            ' reference, minutos is 4320 and the earliest allowed date is three days before now.
            ' The upper bound is today.
            Try
                cadSQL = "Select FechaCadMovs From TUsuarios Where NumUsuario = @NumUsuario"
                command.CommandText = cadSQL
                command.Parameters.Clear()
                command.Parameters.AddWithValue("@NumUsuario", CNumUsuario.Text)
                reader = command.ExecuteReader
                reader.Read()
                fecha = reader("FechaCadMovs")
                minutos = DateDiff(DateInterval.Minute, CDate("28-01-1979"), fecha)
                REFechaEmision.ValueToCompare = Fechas.Fecha(DateAdd(DateInterval.Minute, -minutos, Now))
                REFechaEmision2.ValueToCompare = FormatDateTime(Now, DateFormat.ShortDate)
            Catch
            Finally
                reader.Close()
            End Try

            Dim ds As New DataSet
            ' The emission date defaults to today as a short date. That string is also the @Fecha
            ' used below for IEPS and by DameIVA.
            CFechaEmision.Value = FormatDateTime(Now, DateFormat.ShortDate)

            Try
                ' Fills the payment type list, showing Descripcion and posting TipoPago. The
                ' account-number logic in CambioTipoPago reads the selected item's text.
                cadSQL = "Select * From TTPago"
                adp = New SqlDataAdapter(cadSQL, conexion)
                adp.Fill(ds, "TTPago")
                CTipoPago.DataTextField = "Descripcion"
                CTipoPago.DataValueField = "TipoPago"
                CTipoPago.DataSource = ds.Tables("TTPago").DefaultView
                CTipoPago.DataBind()

            Catch
                conexion.Close()
                Response.Redirect(Application("PaginaError") + "?back=-1&err=68&error=" + Err.Description + "&sql=" + cadSQL)
            End Try

            Try
                ' Set Dateformat dmy makes SQL Server read the @Fecha string as day-month-year.
                ' Each product value packs four fields joined by '#': product, ClavePemex, invoice
                ' price (width 10, 2 decimals) and the IEPS for that date (width 10, 6 decimals).
                ' BtnAceptar_Click later splits these apart by position. Only products with
                ' Producto > 0 and Tipo = 1 are listed.
                cadSQL = "Set Dateformat dmy " + _
                         "Select Producto = Str(Producto)+'#'+ClavePemex+'#'+Str(PrecioFact, 10, 2)+'#'+Str(dbo.IEPS(@Fecha, TProductos.Producto), 10, 6), Descripcion " + _
                         "From TProductos " + _
                         "Where Producto > 0 and Tipo = 1 " + _
                         "Order By Producto"

                ' Reuses the adapter created for TTPago, so the query runs on the same open
                ' connection. The only parameter added is the emission date.
                adp.SelectCommand.CommandText = cadSQL
                adp.SelectCommand.Parameters.AddWithValue("@Fecha", CFechaEmision.Value)
                adp.Fill(ds, "TProductos")
                CProducto.DataTextField = "Descripcion"
                CProducto.DataValueField = "Producto"
                CProducto.DataSource = ds.Tables("TProductos").DefaultView
                CProducto.DataBind()

            Catch
                conexion.Close()
                Response.Redirect(Application("PaginaError") + "?back=-1&err=-1" + _
                    "&error=" + Codificar.QuitarCambioDeLinea(Err.Description, cadSQL))
            End Try

            ' Aqui los comentarios adicionales
            ' Pq no solo sea uno 
            Try
                ' Prefills the extra-information box with comment number 1 when it is not
                ' cancelled. If no such row exists, the empty Catch leaves the box blank.
                cadSQL = "Select Comentario From TComentarios " & _
                         "Where NumComentario = 1 and Cancelado = 0"

                command.CommandText = cadSQL
                command.Parameters.Clear()
                reader = command.ExecuteReader
                reader.Read()
                CInfoAdicional.Text = reader("Comentario")
            Catch

            Finally
                reader.Close()
            End Try

            Try
                ' Loads the company's details. The address is built in SQL from trimmed street and
                ' neighborhood, the city and the state description looked up by a subquery. The
                ' stored default payment type and account number preselect the form.
                cadSQL = "Select" & vbTab & "NumEmpresa, RazonSocial, Siglas, RFC, FechaUltFact, TipoPagoDefault, NumCtaPagoDefault, " + _
                         " Direccion=LTrim(RTrim(Direccion))+' '+LTrim(RTrim(Colonia))+', '+Ciudad+' '+(Select Descripcion From TEstados Where Estado = TEmpresas.Estado) " + _
                         "From TEmpresas " + _
                         "Where NumEmpresa = @NumEmpresa"

                command.CommandText = cadSQL
                command.Parameters.Clear()
                command.Parameters.AddWithValue("@NumEmpresa", CNumEmpresa.Text)

                reader = command.ExecuteReader
                reader.Read()
                CNumEmpresa.Text = reader("NumEmpresa")
                LRazonSocial.Text = reader("RazonSocial")
                LSiglas.Text = reader("Siglas")
                LRFC.Text = reader("RFC")
                LDireccion.Text = reader("Direccion")
                txtNumCtaPago.Text = Trim(reader("NumCtaPagoDefault"))
                ' FindByValue returns Nothing when the stored default is not in the list, and
                ' IndexOf then gives -1, which clears the selection.
                CTipoPago.SelectedIndex = CTipoPago.Items.IndexOf(CTipoPago.Items.FindByValue(reader("TipoPagoDefault")))

                ' Called here so that, on first load, the account field is shown or hidden to
                ' match the default payment type.
                CambioTipoPago()

            Catch
                conexion.Close()
                Response.Redirect(Application("PaginaError") + "?back=-1&err=160&ref=" + CNumEmpresa.Text + "&error=" + Err.Description + "&sql=" + cadSQL)
            Finally
                reader.Close()
            End Try
            ' Places the cursor in the amount box on first load.
            Javascript.SetFocusControl("CMonto", Me.Page)
        End If
        'Libera Recursos
        conexion.Close()

        ' The VAT percentage is looked up on every request for the current emission date. A
        ' negative result is how DameIVA signals failure, and it sends the user to the error page.
        CIVA.Text = Facturas.DameIVA(Application("Conexion"), CFechaEmision.Value)
        If CInt(CIVA.Text) < 0 Then
            Response.Redirect(Application("PaginaError") + "?back=-1&err=-1" + "&error=" + _
                Codificar.QuitarCambioDeLinea("No se pudo obtener el valor del IVA", ""))
        End If

    End Sub

    ''' <summary>
    ''' Saves the deposit invoice in one transaction: the company's payment defaults, then either
    ''' itemized inserts or the FacturaDebito procedure, then a commit. After that it asks Facturas
    ''' to print the invoice, writes the returned content to a file named after the series, and
    ''' redirects back to the company list with the PDF folder and file name.
    ''' </summary>
    Private Sub BtnAceptar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnAceptar.Click

        Dim conexion As SqlConnection
        Dim command As New SqlCommand
        Dim cadSQL, Concepto As String
        Dim ArregloCampos As Array
        Dim MontoP, MontoSIVA, Derechos, TotalIEPS, TotalIVA As Double
        Dim transaccion As SqlTransaction
        Dim cn As String = Application("Conexion")
        Dim PDF As String 'Estara conformado por el ano Y el mes m : Ym ej. 200911

        Dim mensaje As String


        ' The transaction begun here is attached to the command, so every statement below either
        ' commits together at the end or is rolled back on the first failure.
        Try
            conexion = New SqlConnection(cn)
            conexion.Open()
            transaccion = conexion.BeginTransaction()
            command.Connection = conexion
            command.Transaction = transaccion
        Catch
            Response.Redirect(Application("PaginaError") + "?back=-1&err=0&ref=Base Datos: " + Application("BD") + ", Servidor: " + Application("Servidor") + "&error=" + Err.Description)
        End Try

        Try
            ' The chosen payment type and account become the company's new defaults. Because this
            ' runs inside the transaction, a later rollback undoes it too.
            cadSQL = "Update TEmpresas Set TipoPagoDefault = @TipoPago, " & _
                     "NumCtaPagoDefault = @NumCtaPago " & _
                     "Where NumEmpresa = @NumEmpresa"

            command.CommandText = cadSQL
            command.Parameters.AddWithValue("@TipoPago", CTipoPago.SelectedItem.Value.ToString)
            command.Parameters.AddWithValue("@NumCtaPago", txtNumCtaPago.Text.Trim)
            command.Parameters.AddWithValue("@NumEmpresa", CNumEmpresa.Text)
            command.ExecuteNonQuery()

        Catch ex As Exception
            transaccion.Rollback()
            Response.Redirect(Application("PaginaError") + "?back=-1&err=-1" & _
                "&error=" + Codificar.QuitarCambioDeLinea(Err.Description, cadSQL))
        End Try

        ' VAT is recomputed using the posted emission date, since the user may have changed it
        ' after the page loaded.
        CIVA.Text = Facturas.DameIVA(Application("Conexion"), CFechaEmision.Value)
        If CInt(CIVA.Text) < 0 Then
            Response.Redirect(Application("PaginaError") + "?back=-1&err=-1" + "&error=" + _
                Codificar.QuitarCambioDeLinea("No se pudo obtener el valor del IVA", ""))
        End If


        ' CProducto is visible only while ChkUsarProducto is checked. Visible means the invoice is
        ' itemized from the chosen product here; otherwise the stored procedure in the Else branch
        ' creates it.
        If CProducto.Visible Then


            ' The value string from the product list is split apart. Index 2 is the unit price and
            ' index 3 the IEPS per unit. The volume is the amount divided by the price, and the
            ' IEPS total is the volume times the per-unit IEPS.
            ArregloCampos = Split(CProducto.SelectedItem.Value.ToString, "#")
            Derechos = ArregloCampos(2)
            TotalIEPS = ArregloCampos(3)
            MontoP = CMonto.Text / Derechos
            Concepto = CProducto.SelectedItem.Text
            TotalIVA = MontoP * TotalIEPS

            ' Se restan los IEPS
            MontoSIVA = ((CMonto.Text - TotalIVA) / (1 + CIVA.Text / 100) * (CIVA.Text / 100)).ToString

            Try

                ' Only an empty concept is filled in, as volume, product name and price in
                ' parentheses. Volume 50 and price 20 give "50.00 X($20.00)", with the currency
                ' format following the server culture.
                If CConcepto.Text.Trim = "" Then
                    CConcepto.Text = FormatNumber(MontoP, 2).ToString + " " + Trim(Concepto) + _
                    "(" + FormatCurrency(Derechos, 2).ToString + ")"
                End If

                ' One batch reads the company's prior balance and adds the amount to it. It then
                ' records a type 7 movement described as "Pago F" plus the invoice number, inserts
                ' the invoice as fully paid and its single line item, and stores the new balance.
                ' Finally it advances the series counter to this invoice number plus one and
                ' stamps the company's last invoice date.
                cadSQL = "Set Dateformat dmy " + _
                         "Declare @SaldoAnt float, @Saldo float " + _
                         "Select @SaldoAnt = Saldo From TEmpresas Where NumEmpresa = @NumEmpresa " + _
                         "Set @Saldo = @SaldoAnt + @Monto " + _
                         "Insert Into TMovs (NumEmpresa, NumUsuario, TipoMov, Descripcion, SaldoAnt, Saldo, Monto, Producto, Volumen, NumFactura, NumSerie) " + vbTab + _
                              " Values(@NumEmpresa, @NumUsuario, 7, 'Pago F '+Str(" + _
                              "@NumFactura,8), @SaldoAnt, @Saldo, @Monto, 0, 0, @NumFactura" + _
                              ", @NumSerie) " + _
                    "Insert Into TFacturas (NumFactura, NumEmpresa, Fecha_Emision, Concepto, NumUsuario, Monto," + _
                        " MontoPagado, TipoPago, InfoAdicional, NumSerie, TipoFactura, Fecha_Pago) " + vbTab + _
                     " Values(@NumFactura, @NumEmpresa, @Fecha, @Concepto, @NumUsuario, " + _
                     "@Monto, @Monto, @TipoPago, " + _
                     "@InfoAdicional, @NumSerie, 1, GetDate()) " + _
                     "Insert Into TArticulosFactura (NumFactura, NumSerie, Volumen, Descripcion, Precio, Monto, IEPS, TotalIEPS, TotalIVA) " + _
                        "    Values (@NumFactura, @NumSerie,@Volumen," + _
                        "@Descripcion,@Precio,@Monto, " + _
                        "@IEPS, @TotalIEPS, @TotalIVA) " + _
                    " Update TEmpresas set Saldo = @Saldo Where NumEmpresa = @NumEmpresa" + _
                    " Update TSeriesFact Set NumFacturaSerie = @NumFactura + 1 Where NumSerie = @NumSerie" + _
                    " Update TEmpresas Set FechaUltFact = GetDate() Where NumEmpresa = @NumEmpresa"

                command.Parameters.Clear()
                command.Parameters.AddWithValue("@NumEmpresa", CNumEmpresa.Text)
                command.Parameters.AddWithValue("@Monto", CMonto.Text)
                command.Parameters.AddWithValue("@NumUsuario", CNumUsuario.Text)
                command.Parameters.AddWithValue("@NumFactura", CNumFactura.Text)
                command.Parameters.AddWithValue("@NumSerie", CNumSerie.Text)
                command.Parameters.AddWithValue("@Fecha", CFechaEmision.Value)
                command.Parameters.AddWithValue("@Concepto", CConcepto.Text)
                command.Parameters.AddWithValue("@TipoPago", CTipoPago.SelectedItem.Value.ToString)
                ' Extra information is cut to 255 characters on this itemized path only.
                command.Parameters.AddWithValue("@InfoAdicional", Left(CInfoAdicional.Text, 255))
                command.Parameters.AddWithValue("@Volumen", MontoP)
                command.Parameters.AddWithValue("@Descripcion", Trim(Concepto))
                command.Parameters.AddWithValue("@Precio", Derechos)
                command.Parameters.AddWithValue("@IEPS", TotalIEPS)
                ' The IEPS total computed above goes into @TotalIEPS, and the extracted VAT share
                ' into @TotalIVA.
                command.Parameters.AddWithValue("@TotalIEPS", TotalIVA)
                command.Parameters.AddWithValue("@TotalIVA", MontoSIVA)

                ' The account number is saved on the invoice only when the field is visible,
                ' meaning the payment type is not cash, and it has at least 4 characters after
                ' trimming.
                If txtNumCtaPago.Visible And txtNumCtaPago.Text.Trim.Length >= 4 Then
                    cadSQL &= " Update TFacturas Set NumCtaPago = @NumCtaPago " & _
                              "Where NumFactura = @NumFactura and NumSerie = @NumSerie"
                    command.Parameters.AddWithValue("@NumCtaPago", txtNumCtaPago.Text.Trim)
                End If


                command.CommandText = cadSQL
                command.ExecuteNonQuery()


            Catch
                transaccion.Rollback()
                Response.Redirect(Application("PaginaError") + "?back=-1&err=131&error=" + _
                    Codificar.QuitarCambioDeLinea(Err.Description, cadSQL))
            End Try
        Else
            Try
                ' Without a product, FacturaDebito receives the raw amount and concept and creates
                ' the invoice inside the same transaction. The optional account update is appended
                ' to the same batch, as in the itemized path.
                cadSQL = "Set DateFormat dmy " & _
                         "Exec FacturaDebito @NumEmpresa,@NumUsuario,@Fecha," + _
                          "@NumSerie,@NumFactura,@Monto,@Concepto," + _
                          "@TipoPago,@InfoAdicional"

                command.Parameters.Clear()
                command.Parameters.AddWithValue("@NumEmpresa", CNumEmpresa.Text)
                command.Parameters.AddWithValue("@NumUsuario", CNumUsuario.Text)
                command.Parameters.AddWithValue("@Fecha", CFechaEmision.Value)
                command.Parameters.AddWithValue("@NumSerie", CNumSerie.Text)
                command.Parameters.AddWithValue("@NumFactura", CNumFactura.Text)
                command.Parameters.AddWithValue("@Monto", CMonto.Text)
                command.Parameters.AddWithValue("@Concepto", CConcepto.Text)
                command.Parameters.AddWithValue("@TipoPago", CTipoPago.SelectedItem.Value.ToString)
                command.Parameters.AddWithValue("@InfoAdicional", CInfoAdicional.Text)

                If txtNumCtaPago.Visible And txtNumCtaPago.Text.Trim.Length >= 4 Then
                    cadSQL &= " Update TFacturas Set NumCtaPago = @NumCtaPago " & _
                              "Where NumFactura = @NumFactura and NumSerie = @NumSerie"
                    command.Parameters.AddWithValue("@NumCtaPago", txtNumCtaPago.Text.Trim)
                End If

                command.CommandText = cadSQL
                command.ExecuteNonQuery()

            Catch
                transaccion.Rollback()

                Response.Redirect(Application("PaginaError") + "?back=-1&err=120&error=" + Err.Description + "&sql=" + cadSQL)

            End Try

        End If
        Try
            ' A successful commit makes the company defaults, the invoice and the series counter
            ' advance permanent together.
            transaccion.Commit()
        Catch
            transaccion.Rollback()
            Response.Redirect(Application("PaginaError") + "?back=-1&err=-1" & "&error=" + Codificar.QuitarCambioDeLinea(Err.Description, cadSQL))
        Finally
            conexion.Close()
        End Try

        Dim DestinoArchivo As String = ""
        Dim ArchivoSinPath As String = ""

        'Voy a generar el nombre del directorio para la impresi ya que tiene el formato Anomes (YM) ej. 200911 Noviembre del 2009
        'Generamos el nombre de la carpeta en donde iran a estar los PDF
        PDF = String.Format("{0}{1}", CDate(CFechaEmision.Value).Year.ToString, CDate(CFechaEmision.Value).Month.ToString.PadLeft(2, "0"))

        Dim EmisorFacturas As Integer = controlFacturacionElectronica.DameValor
        Dim EsFacturaElectronica As Boolean

        ' A control value of 2 prints the invoice as electronic, and a value of 3 later clears the
        ' file name passed on. Any other value prints it as non-electronic.
        If EmisorFacturas = 2 Then
            EsFacturaElectronica = True
        Else
            EsFacturaElectronica = False
        End If

        mensaje = Facturas.ImprimirFactura(cn, CNumFactura.Text, CNumSerie.Text, CIVA.Text, CFechaEmision.Value, True, _
                                            Application("BD_FEC"), EsFacturaElectronica, False)


        Try
            ' ImprimirFactura returns "0" or "1" as error codes. Anything else is invoice content
            ' to be written to a file.
            Select Case mensaje
                Case "0"
                    Response.Redirect(Application("PaginaError") + "?back=-1&err=0&ref=Base Datos: " + Application("BD") + ", Servidor: " + Application("Servidor") + "&error=" + Err.Description)
                Case "1" 'La base de datos no existe.
                    Response.Redirect(Application("PaginaError") + "?back=-1&err=911&ref=en el select case" + "&error=" + Err.Description + "&sql=" + cadSQL)

                Case Else
                    'Genero el archivo que me mandaron
                    'Voy a crear el nombre del archivo, para que no me batallen en asignarle el parametro
                    ' 28.10.09
                    Dim NombreSerie As String = Trim(CDescripcionSerie.Text)
                    ' Invalid file-name characters in the series description raise an exception,
                    ' which the Catch below turns into error 911. This keeps the description from
                    ' shaping the target path.
                    If NombreSerie.IndexOfAny(Path.GetInvalidFileNameChars()) >= 0 Then
                        Throw New ArgumentException("Descripcion de serie no valida")
                    End If
                    DestinoArchivo = Server.MapPath(Application("FolderFacturas") + "F" + NombreSerie & ".txt")
                    'Ahora derramo el contenido de mensaje al archivo DestinoArchivo
                    If Left(mensaje, 2) = "00" Then
                        ArchivoSinPath = Right(mensaje, mensaje.Length - 2)
                    End If
                    If Left(mensaje, 2) = "01" Or Left(mensaje, 7) = "MENSAJE" Then
                        ArchivoSinPath = "MENSAJE " + Right(mensaje, mensaje.Length - 2)
                    End If
                    Facturas.GenerarArchivoFactura(DestinoArchivo, NombreSerie, mensaje, Request.ServerVariables("REMOTE_ADDR"))
            End Select
        Catch
            Response.Redirect(Application("PaginaError") + "?back=-1&err=911&error=" + Err.Description + "&sql=" + cadSQL)
        End Try

        ' Continuamos la Facturacion Electronica
        If EmisorFacturas = 3 Then
            ArchivoSinPath = ""
        End If

        ' Returns to the company list and passes the month folder, the file name (empty when none
        ' applies) and the validation token.
        Response.Redirect("/centro/facturacion/listar_empresas_factura.aspx?CarpetaEnFE_PDF=" & PDF & "&NombreArchivoFacturaElectronica=" & ArchivoSinPath & "&opcion=2&idenvalidar=" + idenvalidar.Value)
    End Sub

    Private Sub BtnCancelar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnCancelar.Click
        ' Leaves without saving and carries the validation token back to the list.
        Response.Redirect("/centro/facturacion/listar_empresas_factura.aspx?opcion=2&idenvalidar=" + idenvalidar.Value)
    End Sub

    ''' <summary>
    ''' Clears both series flags so that Page_Load's empty-series check fires on return. It also
    ''' sets the return URL before sending the user to series selection.
    ''' </summary>
    Private Sub BtnCambiarSerie_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnCambiarSerie.Click
        Session("NumSerie1") = ""
        Session("NumSerie2") = ""
        Session("Regresar") = "/centro/facturacion/factura_deposito/factura_deposito.aspx?opcion=2&NumEmpresa=" & Request("NumEmpresa")
        Response.Redirect("/centro/facturacion/selecciona_serie.aspx")
    End Sub

    ''' <summary>
    ''' Unchecked shows the free-text concept, and checked shows the product list instead. This is
    ''' the visibility that BtnAceptar_Click tests to choose how to invoice.
    ''' </summary>
    Private Sub ChkUsarProducto_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ChkUsarProducto.CheckedChanged
        Dim Prod As Boolean = True
        Dim OPT As Boolean = ChkUsarProducto.Checked
        If OPT = False Then
            CProducto.Visible = False
            CConcepto.Visible = True
        ElseIf OPT = Prod Then
            CProducto.Visible = True
            CConcepto.Visible = False
        End If
    End Sub

    Protected Sub CTipoPago_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CTipoPago.SelectedIndexChanged

        CambioTipoPago()

    End Sub

    ''' <summary>
    ''' A payment type whose text is "EFECTIVO" (case-insensitive, trimmed) hides and empties the
    ''' account field, so no account is saved. Any other type shows the field.
    ''' </summary>
    Protected Sub CambioTipoPago()

        Dim Selected As String = CTipoPago.SelectedItem.Text.ToString.Trim.ToUpper

        If Selected = "EFECTIVO" Then
            lblNumCtaPago.Visible = False
            txtNumCtaPago.Visible = False
            txtNumCtaPago.Text = ""
        Else
            lblNumCtaPago.Visible = True
            txtNumCtaPago.Visible = True
        End If

    End Sub

End Class
