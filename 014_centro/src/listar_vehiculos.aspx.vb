Imports System.Data.SqlClient
Imports System.Data
Imports Microsoft.VisualBasic
Imports System.Math
Imports System.Drawing.Color
Partial Class listar_vehiculos
    Inherits System.Web.UI.Page

#Region " Código generado por el Diseñador de Web Forms "

    'El Diseñador de Web Forms requiere esta llamada.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()

    End Sub

    ''' <summary>
    ''' Runs on the page's Init event, before Load, and only calls the designer's empty setup
    ''' routine.
    ''' </summary>
    Private Sub Page_Init(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Init
        'CODEGEN: el Diseñador de Web Forms requiere esta llamada de método
        'No la modifique con el editor de código.
        InitializeComponent()
    End Sub

#End Region

    ''' <summary>
    ''' Each request first revalidates the session, then checks the user's permission for the option
    ''' in the query string. Only after that does it either build the vehicle list on a first load,
    ''' or carry out a confirmed delete or suspend/activate on a postback where hid_f is "1".
    ''' </summary>
    Private Sub Page_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'Poner aquí el código de usuario para inicializar la página

        '---------------- AutoValidacion de Session ------------------------------------------
        Try
            Session("CadenaLID") = Identificador.ObtenerCadenaLID(Request.ServerVariables("REMOTE_ADDR"))
            ' The identifier obtained here is written back to the session and copied to the hidden
            ' idenvalidar field, which the consult, edit and budget links carry forward. Any
            ' exception in these three steps sends the user to the error page with code 1100.
            Session("idenvalidar") = Identificador.ObtenerIdentificador(Application("Conexion"), Session("IDSession"), Session("idenvalidar"), Request("idenvalidar2"), 1)
            idenvalidar.Value = Session("idenvalidar")
        Catch
            Response.Redirect(Application("PaginaError") & "?back=-1&err=1100&error=" & Err.Description)
        End Try
        '---------------- Fin AutoValidacion de Session --------------------------------------

        'Verifica si tiene permisos
        '-----------------------------------------------
        Dim Sql As String
        Dim Perm As New ClassSelvoto()
        ' Results 0 (read error), -1 (no privilege), 1 (allowed) and 2 (suspended user) are
        ' handled. Response.Redirect ends the request, so nothing after a redirect in these
        ' branches runs.
        Select Case Perm.Permiso(Application("Conexion"), Session("idenvalidar"), Request("opcion"))
            Case 0 'Error de lectura
                Response.Redirect(Application("PaginaError") & "?back=-1&err=0&ref=Base Datos: " & Application("BD") & ", Servidor: " & Application("Servidor") & "&error=" & Err.Description)
            Case -1 'No tiene Permisos
                Session("mensaje1") = "Usuario no tiene Privilegios"
                ' Options 31, 32, 33, 34 and 93 get a specific denial message before redirecting.
                ' Any other option falls through to the generic redirect below with only mensaje1
                ' set.
                Select Case Request("opcion")
                    Case 31
                        Session("mensaje2") = "Privilegio Denegado: Baja Vehiculo"
                        Session("mensaje3") = "Opcion: Eliminar Conductor/Vehiculo"
                        Response.Redirect("/centro/selvoto.asp?mensaje=1")
                    Case 34
                        Session("mensaje2") = "Privilegio Denegado: Consulta Vehiculo"
                        Session("mensaje3") = "Opcion: Consultar Conductor/Vehiculo"
                        Response.Redirect("/centro/selvoto.asp?mensaje=1")
                    Case 32
                        Session("mensaje2") = "Privilegio Denegado: Modificar Vehiculo"
                        Session("mensaje3") = "Opcion: Editar Conductor/Vehiculo"
                        Response.Redirect("/centro/selvoto.asp?mensaje=1")
                    Case 93
                        Session("mensaje2") = "Privilegio Denegado: Presupuesto Vehiculo"
                        Session("mensaje3") = "Opcion: Cambiar Presupuesto Disponible"
                        Response.Redirect("/centro/selvoto.asp?mensaje=1")
                    Case 33
                        Session("mensaje2") = "Privilegio Denegado: Suspender/Activar Vehiculo"
                        Session("mensaje3") = "Opcion: Suspender Conductor/Vehiculo"
                        Response.Redirect("/centro/selvoto.asp?mensaje=1")
                End Select
                Response.Redirect("/centro/selvoto.asp?mensaje=1")
            Case 1 'Tiene Permisos
                ' The user number shown here is later read back from this control as @NumUsuario
                ' for the log entries written by the delete and suspend/activate routines.
                LUsuario.Text = Perm.SobreNombre
                CNumUsuario.Text = Perm.NumUsuario

                ' The option also picks the page title and points the change-company button back
                ' at the company list with the same option. Options outside these five leave the
                ' title and button unchanged.
                Select Case Request("opcion")
                    Case 31
                        Titulo.Text = "Baja de Vehiculos"
                        BtnCambiarEmpresa.Attributes("onclick") = "location='/centro/vehiculos/listar_empresas_vehiculo.aspx?opcion=31';"
                        ' hdnOperacion is set again on every allowed request. The postback branch
                        ' requires both this flag and the matching option before it deletes or
                        ' changes state.
                        hdnOperacion.Value = "B"
                    Case 34
                        Titulo.Text = "Consulta de Vehiculos"
                        BtnCambiarEmpresa.Attributes("onclick") = "location='/centro/vehiculos/listar_empresas_vehiculo.aspx?opcion=34';"
                    Case 32
                        Titulo.Text = "Modificacion de Vehiculos"
                        BtnCambiarEmpresa.Attributes("onclick") = "location='/centro/vehiculos/listar_empresas_vehiculo.aspx?opcion=32';"
                    Case 93
                        Titulo.Text = "Presupuesto Disponible de Vehiculos"
                        BtnCambiarEmpresa.Attributes("onclick") = "location='/centro/vehiculos/listar_empresas_vehiculo.aspx?opcion=93';"
                    Case 33
                        Titulo.Text = "Suspender/Activar Vehiculos"
                        BtnCambiarEmpresa.Attributes("onclick") = "location='/centro/vehiculos/listar_empresas_vehiculo.aspx?opcion=33';"
                        hdnOperacion.Value = "O"
                End Select
            Case 2
                Session("mensaje1") = "Usuario Suspendido"
                Session("mensaje2") = "Pongase en Contacto con"
                Session("mensaje3") = "el Administrador del Sistema"
                Session("mensaje4") = ""
                Response.Redirect("/centro/selvoto.asp?mensaje=1")
        End Select


        If Not Page.IsPostBack Then
            ' Rows whose description is 'BORRADO.' are excluded. The one search text is matched
            ' against identifier, plates and description.
            Sql = "Select NumVehiculo, Identificador, EstadoOper, Placas, Descripcion, CreditoMax, UnidadDeSaldo, TipoSaldo, " & _
                       "Depto=(Select Descripcion From TDeptos Where NumDepto = TVehiculos." & _
                       "NumDepto) From TVehiculos Where NumEmpresa = @NumEmpresa and Descripcion <> 'BORRADO.' " & _
                       " and (Identificador like @Busqueda or Placas like @Busqueda or Descripcion like @Busqueda) " & _
                       "Order by Descripcion"

            ' DoDataBind reads the company and search text from the session, so the company must
            ' be stored before the first bind. The query is stored too, so paging and the
            ' post-update rebinds can rerun it.
            Session("NumEmpresaSql") = Request("NumEmpresa")
            Session("Sql") = Sql
            DoDataBind(Sql)
            '---------------------------Traemos el Nombre de la Empresa-------------------------
            Dim comBD3 As New SqlCommand
            Dim conBD3 As SqlConnection
            Dim drBD3 As SqlDataReader
            Dim ConBDStr3 As String
            ConBDStr3 = Application("Conexion")
            Try
                conBD3 = New SqlConnection(ConBDStr3)
                conBD3.Open()
                comBD3.Connection = conBD3
            Catch
                Response.Redirect(Application("PaginaError") & "?back=-1&err=0&ref=Base Datos: " & Application("BD") & ", Servidor: " & Application("Servidor") & "&error=" & Err.Description)
            End Try
            Try
                Sql = "Select NumEmpresa, RazonSocial, Siglas, RFC From TEmpresas Where NumEmpresa = @NumEmpresa"
                comBD3.CommandText = Sql
                comBD3.Parameters.AddWithValue("@NumEmpresa", Request("NumEmpresa"))
                ' If the company number matches no row, Read returns False and reading the first
                ' field throws, so the catch below redirects with code 160.
                drBD3 = comBD3.ExecuteReader()
                drBD3.Read()
                CNumEmpresa.Text = drBD3("NumEmpresa")
                CRazonSocial.Text = drBD3("RazonSocial")
                CSiglas.Text = drBD3("Siglas")
                CRFC.Text = drBD3("RFC")
            Catch
                If drBD3 IsNot Nothing Then drBD3.Close()
                conBD3.Close()
                Response.Redirect(Application("PaginaError") & "?back=-1&err=160&ref=" & Request("NumEmpresa") & "&error=" & Err.Description & "&sql=" & Sql)
            End Try
            drBD3.Close()
            conBD3.Close()
            '---------------------------Fin de Nombre de la Empresa-------------------------
            If Session("CBusqueda2") <> "" Then
                CBusqueda2.Text = Session("CBusqueda2")
            End If

            CBusqueda2.Attributes.Add("onkeypress", "javascript: submitbuscar('BtnBuscarVehiculo');")

        ElseIf Request.Form("hid_f") = "1" Then
            Request.Form("hid_f").Replace("1", "0")

            ' Reached after the confirmation raised by the item command handler. Option 31 deletes
            ' the selected vehicle and option 33 suspends or activates it, using the number and
            ' description that handler stored in CNumVehiculo and CDescripcion.
            If hdnOperacion.Value = "B" AndAlso Request("opcion") = 31 Then
                BajaVehiculo()
            ElseIf hdnOperacion.Value = "O" AndAlso Request("opcion") = 33 Then
                CambiaModo()
            End If
        End If

        ' Avance is set to "1" after a delete or state change and set to 0 by the row buttons'
        ' client script, so focus returns to the search box only after an update.
        If Avance.Value = "1" Then
            Javascript.SetFocusControl("CBusqueda2", Me.Page)
        End If

    End Sub

    Protected Sub DoDataBind(ByVal Sql As String)
        Dim ConBDStr As String
        Dim conBD As SqlConnection
        Dim ConADO As SqlDataAdapter
        Dim ds As DataSet

        ConBDStr = Application("Conexion")
        Try
            conBD = New SqlConnection(ConBDStr)
            conBD.Open()
        Catch
            Response.Redirect(Application("PaginaError") & "?back=-1&err=0&ref=Base Datos: " & Application("BD") & ", Servidor: " & Application("Servidor") & "&error=" & Err.Description)
        End Try
        Try
            ConADO = New SqlDataAdapter(Sql, conBD)
            ConADO.SelectCommand.Parameters.AddWithValue("@NumEmpresa", Session("NumEmpresaSql"))
            ' The search text is wrapped in wildcards, so "ABC" becomes "%ABC%". An empty search
            ' becomes "%%", which matches every vehicle of the company whose searched columns are
            ' not all null.
            ConADO.SelectCommand.Parameters.AddWithValue("@Busqueda", "%" & Session("CBusqueda2") & "%")
            ds = New DataSet
            ConADO.Fill(ds, "TVehiculos")
            DatosVehiculo.DataSource = ds.Tables("TVehiculos").DefaultView
            DatosVehiculo.DataBind()

            Dim i As Integer
            ' Cell positions follow the grid's column layout; cell 6 holds the row's command
            ' button.
            For i = 0 To DatosVehiculo.Items.Count - 1
                If Request("opcion") = 31 Then
                    ' For deletions the button resets Avance and hands the text of cell 7 and the
                    ' CLocalizacion hidden field to the client function cambio_identificador.
                    ' CLocalizacion's value later appears in the error reference of the identifier
                    ' update.
                    DatosVehiculo.Items(i).Cells(6).Attributes("onclick") = "document.forma.Avance.value=0;cambio_identificador('','" & DatosVehiculo.Items(i).Cells(7).Text & "',document.forma.CLocalizacion);"
                End If
                If Request("opcion") = 33 Then
                    DatosVehiculo.Items(i).Cells(6).Attributes("onclick") = "document.forma.Avance.value=0"
                End If
                ' With option 93, a row whose cell 9 reads "2" gets a disabled button, so its
                ' budget cannot be opened from this list.
                If Request("Opcion") = 93 And DatosVehiculo.Items(i).Cells(9).Text = "2" Then
                    DatosVehiculo.Items(i).Cells(6).Enabled = False
                End If
                ' Cell 8 picks how cell 4 is shown: "0" formats it as currency, and anything else
                ' as a plain number followed by " lt". The -1 asks for the regional default number
                ' of decimals.
                If DatosVehiculo.Items(i).Cells(8).Text = "0" Then
                    DatosVehiculo.Items(i).Cells(4).Text = FormatCurrency(DatosVehiculo.Items(i).Cells(4).Text, -1, , ,)
                Else
                    DatosVehiculo.Items(i).Cells(4).Text = FormatNumber(DatosVehiculo.Items(i).Cells(4).Text, -1, , ,) & " lt"
                End If

                ' A row whose cell 1 reads "0" is painted red on white. The option-33 handler
                ' reads the same cell to choose between suspending (1) and activating (anything
                ' else).
                If DatosVehiculo.Items(i).Cells(1).Text = "0" Then
                    DatosVehiculo.Items(i).BackColor = Red
                    DatosVehiculo.Items(i).ForeColor = White
                End If
            Next

        Catch

            Response.Redirect(Application("PaginaError") & "?back=-1&err=-1&error=" & Err.Description & "&sql=" & Sql)
        Finally
            ' Closing in Finally covers both the normal path and the redirect out of the catch.
            conBD.Close()
        End Try
    End Sub


    ''' <summary>
    ''' Only the page index changes; the stored query is rerun with the session's company and search
    ''' text, so paging keeps the current filter.
    ''' </summary>
    Private Sub DatosVehiculo_PageIndexChanged(ByVal source As Object, ByVal e As System.Web.UI.WebControls.DataGridPageChangedEventArgs) Handles DatosVehiculo.PageIndexChanged
        DatosVehiculo.CurrentPageIndex = e.NewPageIndex
        DoDataBind(Session("Sql"))
    End Sub

    Private Sub DatosVehiculo_ItemCommand(ByVal source As Object, ByVal e As System.Web.UI.WebControls.DataGridCommandEventArgs) Handles DatosVehiculo.ItemCommand
        ' The comparison is between strings, so a row is handled only when its first cell's text
        ' sorts after "0". An empty cell or the text "0" does nothing.
        If e.Item.Cells(0).Text > "0" Then
            ' These two labels carry the chosen vehicle's number and description across the
            ' confirmation postback, where BajaVehiculo and CambiaModo read them.
            CNumVehiculo.Text = e.Item.Cells(0).Text
            CDescripcion.Text = e.Item.Cells(3).Text
            Select Case Request("opcion")
                Case 31
                    ' The confirmation targets the hid_f field, and the Load handler acts only
                    ' when that field posts back as "1".
                    Mensaje.confirm("La eliminación de este registro, incluye eliminar todos los movimientos que dependen de él. Esta seguro que desea eliminarlo ?", "hid_f")

                Case 34
                    Response.Redirect("/centro/vehiculos/consulta_vehiculo.aspx?tipo=1&NumEmpresa=" + CNumEmpresa.Text + "&NumVehiculo=" + e.Item.Cells(0).Text + "&idenvalidar=" + idenvalidar.Value.ToString)
                Case 32
                    Response.Redirect("/centro/vehiculos/modifica_vehiculo.aspx?tipo=1&NumEmpresa=" + CNumEmpresa.Text + "&NumVehiculo=" + e.Item.Cells(0).Text + "&idenvalidar=" + idenvalidar.Value.ToString)
                Case 93
                    Response.Redirect("/centro/vehiculos/presupuesto_vehiculo.aspx?tipo=1&NumEmpresa=" + CNumEmpresa.Text + "&NumVehiculo=" + e.Item.Cells(0).Text + "&idenvalidar=" + idenvalidar.Value.ToString)
                Case 33
                    ' The choice is kept in the session because CambiaModo runs on a later request
                    ' and branches on it.
                    If e.Item.Cells(1).Text = 1 Then
                        Session("hdnEstadoOper") = "suspender"
                        Mensaje.confirm("Seguro que quiere Suspender a " & Trim(e.Item.Cells(3).Text), "hid_f")
                    Else
                        Session("hdnEstadoOper") = "activar"
                        Mensaje.confirm("Seguro que quiere Activar a " & Trim(e.Item.Cells(3).Text), "hid_f")
                    End If
            End Select
        End If
    End Sub

    Private Sub BtnBuscarVehiculo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnBuscarVehiculo.Click
        BuscarVehiculo()
    End Sub

    Private Sub BtnLeer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnLeer.Click

        Try
            ' Mode 2 of the identifier lookup fills the search box, and the search then runs as if
            ' the user had typed it.
            CBusqueda2.Text = Identificador.ObtenerIdentificador(Application("Conexion"), Session("IDSession"), Request("idenvalidar"), Request("idenvalidar2"), 2)
        Catch
            Response.Redirect(Application("PaginaError") & "?back=0&err=1100&error=" & Err.Description)
        End Try
        BuscarVehiculo()

    End Sub

    Protected Sub BuscarVehiculo()
        ' DoDataBind takes its parameters from the session, so both values are saved before
        ' binding. The company comes from the label filled on first load.
        Session("CBusqueda2") = CBusqueda2.Text
        Session("NumEmpresaSql") = CNumEmpresa.Text
        Dim Sql As String = "Select NumVehiculo, Identificador, EstadoOper, Placas, Descripcion, CreditoMax, UnidadDeSaldo, TipoSaldo, " & _
                            "Depto=(Select Descripcion From TDeptos Where NumDepto = TVehiculos.NumDepto) From TVehiculos " & _
                            "Where Descripcion <> 'BORRADO.' and " & _
                            "(Identificador like @Busqueda or Placas Like @Busqueda or " & _
                            "Descripcion Like @Busqueda) and " & _
                            "NumEmpresa = @NumEmpresa " & _
                            "Order by Descripcion"
        Session("Sql") = Sql
        ' Returning to the first page keeps a smaller result from being asked for a page index it
        ' no longer has.
        DatosVehiculo.CurrentPageIndex = 0
        DoDataBind(Sql)
    End Sub

    ''' <summary>
    ''' Deletes the vehicle chosen earlier, unlinks its identifiers and writes a log entry, all in
    ''' one transaction, so the three changes are committed together or rolled back together.
    ''' </summary>
    Protected Sub BajaVehiculo()
        Dim comBD As New SqlCommand
        Dim conBD As SqlConnection
        Dim sql As String
        Dim ConBDStr As String = Application("Conexion")
        Dim tnTrans As SqlTransaction

        Try
            conBD = New SqlConnection(ConBDStr)
            conBD.Open()
            tnTrans = conBD.BeginTransaction
            comBD.Connection = conBD
            comBD.Transaction = tnTrans
        Catch
            Response.Redirect(Application("PaginaError") & "?back=-1&err=0&ref=Base Datos: " & Application("BD") & ", Servidor: " & Application("Servidor") & "&error=" & Err.Description)
        End Try

        ' One command object is reused for all three statements, so its parameters are added once;
        ' each statement uses only the ones it names.
        comBD.Parameters.AddWithValue("@NumVehiculo", CNumVehiculo.Text.ToString)
        comBD.Parameters.AddWithValue("@NumUsuario", CNumUsuario.Text)
        comBD.Parameters.AddWithValue("@NumEmpresa", CNumEmpresa.Text)
        ' The description is cut to 42 characters, so with the 18-character prefix the logged text
        ' is at most 60 characters.
        comBD.Parameters.AddWithValue("@Descripcion", "Baja de Vehiculo: " & Left(CDescripcion.Text, 42))

        Try
            sql = "Delete From TVehiculos Where NumVehiculo = @NumVehiculo and NumEmpresa = @NumEmpresa"
            comBD.CommandText = sql
            comBD.ExecuteNonQuery()
        Catch

            tnTrans.Rollback()
            conBD.Close()
            Response.Redirect(Application("PaginaError") & "?back=-2&err=202&ref=" & CNumVehiculo.Text.ToString & "&error=" & Err.Description & "&sql=" & sql)

        End Try

        Try
            ' Identifiers with location 6 owned by this vehicle are reset to location 0 and owner
            ' 0, but only when no vehicle with that number remains in TVehiculos, as after a
            ' successful delete above. A vehicle with the same number under another company keeps
            ' them linked.
            sql = "Update TIdentificadores set TLocalizacionId = 0, NumProp = 0 Where NumProp = @NumVehiculo and TLocalizacionId = 6 " & _
                  "and not exists (Select NumVehiculo From TVehiculos Where NumVehiculo = @NumVehiculo)"
            comBD.CommandText = sql
            comBD.ExecuteNonQuery()
        Catch

            tnTrans.Rollback()
            conBD.Close()
            Response.Redirect(Application("PaginaError") & "?back=-2&err=374&ref2=" & CLocalizacion.Value & "&error=" & Err.Description & "&sql=" & sql)

        End Try

        Try
            sql = "Insert Into TBitacora (NumUsuario, NumEmpresa, NumVehiculo, Descripcion) Values (@NumUsuario" & _
                  ",@NumEmpresa,@NumVehiculo" & _
                  ",@Descripcion)"
            comBD.CommandText = sql
            comBD.ExecuteNonQuery()
        Catch
            tnTrans.Rollback()
            conBD.Close()
            Response.Redirect(Application("PaginaError") & "?back=-2&err=118&ref=" & "Baja de Vehiculo: " & CDescripcion.Text & "&error=" & Err.Description & "&sql=" & sql)
        End Try

        Try
            tnTrans.Commit
        Catch
            tnTrans.Rollback()
            Response.Redirect(Application("PaginaError") & "?back=-2&err=222&ref=" & CNumVehiculo.Text.ToString & "&error=" & Err.Description & "&sql=" & sql)
        Finally
            ' Finally runs after both a successful and a failed commit, so the connection is
            ' closed and the grid rebound in either case. Session keys ignore case, so "sql" finds
            ' the query stored as "Sql".
            conBD.Close()
            DoDataBind(Session("sql"))
        End Try

        Avance.Value = "1"

    End Sub

    ''' <summary>
    ''' Suspends or activates the vehicle chosen earlier, according to the choice the item command
    ''' handler saved in the session, and logs the change in the same transaction.
    ''' </summary>
    Protected Sub CambiaModo()
        Dim comBD As New SqlCommand
        Dim conBD As SqlConnection
        Dim tnTrans As SqlTransaction
        Dim ConBDStr As String = Application("Conexion")
        Dim codeError As Integer
        Dim strError, sql, sql2, descripcion As String

        Try
            conBD = New SqlConnection(ConBDStr)
            conBD.Open()
            tnTrans = conBD.BeginTransaction("suspenderVehiculo")
            comBD.Connection = conBD
            comBD.Transaction = tnTrans

        Catch
            Response.Redirect(Application("PaginaError") & "?back=-1&err=0&ref=Base Datos: " & Application("BD") & ", Servidor: " & Application("Servidor") & "&error=" & Err.Description)
        End Try

        Select Case Session("hdnEstadoOper").ToString
            Case "suspender"
                sql = "Update TVehiculos Set EstadoOper = 0 Where NumVehiculo = @NumVehiculo and NumEmpresa = @NumEmpresa"

                sql2 = "Insert Into TBitacora (NumUsuario, NumEmpresa, NumVehiculo, Descripcion) Values (@NumUsuario" & _
                        ",@NumEmpresa,@NumVehiculo,@Descripcion)"
                ' "Susp de Vehiculo: " is 18 characters, so the logged text is at most 60. The
                ' activate prefix below is 21 characters, giving at most 63.
                descripcion = "Susp de Vehiculo: " & Left(CDescripcion.Text, 42)
                ' Codes 278 and 279 report a failed suspend or activate update. A failed commit
                ' reports the same code plus 2, giving 280 or 281.
                codeError = 278
                strError = "Vehiculo Suspendido"

            Case "activar"
                sql = "Update TVehiculos Set EstadoOper = 1 Where NumVehiculo = @NumVehiculo and NumEmpresa = @NumEmpresa"

                sql2 = "Insert Into TBitacora (NumUsuario, NumEmpresa, NumVehiculo, Descripcion) Values (@NumUsuario" & _
                        ",@NumEmpresa,@NumVehiculo,@Descripcion)"
                descripcion = "Activar de Vehiculo: " & Left(CDescripcion.Text, 42)
                codeError = 279
                strError = "Vehiculo Activado"
        End Select

        comBD.Parameters.AddWithValue("@NumVehiculo", CNumVehiculo.Text)
        comBD.Parameters.AddWithValue("@NumEmpresa", CNumEmpresa.Text)
        comBD.Parameters.AddWithValue("@NumUsuario", CNumUsuario.Text)
        comBD.Parameters.AddWithValue("@Descripcion", descripcion)

        Try
            comBD.CommandText = sql
            comBD.ExecuteNonQuery()
            ' Shows the success message chosen above as soon as the update statement runs.
            Mensaje.alert(strError)
        Catch
            tnTrans.Rollback()

            conBD.Close()
            Response.Redirect(Application("PaginaError") & "?back=-1&err=" & codeError.ToString & "&ref=" & CNumVehiculo.Text & "&error=" & Err.Description & "&sql=" & sql)

        End Try

        ' The log insert shares the transaction, so a failure here rolls back the state change
        ' made above.
        Try
            comBD.CommandText = sql2
            comBD.ExecuteNonQuery()
        Catch
            tnTrans.Rollback()
            conBD.Close()
            Response.Redirect(Application("PaginaError") & "?back=-1&err=118&ref=" & "Suspender o Activar de Vehiculo: " & CDescripcion.Text & "&error=" & Err.Description & "&sql=" & sql2)
        End Try

        Try
            tnTrans.Commit()
        Catch
            tnTrans.Rollback()
            Response.Redirect(Application("PaginaError") & "?back=-1&err=" & (codeError + 2).ToString & "&ref=" & CNumVehiculo.Text & "&error=" & Err.Description & "&sql=" & sql)
        Finally
            conBD.Close()
            ' As in BajaVehiculo, the grid is rebound from the stored query whether the commit
            ' succeeded or not.
            DoDataBind(Session("sql"))
        End Try

        Avance.Value = "1"
    End Sub

    Private Sub BtnAlta_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnAlta.Click

        ' The new-vehicle page receives only the company number, not the option or idenvalidar.
        Response.Redirect("/centro/vehiculos/alta_vehiculo.aspx?NumEmpresa=" & CNumEmpresa.Text)

    End Sub

End Class
