Partial Class cancelar_pago_facturas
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
    ''' Runs on every request: it refreshes the session identifier, checks permission 85 through
    ''' ClassSelvoto, and then either loads the invoice and its payments on first display or, on a
    ''' postback whose hid_f field is "1", cancels the payment chosen in the grid.
    ''' </summary>
    Private Sub Page_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            'Obtiene cadena de caracteres para validar a selvoto
            Session("CadenaLID") = Identificador.ObtenerCadenaLID(Request.ServerVariables("REMOTE_ADDR"))
            ' The current session value is passed in and replaced by the result, which is then
            ' copied into the idenvalidar hidden field on the page.
            Session("idenvalidar") = Identificador.ObtenerIdentificador(Application("Conexion"), Session("IDSession"), Session("idenvalidar"), Request("idenvalidar2"), 1)
            Me.idenvalidar.Value = Session("idenvalidar")
        Catch ex As Exception
            ' Inside this Catch, Err.Description holds the message of the exception just caught,
            ' so the error page receives it in the query string.
            Response.Redirect(Application("PaginaError") + "?back=-1&err=1100&error=" + Err.Description)
        End Try


        ' REVISA PERMISOS  DEL USUARIO
        '========================================================================================
        CNumEmpresa.Text = Request("NumEmpresa")
        ' The invoice keys are taken from the request rather than from view state; DatosFactura,
        ' DoDataBind and EliminarPago all bind these text boxes as SQL parameters, so the request
        ' must carry NumEmpresa, NumFactura and NumSerie on every call.
        CNumFactura.Text = Request("NumFactura")
        CNumSerie.Text = Request("NumSerie")

        Dim selvoto_ As New ClassSelvoto
        ' Result codes: 0 goes to the error page with database and server names, -1 means no
        ' privilege, 1 grants access, 2 means a suspended user. Response.Redirect ends the
        ' request, so no code after a redirecting case runs.
        Select Case selvoto_.Permiso(Application("Conexion"), Session("idenvalidar"), 85)
            Case 0
                Response.Redirect(Application("PaginaError") + "?back=-1&err=0&ref=Base Datos: " + Application("BD") + ", Servidor: " + Application("Servidor") + "&error=" + Err.Description)
            Case -1
                Session("mensaje1") = "Usuario no tiene Privilegios"
                Session("mensaje2") = "Privilegio Denegado: Cancelar Pagos a Facturas"
                Session("mensaje3") = "Opcion: Consultar Cancelar Pagos"
                Response.Redirect("/centro/selvoto.asp?mensaje=1")
            Case 1
                LUsuario.Text = selvoto_.SobreNombre
                ' CNumUsuario is later sent as @NumUsuario to the cancellation procedure and to
                ' the TBitacora insert.
                CNumUsuario.Text = selvoto_.NumUsuario                 ' obtiene nmero de usuario de seguridad
            Case 2
                Session("mensaje1") = "Usuario Suspendido"
                Session("mensaje2") = "Pongase en Contacto con"
                Session("mensaje3") = "el Administrador del Sistema"
                Response.Redirect("/centro/selvoto.asp?mensaje=1")
        End Select

        ' Paging and grid delete clicks also post back; they are handled by their own event
        ' handlers, so only a hid_f value of "1" leads to EliminarPago here.
        If Not Page.IsPostBack Then
            Call DatosFactura()
            Call DoDataBind()
        Else
            If Request.Form("hid_f") = "1" Then
                Request.Form("hid_f").Replace("1", "0")
                Call EliminarPago()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Fills the invoice header labels from one TFacturas row found by number and series, using its
    ''' own connection opened and closed within the call.
    ''' </summary>
    Protected Sub DatosFactura()
        Dim comando As New SqlClient.SqlCommand
        Dim cnn As SqlClient.SqlConnection
        Dim select_string As String
        Dim result As SqlClient.SqlDataReader
        Dim c As String = Application("Conexion")

        CNumEmpresa.Text = Request("NumEmpresa")
        CNumFactura.Text = Request("NumFactura")
        CNumSerie.Text = Request("NumSerie")

        ' Inicia una conexin con SQL Server
        ' ==================================
        Try
            cnn = New SqlClient.SqlConnection(c)
            cnn.Open()
            comando.Connection = cnn
        Catch ex As Exception
            Response.Redirect(Application("PaginaError") + "?back=-1&err=0&ref=Base Datos: " + Application("BD") + ", Servidor: " + Application("Servidor") + "&error=" + Err.Description + "&sql=" + select_string)
        End Try

        ' OBTIENE DATOS GENERALES DE LA FACTURA
        '======================================
        Try
            ' Adeudo is computed as Monto minus MontoPagado, so Monto 1000 and MontoPagado 400
            ' shows 600. Factura joins the series description with T-SQL STR, which
            ' right-justifies the number in ten characters: series "A" and invoice 123 give "A"
            ' followed by seven spaces and "123".
            select_string = "Select 	Monto, MontoPagado, Fecha_Emision, Fecha_Real, Fecha_Pago, Concepto, InfoAdicional, Cancelada, NumFacturaSustituta, TipoPago=(Select Descripcion From TTPago Where TipoPago = TFacturas.TipoPago), Adeudo=Monto-MontoPagado, UsuarioF=(Select SobreNombre From TUsuarios Where NumUsuario = TFacturas.NumUsuario), TipoFactura=(Select Descripcion From TTFactura Where TipoFactura = TFacturas.TipoFactura), Factura=(Select Descripcion From TSeriesFact Where NumSerie = TFacturas.NumSerie)+Str(NumFactura), RazonSocial=(Select RazonSocial From TEmpresas Where NumEmpresa = TFacturas.NumEmpresa), Direccion=(Select Direccion+Colonia From TEmpresas Where NumEmpresa = TFacturas.NumEmpresa), Ciudad=(Select RTrim(Ciudad)+', '+(Select Descripcion From TEstados Where Estado = TEmpresas.Estado) From TEmpresas Where NumEmpresa = TFacturas.NumEmpresa), RFC=(Select RFC From TEmpresas Where NumEmpresa = TFacturas.NumEmpresa) From TFacturas Where NumFactura = @NumFactura and NumSerie = @NumSerie"

            comando.CommandText = select_string
            comando.Parameters.AddWithValue("@NumFactura", CNumFactura.Text)
            comando.Parameters.AddWithValue("@NumSerie", CNumSerie.Text)
            result = comando.ExecuteReader()

            ' If no row matches, Read returns False and the first result(...) below throws, which
            ' the outer Catch turns into a redirect with err=161.
            result.Read() ' Regresa la Pri mera Fila del Query [Select], sino hay no regres nada.
            LFactura.Text = result("Factura")
            LRazonSocial.Text = result("RazonSocial")
            LDireccion.Text = result("Direccion")
            LCiudad.Text = result("Ciudad")
            LRFC.Text = result("RFC")
            LMonto.Text = FormatCurrency(result("Monto"))
            LMontoPagado.Text = FormatCurrency(result("MontoPagado"))
            LFecha_Emision.Text = FormatDateTime(result("Fecha_Emision"), DateFormat.ShortDate) & " " & FormatDateTime(result("Fecha_Emision"), DateFormat.ShortTime)
            LFecha_Real.Text = FormatDateTime(result("Fecha_Real"), DateFormat.ShortDate) & " " & FormatDateTime(result("Fecha_Real"), DateFormat.ShortTime)

            ' PREGUNTAR SI ES UNA FECHA
            If IsDate(result("Fecha_Pago")) Then
                LFecha_Pago.Text = FormatDateTime(result("Fecha_Pago"), DateFormat.ShortDate) & " " & FormatDateTime(result("Fecha_Pago"), DateFormat.ShortTime)
            Else
                LFecha_Pago.Text = "Factura no Pagada"
                LFecha_Pago.ForeColor = Drawing.Color.Red
            End If

            LConcepto.Text = result("Concepto")
            LInfoAdicional.Text = result("InfoAdicional")

            ' PREGUNTAR SI ES CANCELADA
            If result("Cancelada") <> "0" Then
                LCancelada.Visible = True
                LCancelada.Text = "CANCELADA"
            End If

            LTipoPago.Text = result("TipoPago")
            LAdeudo.Text = FormatCurrency(result("Adeudo"))
            LTipoFactura.Text = result("TipoFactura")

            ' UsuarioF is NULL when no TUsuarios row matches; assigning DBNull to Text throws, and
            ' this inner Try swallows it so the label keeps its prior text.
            Try
                LUsuarioF.Text = result("UsuarioF")
            Catch
                ' No existe el odbjeto
            End Try

            ' The reader must be closed here; the Finally below closes only the connection, and it
            ' still runs when the Catch redirects.
            result.Close()                                  ' Cierra el Objeto   
        Catch
            Response.Redirect(Application("PaginaError") + "?back=-1&err=161&error=" + Err.Description + "&sql=" + select_string)
        Finally
            cnn.Close()
        End Try

    End Sub

    ''' <summary>
    ''' Binds the DatosPagos grid to the invoice's payment movements; it is called on first load, on
    ''' paging, and after a cancellation attempt.
    ''' </summary>
    Protected Sub DoDataBind()
        Dim cnn As SqlClient.SqlConnection
        Dim Sql As String
        Dim c As String = Application("Conexion")

        CNumEmpresa.Text = Request("NumEmpresa")
        CNumFactura.Text = Request("NumFactura")
        CNumSerie.Text = Request("NumSerie")

        Try
            cnn = New SqlClient.SqlConnection(c)
            cnn.Open()
        Catch ex As Exception
            Response.Redirect(Application("PaginaError") + "?back=-1&err=0&ref=Base Datos: " + Application("BD") + ", Servidor: " + Application("Servidor") + "&error=" + Err.Description + "&sql=" + Sql)
        End Try

        Try
            ' This filter (TipoMov 7, Cancelado 0, same company, invoice and series) is the same
            ' one EliminarPago checks before cancelling, so only rows listed here can pass that
            ' check.
            Sql = "Select 	NumMov, Descripcion, Monto, Fecha, TipoMov, Usuario=(Select SobreNombre From TUsuarios Where NumUsuario = TMovs.NumUsuario) " & _
                  "From TMovs Where 	TipoMov in (7) and Cancelado = 0 and NumEmpresa = @NumEmpresa and NumFactura = @NumFactura and NumSerie = @NumSerie"

            Dim MyData As New SqlClient.SqlDataAdapter(Sql, cnn)    'Establece el Sql origen.
            MyData.SelectCommand.Parameters.AddWithValue("@NumEmpresa", CNumEmpresa.Text)
            MyData.SelectCommand.Parameters.AddWithValue("@NumFactura", CNumFactura.Text)
            MyData.SelectCommand.Parameters.AddWithValue("@NumSerie", CNumSerie.Text)
            Dim DSCatalogo As New Data.DataSet()        'Declara un Data Set (se consumen muchos recursos)

            MyData.Fill(DSCatalogo, "Pagos")                        ' Llena el Data Set con datos
            DatosPagos.DataSource = DSCatalogo.Tables("Pagos").DefaultView
            ' DataGrid throws when CurrentPageIndex is past the last page, which can happen after
            ' a cancellation removes rows. With a page size of 10, eleven rows and index 1,
            ' cancelling one leaves a single page, so the index drops to 0 and binding is retried.
            Try
                DatosPagos.DataBind()
            Catch
                DatosPagos.CurrentPageIndex -= 1
                DatosPagos.DataBind()
            End Try

        Catch
            Response.Redirect(Application("PaginaError") + "?back=-2&err=167&error=" + Err.Description + "&sql=" + Sql)
        Finally
            cnn.Close()
        End Try
    End Sub

    Private Sub DatosPagos_PageIndexChanged(ByVal source As System.Object, ByVal e As System.Web.UI.WebControls.DataGridPageChangedEventArgs) Handles DatosPagos.PageIndexChanged
        ' The new index must be set before DoDataBind, because binding uses CurrentPageIndex to
        ' choose the rows shown.
        DatosPagos.CurrentPageIndex = e.NewPageIndex
        DoDataBind()
    End Sub

    Private Sub BtnCerrar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnCerrar.Click
        ' tipobusqueda selects which listing page to return to, forwarding the filter values
        ' received with this request; any other value leaves the user on this page.
        Dim tipobusqueda As String = Request("tipobusqueda")

        If tipobusqueda = "1" Then
            Response.Redirect("/centro/facturacion/mantenimiento_facturas/listar_facturas.aspx?NumEmpresa=" & Request("NumEmpresa"))
        ElseIf tipobusqueda = "2" Then
            Response.Redirect("/centro/facturacion/mantenimiento_facturas/listar_solo_facturas.aspx?FacturaInicial=" & Request("FacturaInicial") & "&FacturaFinal=" & Request("FacturaFinal"))
        ElseIf tipobusqueda = "3" Then
            Response.Redirect("/centro/facturacion/mantenimiento_facturas/listar_solo_facturas_adeudo.aspx?Adeudo=" & Request("Adeudo"))
        End If
    End Sub

    Private Sub DatosPagos_DeleteCommand(ByVal source As Object, ByVal e As System.Web.UI.WebControls.DataGridCommandEventArgs) Handles DatosPagos.DeleteCommand
        ' The first cell's text is compared numerically, so only a positive movement number is
        ' stored in CNumMov and offered for confirmation.
        If e.Item.Cells(0).Text > 0 Then
            CNumMov.Text = e.Item.Cells(0).Text
            ' The confirmation is tied to hid_f, the same field Page_Load tests for "1" on the
            ' next postback before calling EliminarPago, which reads CNumMov from this step.
            Mensaje.confirm("¿Estás Seguro que deseas Eliminar el Pago: " & e.Item.Cells(0).Text, "hid_f")
        End If
    End Sub

    ''' <summary>
    ''' Cancels the movement in CNumMov in three steps on one connection: it checks that the
    ''' movement belongs to the invoice shown, runs CancelacionPagoFactura, then writes a TBitacora
    ''' entry. The grid and header are then reloaded so the paid and owed amounts reflect the
    ''' change.
    ''' </summary>
    Protected Sub EliminarPago()
        Dim comando As New SqlClient.SqlCommand
        Dim cnn As SqlClient.SqlConnection
        Dim select_string As String
        Dim c As String = Application("Conexion")

        ' Se conecta a SQL y Asigna un comando
        '=========================================================================
        Try
            cnn = New SqlClient.SqlConnection(c)
            cnn.Open()
            comando.Connection = cnn
        Catch ex As Exception
            Response.Redirect(Application("PaginaError") + "?back=-1&err=0&ref=Base Datos: " + Application("BD") + ", Servidor: " + Application("Servidor") + "&error=" + Err.Description + "&sql=" + select_string)
        End Try

        ' Verifica que el pago pertenezca a la factura mostrada
        '=========================================================================
        Dim pagoDeFactura As Boolean = False
        Try
            select_string = "Select Count(*) From TMovs Where NumMov = @NumMov and TipoMov in (7) and Cancelado = 0 and NumEmpresa = @NumEmpresa and NumFactura = @NumFactura and NumSerie = @NumSerie"
            comando.CommandText = select_string
            comando.Parameters.Clear()
            comando.Parameters.AddWithValue("@NumMov", CNumMov.Text.ToString)
            comando.Parameters.AddWithValue("@NumEmpresa", CNumEmpresa.Text)
            comando.Parameters.AddWithValue("@NumFactura", CNumFactura.Text)
            comando.Parameters.AddWithValue("@NumSerie", CNumSerie.Text)
            ' ExecuteScalar returns the single Count(*) value; any count above zero means the
            ' movement matches the invoice keys in the text boxes.
            pagoDeFactura = CInt(comando.ExecuteScalar()) > 0
        Catch
            Response.Redirect(Application("PaginaError") + "?back=-1&err=167&error=" + Err.Description + "&sql=" + select_string)
        End Try

        ' When the movement does not match, nothing is changed; the connection is closed and the
        ' page is simply redrawn.
        If Not pagoDeFactura Then
            cnn.Close()
            Call DoDataBind()
            Call DatosFactura()
            Exit Sub
        End If

        Try
            ' @NumUsuario comes from CNumUsuario, set only when the permission check returned 1.
            select_string = "Exec CancelacionPagoFactura @NumMov, @NumUsuario"
            comando.CommandText = select_string
            comando.Parameters.Clear()
            comando.Parameters.AddWithValue("@NumMov", CNumMov.Text.ToString)
            comando.Parameters.AddWithValue("@NumUsuario", CNumUsuario.Text)
            comando.ExecuteNonQuery()
        Catch
            ' This block has no Finally, so the connection is closed here before the redirect ends
            ' the request.
            cnn.Close()
            Response.Redirect(Application("PaginaError") + "?back=-1&ref=aqui el error de la canc&err=-1&error=" + Err.Description + "&sql=" + select_string)
        End Try

        Try
            ' LFactura.Text was filled by DatosFactura on an earlier request, because DatosFactura
            ' runs only after this insert. A Factura of "A" with invoice 123 logs "Canc. Pago
            ' Factura: A" followed by seven spaces and "123".
            select_string = "Insert Into TBitacora (NumUsuario, NumEmpresa, NumFactura, Descripcion) Values (@NumUsuario,@NumEmpresa,@NumFactura,'Canc. Pago Factura: ' + @Factura)"
            comando.CommandText = select_string
            comando.Parameters.Clear()
            comando.Parameters.AddWithValue("@NumUsuario", CNumUsuario.Text)
            comando.Parameters.AddWithValue("@NumEmpresa", CNumEmpresa.Text)
            comando.Parameters.AddWithValue("@NumFactura", CNumFactura.Text)
            comando.Parameters.AddWithValue("@Factura", LFactura.Text)
            comando.ExecuteNonQuery()
        Catch
            cnn.Close()
            Response.Redirect(Application("PaginaError") + "?back=-1&err=118&ref=Cancelacion de Pago a Factura: " + LFactura.Text + "&error=" + Err.Description + "&sql=" + select_string)
        End Try

        cnn.Close()
        ' The grid is rebound first; DatosFactura then reloads the header so MontoPagado, Adeudo
        ' and Fecha_Pago show the values after the cancellation.
        Call DoDataBind()
        Call DatosFactura()
    End Sub

End Class
