Partial Class listar_solo_vehiculos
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
    ''' Each request refreshes the session identifier, checks permission for the requested opcion,
    ''' then sets up the page. A first load binds the grid from the saved search. A postback whose
    ''' hid_f field is "1" runs the confirmed delete or status change. Response.Redirect ends the
    ''' request, so nothing after a redirect runs.
    ''' </summary>
    Private Sub Page_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' Session CadenaLID is rebuilt on every request from the client's remote IP address.
            Session("CadenaLID") = Identificador.ObtenerCadenaLID(Request.ServerVariables("REMOTE_ADDR"))

            Session("idenvalidar") = Identificador.ObtenerIdentificador(CType(Application("Conexion"), String), _
                                                                        CType(Session("IDSession"), String), _
                                                                        CType(Session("idenvalidar"), String), _
                                                                        CType(Request("idenvalidar2"), String), 1)
            idenvalidar.Value = CType(Session("idenvalidar"), String)
        Catch 'idenvalidar(Validador de Identificador) no pude ser el mismo que el idenvalidar2
            ' An exception from either identifier call sends the user to the error page with code
            ' 1100 and the exception text.
            Response.Redirect(CType(Application("PaginaError") + "?back=-1&err=1100&error=" + Err.Description, String))
        End Try

        Dim sql As String
        Dim oClassSelvoto As New ClassSelvoto
        ' Permiso returns 0 for an error, -1 when the user lacks the privilege, 1 when access is
        ' allowed and 2 for a suspended user. Any other value matches no Case, so the page
        ' continues with no title set. A non-numeric opcion makes the Integer conversion throw
        ' here, outside any Try.
        Select Case oClassSelvoto.Permiso(CType(Application("Conexion"), String), CType(Session("idenvalidar"), String), CType(Request("opcion"), Integer))
            Case 0
                Response.Redirect(CType(Application("PaginaError") + "?back=-1" _
                                      + "&err=0" _
                                      + "&ref=" + "Base Datos: " + Application("BD") + "," + " Servidor: " + Application("Servidor") _
                                      + "&error=" + Err.Description, String))
            Case -1
                Session("mensaje1") = "Usuario no tiene Privilegios"
                ' Every denied option stores three session messages and goes to
                ' selvoto.asp?mensaje=1. Only the texts of mensaje2 and mensaje3 differ between
                ' options.
                Select Case Request("opcion")
                    Case (31) 'Baja Vehiculo
                        Session("mensaje2") = "Privilegio Denegado: Baja Vehiculo"
                        Session("mensaje3") = "Opcion: Eliminar Conductor/Vehiculo"
                        Response.Redirect("/centro/selvoto.asp?mensaje=1")
                    Case (34) 'Consulta Vehiculo
                        Session("mensaje2") = "Privilegio Denegado: Consulta Vehiculo"
                        Session("mensaje3") = "Opcion: Consultar Conductor/Vehiculo"
                        Response.Redirect("/centro/selvoto.asp?mensaje=1")
                    Case (32) 'Modificar Vehiculo
                        Session("mensaje2") = "Privilegio Denegado: Modificar Vehiculo"
                        Session("mensaje3") = "Opcion: Editar Conductor/Vehiculo"
                        Response.Redirect("/centro/selvoto.asp?mensaje=1")
                    Case (93) 'Presupuesto Vehiculo
                        Session("mensaje2") = "Privilegio Denegado: Presupuesto Vehiculo"
                        Session("mensaje3") = "Opcion: Cambiar Presupuesto Disponible"
                        Response.Redirect("/centro/selvoto.asp?mensaje=1")
                    Case (33) 'Suspender/Activar Vehiculo
                        Session("mensaje2") = "Privilegio Denegado: Suspender/Activar Vehiculo"
                        Session("mensaje3") = "Opcion: Suspender Conductor/Vehiculo"
                        Response.Redirect("/centro/selvoto.asp?mensaje=1")
                    Case Else
                        Session("mensaje2") = "Privilegio Denegado"
                        Session("mensaje3") = "Opcion: Conductor/Vehiculo"
                        Response.Redirect("/centro/selvoto.asp?mensaje=1")
                End Select

            Case 1
                'OK
                LUsuario.Text = oClassSelvoto.SobreNombre
                CNumUsuario.Text = oClassSelvoto.NumUsuario

                ' This runs on postbacks too, so hdnOperacion always matches the current opcion.
                ' Only 31 ("B") and 33 ("O") set it, and the postback branch needs it to run
                ' BajaVehiculo or CambiaModo. Options 34, 32 and 93 only set the title.
                Select Case Request("opcion")
                    Case (31) 'Baja Vehiculo
                        Titulo.Text = "Baja de Vehiculos"
                        hdnOperacion.Value = "B" 'Baja
                    Case (34) 'Consulta Vehiculo
                        Titulo.Text = "Consulta de Vehiculos"
                    Case (32) 'Modificar Vehiculo
                        Titulo.Text = "Modificacion de Vehiculos"
                    Case (93) 'Presupuesto Vehiculo
                        Titulo.Text = "Presupuesto Disponible de Vehiculos"
                    Case (33) 'Suspender/Activar Vehiculo
                        Titulo.Text = "Suspender/Activar Vehiculos"
                        hdnOperacion.Value = "O" 'Operando
                End Select

            Case 2
                Session("mensaje1") = "Usuario Suspendido"
                Session("mensaje2") = "Pongase en Contacto con"
                Session("mensaje3") = "el Administrador del Sistema"
                Response.Redirect("/centro/selvoto.asp?mensaje=1")
        End Select

        If Not Page.IsPostBack Then
            ' Single quotes are doubled, so O'Neil becomes O''Neil inside the quoted LIKE pattern.
            ' With no saved search the pattern is '%%', which lists every row where one of the
            ' three columns is not null.
            Dim Busqueda As String = Replace(CStr(Session("CBusqueda2")), "'", "''")
            ' Rows whose Descripcion is 'BORRADO.' are excluded. DoDataBind and the grid handlers
            ' read cells by fixed index, so any change to this column list must keep the grid's
            ' column order. BuscarVehiculo builds the same query.
            sql = "Select NumVehiculo" _
                & ", Identificador" _
                & ", NumEmpresa" _
                & ", EstadoOper" _
                & ", Placas" _
                & ", Descripcion" _
                & ", CreditoMax" _
                & ", UnidadDeSaldo" _
                & ", TipoSaldo" _
                & ", Depto=(Select Descripcion From TDeptos Where NumDepto = TVehiculos.NumDepto)" _
                & ", Siglas=(Select Siglas From TEmpresas Where NumEmpresa = TVehiculos.NumEmpresa) " _
                & "From TVehiculos " _
                & "Where Descripcion <> 'BORRADO.' and " _
                & "(Identificador Like '%" + Busqueda + "%' or Placas like '%" + Busqueda + "%' or Descripcion like '%" + Busqueda + "%') " _
                & "Order by Descripcion"

            ' Paging, search and the post-action rebinds reuse this saved query. Session keys are
            ' not case-sensitive, so the "sql" key read in BajaVehiculo and CambiaModo finds this
            ' value.
            Session("Sql") = sql
            DoDataBind(sql)

            ' A missing session value compares equal to "" in Visual Basic, so with no earlier
            ' search the text box is left unchanged.
            If Session("CBusqueda2") <> "" Then
                CBusqueda2.Text = CType(Session("CBusqueda2"), String)
            End If

            CBusqueda2.Attributes.Add("onkeypress", "javascript: submitbuscar('BtnBuscarVehiculo');")
        Else
            ' EditCommand passes "hid_f" to Mensaje.confirm for options 31 and 33. Only a later
            ' post carrying "1" in that field reaches the data-changing methods.
            If Request.Form("hid_f") = "1" Then
                Request.Form("hid_f").Replace("1", "0")
                ' Both the hidden operation code and the opcion must agree. For example, "B" with
                ' opcion 31 runs the delete, while "B" with any other opcion does nothing.
                If hdnOperacion.Value = "B" AndAlso Request("opcion") = 31 Then
                    BajaVehiculo()
                ElseIf hdnOperacion.Value = "O" AndAlso Request("opcion") = 33 Then
                    CambiaModo()
                End If
            End If
        End If
        ' BajaVehiculo and CambiaModo set Avance to "1" when they finish. The client click
        ' handlers added in DoDataBind reset it to 0.
        If Avance.Value = "1" Then
            Javascript.SetFocusControl("CBusqueda2", Page)
        End If
    End Sub

    ''' <summary>
    ''' Opens a connection from Application("Conexion") and fills table TVehiculos from the given
    ''' query. It binds the grid, then adjusts each row shown on the current page. The connection is
    ''' closed in Finally, also after a failed query.
    ''' </summary>
    Protected Sub DoDataBind(ByVal Sql As String)
        Dim oDataSet As DataSet
        Dim oCommand As SqlClient.SqlDataAdapter
        Dim oConnection As SqlClient.SqlConnection
        Dim Conexion As String

        Conexion = CType(Application("Conexion"), String)

        Try
            oConnection = New SqlClient.SqlConnection(Conexion)
            oConnection.Open()
        Catch
            ' If the connection fails to open, the user goes to the error page with the database
            ' and server names from Application state.
            Response.Redirect(CType(Application("PaginaError") + "?back=-1" _
                                  + "&err=0" _
                                  + "&ref=" + "Base Datos: " + Application("BD") + "," + " Servidor: " + Application("Servidor") _
                                  + "&error=" + Err.Description, String))
        End Try

        Try
            oCommand = New SqlClient.SqlDataAdapter(Sql, oConnection)
            oDataSet = New DataSet()
            oCommand.Fill(oDataSet, "TVehiculos")


            ' Callers set CurrentPageIndex before calling this method. After DataBind, Items holds
            ' only the rows of that page, so the loop below touches just those rows.
            DatosVehiculo.DataSource = oDataSet.Tables("TVehiculos").DefaultView
            DatosVehiculo.DataBind()

            Dim i As Integer
            For i = 0 To DatosVehiculo.Items.Count - 1
                If CType(Request("opcion"), Double) = 31 Then 'Eliminar Vehículo
                    ' For a delete, clicking cell 7 resets Avance and calls cambio_identificador
                    ' with cell 9's text and the CLocalizacion field. BajaVehiculo later puts
                    ' CLocalizacion.Value into its identifier error link.
                    DatosVehiculo.Items(i).Cells(7).Attributes("onclick") = "document.forma.Avance.value=0;cambio_identificador('','" & DatosVehiculo.Items(i).Cells(9).Text & "',document.forma.CLocalizacion);"
                End If
                If CType(Request("opcion"), Double) = 33 Then 'Suspender/Activar
                    DatosVehiculo.Items(i).Cells(7).Attributes("onclick") = "document.forma.Avance.value=0"
                End If
                ' Request lookups ignore case, so "Opcion" reads the same value as "opcion". Rows
                ' with "2" in cell 11 get their action cell disabled, so they cannot be picked.
                If CType(Request("Opcion"), Double) = 93 And DatosVehiculo.Items(i).Cells(11).Text = "2" Then 'Presupuesto disponible, tipo de presupuesto personal
                    DatosVehiculo.Items(i).Cells(7).Enabled = False
                End If
                ' Cell 10 chooses the display of cell 5. "0" formats it as currency; any other
                ' value formats it as a number followed by " lt". With -1, both functions use the
                ' server's regional default for decimals.
                If DatosVehiculo.Items(i).Cells(10).Text = "0" Then
                    DatosVehiculo.Items(i).Cells(5).Text = FormatCurrency(DatosVehiculo.Items(i).Cells(5).Text, -1)
                Else
                    DatosVehiculo.Items(i).Cells(5).Text = FormatNumber(DatosVehiculo.Items(i).Cells(5).Text, -1) & " lt"
                End If

                ' Rows whose cell 1 holds "0" (the EstadoOper value CambiaModo writes when
                ' suspending) get a red background with white text.
                If DatosVehiculo.Items(i).Cells(1).Text = "0" Then
                    DatosVehiculo.Items(i).BackColor = Drawing.Color.Red
                    DatosVehiculo.Items(i).ForeColor = Drawing.Color.White
                End If
            Next

        Catch
            ' A failure while filling or formatting sends the user to the error page with code -1
            ' and the query text.
            Response.Redirect(CType(Application("PaginaError") + "?back=-1" _
                                  + "&err=-1" _
                                  + "&error=" + Err.Description _
                                  + "&sql=" + Sql, String))
        Finally
            oConnection.Close()
        End Try

    End Sub

    'PageIndexChanged event handler
    Private Sub DatosVehiculo_PageIndexChanged(ByVal source As Object, ByVal e As System.Web.UI.WebControls.DataGridPageChangedEventArgs) Handles DatosVehiculo.PageIndexChanged
        ' Set CurrentPageIndex to the page the user clicked.
        DatosVehiculo.CurrentPageIndex = e.NewPageIndex
        ' Rebinds from the saved query so the new page shows the same search results.
        DoDataBind(CType(Session("Sql"), String))
    End Sub

    'DatosVehiculo.EditCommand event handler
    Private Sub DatosVehiculo_EditCommand(ByVal source As Object, ByVal e As System.Web.UI.WebControls.DataGridCommandEventArgs) Handles DatosVehiculo.EditCommand
        ' This compares text, not numbers. "15" passes because "1" sorts after "0", while an empty
        ' cell or "0" fails and nothing happens.
        If e.Item.Cells(0).Text > "0" Then
            ' BajaVehiculo and CambiaModo read these three controls on the confirming postback.
            ' This is their only source for the vehicle's number, company and description.
            CNumEmpresa.Text = e.Item.Cells(8).Text
            CNumVehiculo.Text = e.Item.Cells(0).Text
            CDescripcion.Text = e.Item.Cells(4).Text
            Select Case Request("opcion")
                Case (31) 'Baja de vehiculos
                    ' Nothing is deleted here. The confirm dialog only sets up the hid_f postback
                    ' that Page_Load turns into a call to BajaVehiculo.
                    Mensaje.confirm("La eliminación de este registro, incluye eliminar todos los movimientos que dependen de él. Esta seguro que desea eliminarlo ?", "hid_f")
                Case (34) 'Consulta de vehiculos
                    ' Consult, modify and budget open separate pages and pass the company, the
                    ' vehicle number and the current idenvalidar.
                    Response.Redirect("/centro/vehiculos/consulta_vehiculo.aspx?tipo=2&NumEmpresa=" & e.Item.Cells(8).Text & "&NumVehiculo=" & e.Item.Cells(0).Text & "&idenvalidar=" & idenvalidar.Value.ToString())
                Case (32) 'Modificar vehiculo
                    Response.Redirect("/centro/vehiculos/modifica_vehiculo.aspx?tipo=2&NumEmpresa=" & e.Item.Cells(8).Text & "&NumVehiculo=" & e.Item.Cells(0).Text & "&idenvalidar=" & idenvalidar.Value.ToString())
                Case (93) 'Presupuesto
                    Response.Redirect("/centro/vehiculos/presupuesto_vehiculo.aspx?tipo=2&NumEmpresa=" & e.Item.Cells(8).Text & "&NumVehiculo=" & e.Item.Cells(0).Text & "&idenvalidar=" & idenvalidar.Value.ToString())
                Case (33) 'Suspender/Activar
                    ' Cell 1 holds EstadoOper. A value of 1 offers suspension and any other value
                    ' offers activation. The session flag tells CambiaModo on the next request
                    ' which update to run.
                    If e.Item.Cells(1).Text = 1 Then 'Campo EstadoOper. Si se quiere suspender el vehiculo:
                        Session("hdnEstadoOper") = "suspender"
                        Mensaje.confirm("Seguro que quiere Suspender a " & Trim(e.Item.Cells(4).Text), "hid_f")
                    Else 'Si se quiere activarlo
                        Session("hdnEstadoOper") = "activar"
                        Mensaje.confirm("Seguro que quiere Activar a " & Trim(e.Item.Cells(4).Text), "hid_f")
                    End If
            End Select
        End If
    End Sub

    Private Sub BtnBuscarVehiculo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnBuscarVehiculo.Click
        BuscarVehiculo()
    End Sub

    ''' <summary>
    ''' Mode 2 builds an identifier from the posted idenvalidar and idenvalidar2. The result becomes
    ''' the search text, and the normal search then runs with it.
    ''' </summary>
    Private Sub BtnLeer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnLeer.Click
        Try
            CBusqueda2.Text = Identificador.ObtenerIdentificador(CType(Application("Conexion"), String), _
                                                                 CType(Session("IDSession"), String), _
                                                                 Request("idenvalidar"), Request("idenvalidar2"), 2)
        Catch
            'idenvalidar(Validador de Identificador) no pude ser el mismo que el idenvalidar2
            Response.Redirect(CType(Application("PaginaError") + "?back=-1&err=1100&error=" + Err.Description, String))
        End Try

        BuscarVehiculo()
    End Sub

    ''' <summary>
    ''' Saves the search box text to the session, so later first loads restore both the filter and
    ''' the box. It then builds the list query, resets paging and binds.
    ''' </summary>
    Protected Sub BuscarVehiculo()

        Dim Sql As String

        Session("CBusqueda2") = CBusqueda2.Text
        Dim Busqueda As String = Replace(CStr(Session("CBusqueda2")), "'", "''")

        Sql = "Select NumVehiculo" _
            & ", Identificador" _
            & ", NumEmpresa" _
            & ", EstadoOper" _
            & ", Placas" _
            & ", Descripcion" _
            & ", CreditoMax" _
            & ", UnidadDeSaldo" _
            & ", TipoSaldo" _
            & ", Depto=(Select Descripcion From TDeptos Where NumDepto = TVehiculos.NumDepto)" _
            & ", Siglas=(Select Siglas From TEmpresas Where NumEmpresa = TVehiculos.NumEmpresa) " _
            & "From TVehiculos " _
            & "Where Descripcion <> 'BORRADO.' and " _
            & "(Identificador like '%" + Busqueda + "%' or Placas Like '%" + Busqueda + "%' or Descripcion Like '%" + Busqueda + "%')  " _
            & "Order by Descripcion"

        Session("Sql") = Sql
        ' Resetting to page 0 makes new results start at their first page. The index then cannot
        ' point past the last page of a shorter result.
        DatosVehiculo.CurrentPageIndex = 0
        DoDataBind(Sql)
    End Sub

    ''' <summary>
    ''' Deletes the selected vehicle, releases its identifiers and writes a log row, all in one
    ''' transaction. A failed step rolls back and redirects with its own code: 202, 374, 118 or 222.
    ''' </summary>
    Protected Sub BajaVehiculo()
        Dim oConnection As SqlClient.SqlConnection
        Dim Conexion As String
        Dim oCommand As New SqlClient.SqlCommand
        Dim Sql As String
        Dim otransaction As SqlClient.SqlTransaction
        Conexion = CType(Application("Conexion"), String)

        Try
            oConnection = New SqlClient.SqlConnection(Conexion)
            oConnection.Open()
            ' All three statements run through this command and its transaction, so they either
            ' commit together or roll back together.
            otransaction = oConnection.BeginTransaction("BajaVehiculo")
            oCommand.Connection = oConnection
            oCommand.Transaction = otransaction
        Catch
            Response.Redirect(CType(Application("PaginaError") + "?back=-1" _
            + "&err=0" _
            + "&ref=" + "Base Datos: " + Application("BD") + "," + " Servidor: " + Application("Servidor") _
            + "&error=" + Err.Description, String))
        End Try

        ' The parameters are added once and shared by the delete, the update and the insert. Left
        ' keeps at most the first 42 characters of the description and leaves shorter text whole.
        oCommand.Parameters.AddWithValue("@NumVehiculo", CNumVehiculo.Text.ToString)
        oCommand.Parameters.AddWithValue("@NumUsuario", CNumUsuario.Text)
        oCommand.Parameters.AddWithValue("@NumEmpresa", CNumEmpresa.Text)
        oCommand.Parameters.AddWithValue("@Descripcion", Left(CDescripcion.Text, 42))

        Try
            ' The delete matches on NumVehiculo alone; NumEmpresa is used only in the log row.
            Sql = "Delete From TVehiculos Where NumVehiculo = @NumVehiculo"
            oCommand.CommandText = Sql
            oCommand.ExecuteNonQuery()
        Catch
            otransaction.Rollback()
            oConnection.Close()
            Response.Redirect(CType(Application("PaginaError") + "?back=-2" _
            + "&err=202" _
            + "&ref=" + CNumVehiculo.Text.ToString _
            + "&error=" + Err.Description _
            + "&sql=" + Sql, String))
        End Try

        Try
            ' Identifier rows of other location types with the same NumProp are not touched.
            Sql = "Update TIdentificadores set TLocalizacionId = 0, NumProp = 0 Where NumProp = @NumVehiculo and TLocalizacionId = 6"
            oCommand.CommandText = Sql
            oCommand.ExecuteNonQuery()
        Catch
            otransaction.Rollback()
            oConnection.Close()
            Response.Redirect(CType(Application("PaginaError") + "?back=-2" _
            + "&err=374" _
            + "&ref2=" + CLocalizacion.Value _
            + "&error=" + Err.Description _
            + "&sql=" + Sql, String))
        End Try

        Try
            ' The log description is built in SQL, so the stored text is 'Baja de Vehiculo: '
            ' followed by the truncated description.
            Sql = "Insert Into TBitacora (NumUsuario, NumEmpresa, NumVehiculo, Descripcion) " & _
            "Values (@NumUsuario, @NumEmpresa, @NumVehiculo, 'Baja de Vehiculo: ' + @Descripcion)"
            oCommand.CommandText = Sql
            oCommand.ExecuteNonQuery()
        Catch
            otransaction.Rollback()
            oConnection.Close()
            Response.Redirect(CType(Application("PaginaError") + "?back=-2" _
            + "&err=118" _
            + "&ref=" + "Baja de Vehiculo: " + CDescripcion.Text _
            + "&error=" + Err.Description _
            + "&sql=" + Sql, String))
        End Try

        Try
            ' Finally runs even when the catch redirects, so the connection is closed and the grid
            ' is rebound from the saved query in both cases.
            otransaction.Commit()
        Catch
            otransaction.Rollback()
            Response.Redirect(CType(Application("PaginaError") + "?back=-2" _
            + "&err=222" _
            + "&ref=" + CNumVehiculo.Text.ToString _
            + "&error=" + Err.Description _
            + "&sql=" + Sql, String))
        Finally
            oConnection.Close()
            DoDataBind(CType(Session("sql"), String))
        End Try

        ' Setting Avance to "1" makes Page_Load move focus back to the search box.
        Avance.Value = "1"

    End Sub

    ''' <summary>
    ''' Suspends or activates the vehicle chosen in EditCommand in one transaction: a status update,
    ''' then a log insert. Stage holds the error code for the update, 278 for suspend or 279 for
    ''' activate. A failed commit reports Stage + 2, so 280 or 281.
    ''' </summary>
    Protected Sub CambiaModo()
        Dim oConnection As SqlClient.SqlConnection
        Dim Conexion As String
        Dim oCommand As New SqlClient.SqlCommand
        Dim sql, sql2 As String
        Dim otransaction As SqlClient.SqlTransaction
        Dim Stage As Integer
        Dim Descripcion As String

        Conexion = CType(Application("Conexion"), String)

        Try
            oConnection = New SqlClient.SqlConnection(Conexion)
            oConnection.Open()
            otransaction = oConnection.BeginTransaction("suspenderVehiculo")
            oCommand.Connection = oConnection
            oCommand.Transaction = otransaction
        Catch
            Response.Redirect(CType(Application("PaginaError") + "?back=-1" _
            + "&err=0" _
            + "&ref=" + "Base Datos: " + Application("BD") + "," + " Servidor: " + Application("Servidor") _
            + "&error=" + Err.Description, String))
        End Try

        ' EditCommand must have set the session flag on an earlier request. If it is missing,
        ' ToString throws. Any text other than the two cases leaves sql and sql2 unset.
        Select Case Session("hdnEstadoOper").ToString
            Case ("suspender")
                sql = "Update TVehiculos Set EstadoOper = 0 Where NumVehiculo = @NumVehiculo"

                sql2 = "Insert Into TBitacora (NumUsuario, NumEmpresa, NumVehiculo, Descripcion) " & _
                "Values (@NumUsuario, @NumEmpresa, @NumVehiculo, 'Susp de Vehiculo: ' + @Descripcion)"
                Stage = 278
                Descripcion = "Vehiculo Suspendido"
            Case ("activar")
                sql = "Update TVehiculos Set EstadoOper = 1 Where NumVehiculo = @NumVehiculo"

                sql2 = "Insert Into TBitacora (NumUsuario, NumEmpresa, NumVehiculo, Descripcion) " & _
                "Values (@NumUsuario, @NumEmpresa, @NumVehiculo, 'Activar Vehiculo: ' + @Descripcion)"
                Stage = 279
                Descripcion = "Vehiculo Activado"
        End Select

        ' The four parameters are shared by the update and the log insert. The description is cut
        ' to 42 characters, as in BajaVehiculo.
        oCommand.Parameters.AddWithValue("@NumVehiculo", CNumVehiculo.Text)
        oCommand.Parameters.AddWithValue("@NumUsuario", CNumUsuario.Text)
        oCommand.Parameters.AddWithValue("@NumEmpresa", CNumEmpresa.Text)
        oCommand.Parameters.AddWithValue("@Descripcion", Left(CDescripcion.Text, 42))

        Try
            oCommand.CommandText = sql
            oCommand.ExecuteNonQuery()
            ' The message is queued right after the update, before the log insert and the commit.
            Mensaje.alert(Descripcion)
        Catch
            otransaction.Rollback()
            oConnection.Close()
            Response.Redirect(CType(Application("PaginaError") + "?back=-1" _
            + "&err=" + Stage.ToString _
            + "&ref=" + CNumVehiculo.Text _
            + "&error=" + Err.Description _
            + "&sql=" + sql, String))
        End Try

        Try
            oCommand.CommandText = sql2
            oCommand.ExecuteNonQuery()
        Catch
            otransaction.Rollback()
            oConnection.Close()
            ' A failed log insert reports code 118, the same code BajaVehiculo uses for its log
            ' step.
            Response.Redirect(CType(Application("PaginaError") + "?back=-1" _
            + "&err=118" _
            + "&ref=" + "Suspender o Activar de Vehiculo: " + CDescripcion.Text _
            + "&error=" + Err.Description _
            + "&sql=" + sql2, String))
        End Try

        Try
            ' Finally closes the connection and rebinds the grid, so the changed EstadoOper shows
            ' with the right row colour.
            otransaction.Commit()
        Catch
            otransaction.Rollback()
            Response.Redirect(CType(Application("PaginaError") + "?back=-1" _
            + "&err=" + (Stage + 2).ToString _
            + "&ref=" + CNumVehiculo.Text _
            + "&error=" + Err.Description _
            + "&sql=" + sql, String))
        Finally
            oConnection.Close()
            DoDataBind(CType(Session("sql"), String))
        End Try

        ' Setting Avance to "1" makes Page_Load move focus back to the search box.
        Avance.Value = "1"
    End Sub

    Private Sub BtnAlta_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnAlta.Click
        ' Passes the current identifier value on to the add-vehicle list page.
        Response.Redirect("/centro/vehiculos/listar_alta_vehiculo.aspx?idenvalidar=" & idenvalidar.Value)
    End Sub

    Private Sub DatosVehiculo_DeleteCommand(ByVal source As Object, ByVal e As System.Web.UI.WebControls.DataGridCommandEventArgs) Handles DatosVehiculo.DeleteCommand
        ' The same text comparison as in EditCommand screens out empty or "0" vehicle numbers
        ' before the redirect, which passes the current opcion on.
        If e.Item.Cells(0).Text > "0" Then
            Response.Redirect("/centro/vehiculos/listar_vehiculos.aspx?opcion=" & Request("opcion") & "&NumEmpresa=" & e.Item.Cells(8).Text & "&NumVehiculo=" & e.Item.Cells(0).Text & "&idenvalidar=" & idenvalidar.Value.ToString())
        End If
    End Sub

End Class
