Imports System.Data.SqlClient

''' <summary>
''' Page that lists remote station users from TUsuariosRemoto, excluding rows whose Nombre is
''' 'BORRADO.'. The "opcion" request value (1 to 4) picks what a row command does: delete, view,
''' edit or suspend/activate.
''' </summary>
Public Class listar_solo_usuariosestaciones
    Inherits System.Web.UI.Page
    Implements System.Web.SessionState.IRequiresSessionState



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
        Try
            ' Any exception while building the identifier sends the user to the error page with
            ' code 1100. The identifier is kept in session and copied into the hidden idenvalidar
            ' field, so the next request can pass it back as idenvalidar2.
            Session("CadenaLID") = Identificador.ObtenerCadenaLID(Request.ServerVariables("REMOTE_ADDR"))
            Session("idenvalidar") = Identificador.ObtenerIdentificador(Application("Conexion"), Session("IDSession"), Session("idenvalidar"), Request("idenvalidar2"), 1)
            Me.idenvalidar.Value = Session("idenvalidar")
        Catch
            Response.Redirect(Application("PaginaError") + "?back=-1&err=1100&error=" + Err.Description)
        End Try

        Dim sql As String
        Dim Permiso As New ClassSelvoto
        'aqui se indica el rol que tiene permiso en esta opcion
        Select Case Permiso.Permiso(Application("Conexion"), Session("idenvalidar"), 112)
            Case 0 'caso en que la conex a la bd fallo
                Response.Redirect(Application("PaginaError") + "?back=-1&err=0&error=" + Err.Description + "&sql=")
            Case -1 'Caso que el usuario no tenga los privilegios suficientes

                Session("mensaje1") = "Usuario no tiene Privilegios"
                Session("mensaje4") = ""
                ' Every denial goes to the same selvoto.asp page. Only mensaje2 changes, naming
                ' the denied action from opcion.
                Select Case Request("opcion")
                    Case 1
                        Session("mensaje2") = "Privilegio Denegado: Baja Usuario de Estacion"
                        Session("mensaje3") = "Opcion: Editar Estacion de Serv"
                        Response.Redirect("/centro/selvoto.asp?mensaje=1")
                    Case 2
                        Session("mensaje2") = "Privilegio Denegado: Consulta Usuario de Estacion"
                        Session("mensaje3") = "Opcion: Editar Estacion de Serv"
                        Response.Redirect("/centro/selvoto.asp?mensaje=1")
                    Case 3
                        Session("mensaje2") = "Privilegio Denegado: Modificar Usuario de Estacion"
                        Session("mensaje3") = "Opcion: Editar Estacion de Serv"
                        Response.Redirect("/centro/selvoto.asp?mensaje=1")
                    Case 4
                        Session("mensaje2") = "Privilegio Denegado: Suspender/Activar Usuario de Estacion"
                        Session("mensaje3") = "Opcion: Editar Estacion de Serv"
                        Response.Redirect("/centro/selvoto.asp?mensaje=1")
                    Case Else
                        Session("mensaje2") = "Privilegio Denegado: Usuario de Estacion"
                        Session("mensaje3") = "Opcion: Editar Estacion de Serv"
                        Response.Redirect("/centro/selvoto.asp?mensaje=1")

                End Select

            Case 1 'Caso en que el usuario tenga los privilegios suficientes
                ' CNumUsuario is later written to TBitacora as the acting user, so it must be
                ' filled here before any delete or state change runs.
                Me.LUsuario.Text = Permiso.SobreNombre
                Me.CNumUsuario.Text = Permiso.NumUsuario
                ' Only options 1 and 4 set hdnOperacion, because only they use the
                ' confirm-then-postback path. Options 2 and 3 redirect straight from the row
                ' command.
                Select Case Request("opcion")
                    Case 1 'la opcion sera 1
                        Me.Titulo.Text = "Baja de Usuarios de Estacion"
                        Me.hdnOperacion.Value = "B"
                    Case 2
                        Me.Titulo.Text = "Consulta de Usuarios de Estacion"
                    Case 3
                        Me.Titulo.Text = "Modificacion de Usuarios de Estacion"
                    Case 4
                        Me.Titulo.Text = "Suspender/Activar de Usuarios de Estacion"
                        Me.hdnOperacion.Value = "O"
                End Select

            Case 2 'El Usuario no tiene permisos y no puede accesar a ese menu

                Session("mensaje1") = "Usuario Suspendido"
                Session("mensaje2") = "Pongase en Contacto con"
                Session("mensaje3") = "el Administrador del Sistema"
                Session("mensaje4") = ""
                Response.Redirect("/centro/selvoto.asp?mensaje=1")

        End Select
        If Not (Me.Page.IsPostBack) Then
            ' A search saved by BtnBuscarUsuario_Click is restored first, so it shapes the initial
            ' query. When no search was saved, Nothing compares equal to "" under VB string
            ' comparison and the box is left as is.
            If Session("CBusqueda2") <> "" Then
                Me.CBusqueda2.Text = Session("CBusqueda2")
            End If
            ' Single quotes are doubled for the LIKE literal, so O'Neil becomes O''Neil. The query
            ' matches the text anywhere in SobreNombre or Nombre.
            sql = "Select NumUsuarioRemoto, NumEs, EstadoOper, SobreNombre, Nombre, " _
            & " Siglas=(Select Siglas From TEstaciones Where NumEs = TUsuariosRemoto.NumEs)" _
            & " From TUsuariosRemoto" _
            & " Where Nombre <> 'BORRADO.' and (SobreNombre like '%" + CBusqueda2.Text.Replace("'", "''") + "%' or Nombre like '%" + CBusqueda2.Text.Replace("'", "''") + "%') Order by Nombre"
            ' The query is stored under "Sql" so that paging and the post-update rebinds reuse the
            ' same filter.
            Session("Sql") = sql
            DoDataBind(sql)
            If Session("CBusqueda2") <> "" Then
                Me.CBusqueda2.Text = Session("CBusqueda2")
            End If
            Me.CBusqueda2.Attributes.Add("onkeypress", "javascript: submitbuscar('BtnBuscarUsuario');")
        Else
            ' This branch acts only when the confirm prompts raised by DatosUsuario_EditCommand
            ' (which target hid_f) post back "1". hdnOperacion, set on the first load, then picks
            ' delete ("B") or suspend/activate ("O").
            If Request.Form("hid_f") = "1" Then
                Request.Form("hid_f").Replace("1", "0")
                'Estado de Borrar
                If Me.hdnOperacion.Value = "B" Then
                    BajaUsuario()
                ElseIf Me.hdnOperacion.Value = "O" Then
                    CambiaModo()
                End If
            End If
        End If

        ' BajaUsuario and CambiaModo set Avance to "1", so after a delete or state change in this
        ' same request the focus returns to the search box.
        If Me.Avance.Value = "1" Then

            Javascript.SetFocusControl("CBusqueda2", Me.Page)

        End If

    End Sub

    ''' <summary>
    ''' Fills the DatasUsuario grid from any query returning the TUsuariosRemoto columns, then
    ''' decorates the rows of the current page. A failure to connect or to fill redirects to the
    ''' error page with code 0 or -1.
    ''' </summary>
    Protected Sub DoDataBind(ByVal Sql As String)

        'Mandamos traer Base de datos:
        Dim DataAdapter As SqlClient.SqlDataAdapter
        Dim ConnectionDB As SqlClient.SqlConnection
        Dim Ds As DataSet
        Dim BD As String = Application("Conexion")

        Try
            ConnectionDB = New SqlClient.SqlConnection(BD)
            ConnectionDB.Open()
        Catch
            Response.Redirect(Application("PaginaError") + "?back=-1&err=0&ref=Base Datos: " + Application("BD") + ", Servidor: " + Application("Servidor") + "&error=" + Err.Description + "&sql=" + Sql)
        End Try

        Try

            DataAdapter = New SqlClient.SqlDataAdapter(Sql, ConnectionDB)
            Ds = New DataSet
            ' The table name given here must match the one read back on the next line.
            DataAdapter.Fill(Ds, "TUsuariosRemoto")

            DatosUsuario.DataSource = Ds.Tables("TUsuariosRemoto").DefaultView
            DatosUsuario.DataBind()

            Dim zi As Integer
            ' DataGrid.Items holds only the rows of the current page, so the decoration is redone
            ' on every bind.
            For zi = 0 To DatosUsuario.Items.Count - 1
                ' For delete and suspend/activate, clicking cell 5 resets Avance to 0 on the
                ' client, so a plain row click does not trigger the focus step.
                If Request("opcion") = 1 Then
                    DatosUsuario.Items(zi).Cells(5).Attributes("onclick") = "document.forma.Avance.value=0;"
                End If
                If Request("opcion") = 4 Then
                    DatosUsuario.Items(zi).Cells(5).Attributes("onclick") = "document.forma.Avance.value=0"
                End If
                ' Cell 1 carries the state that CambiaModo sets: "0" after a suspension, so
                ' suspended users show in red.
                If DatosUsuario.Items(zi).Cells(1).Text = "0" Then

                    DatosUsuario.Items(zi).BackColor = System.Drawing.Color.Red
                    DatosUsuario.Items(zi).ForeColor = System.Drawing.Color.White

                End If
            Next

        Catch
            Response.Redirect(Application("PaginaError") + "?back=-1&err=-1&error=" + Err.Description + "&sql=" + Sql)
        Finally
            ConnectionDB.Close()
        End Try

    End Sub

    ''' <summary>
    ''' Rebinding with the stored query keeps the current search filter when the user moves between
    ''' pages.
    ''' </summary>
    Private Sub DatosUsuario_PageIndexChanged(ByVal source As System.Object, ByVal e As System.Web.UI.WebControls.DataGridPageChangedEventArgs) Handles DatosUsuario.PageIndexChanged
        DatosUsuario.CurrentPageIndex = e.NewPageIndex
        DoDataBind(Session("Sql"))
    End Sub

    Private Sub DatosUsuario_EditCommand(ByVal source As Object, ByVal e As System.Web.UI.WebControls.DataGridCommandEventArgs) Handles DatosUsuario.EditCommand
        ' This is a string comparison, so "12" passes because "1" sorts after "0", while "0"
        ' itself does not pass. Cell 0 is the remote user number used as the key below.
        If e.Item.Cells(0).Text > "0" Then
            'llamadas a forms
            Me.CNumUsuarioRemoto.Text = e.Item.Cells(0).Text

            'llamada a Borrado
            Select Case Request("opcion")

                ' The values are copied into controls because the confirmed postback runs
                ' BajaUsuario, which reads only these controls.
                Case 1
                    Me.CNumEs.Text = e.Item.Cells(6).Text
                    Me.CNumUsuarioRemoto.Text = e.Item.Cells(0).Text
                    Me.CNombre.Text = e.Item.Cells(2).Text
                    Mensaje.confirm("La eliminaci&oacute;n de este registro, incluye eliminar todos los movimientos que dependen de &eacute;l. Esta seguro que desea eliminarlo ?", "hid_f")

                Case 2
                    ' Options 2 and 3 leave this page, passing the station from cell 6 and the
                    ' remote user from cell 0, with tipo=2.
                    Response.Redirect("/centro/jalvero/administracion/estaciones/usuariosestaciones/consulta_usuarioestacion.aspx?tipo=2&NumEs=" _
                                    + e.Item.Cells(6).Text _
                                    + "&NumUsuarioRemoto=" _
                                    + e.Item.Cells(0).Text)

                Case 3
                    Response.Redirect("/centro/jalvero/administracion/estaciones/usuariosestaciones/modifica_usuarioestacion.aspx?tipo=2&NumEs=" _
                                    + e.Item.Cells(6).Text _
                                    + "&NumUsuarioRemoto=" _
                                    + e.Item.Cells(0).Text)

                Case 4
                    Me.CNumEs.Text = e.Item.Cells(6).Text
                    Me.CNombre.Text = e.Item.Cells(2).Text
                    ' The cell text is compared as a number. A state of 1 (active) offers
                    ' suspension, and anything else offers activation. The choice is kept in
                    ' session because CambiaModo runs on a later request.
                    If e.Item.Cells(1).Text = 1 Then
                        Session("hdnEstadoOper") = "suspender"
                        Mensaje.confirm("Seguro que quiere Suspender a " + Trim(e.Item.Cells(2).Text), "hid_f")
                    Else
                        Session("hdnEstadoOper") = "activar"
                        Mensaje.confirm("Seguro que quiere Activar a " + Trim(e.Item.Cells(2).Text), "hid_f")
                    End If

            End Select

        End If

    End Sub

    ''' <summary>
    ''' Saves the search text to session so a fresh load restores it, then rebuilds the same filter
    ''' as the first load.
    ''' </summary>
    Private Sub BtnBuscarUsuario_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnBuscarUsuario.Click

        Dim sqlnuevo As String

        Session("CBusqueda2") = Me.CBusqueda2.Text

        'caso 2 busqueda de todos en los que aparezca la cadena
        sqlnuevo = "Select NumUsuarioRemoto, NumEs, EstadoOper, SobreNombre, Nombre, " _
                 & "Siglas=(Select Siglas From TEstaciones Where NumEs = TUsuariosRemoto.NumEs)" _
                 & " From TUsuariosRemoto" _
                 & " Where Nombre <> 'BORRADO.' and " _
                 & "(SobreNombre Like '%" + Replace(Session("CBusqueda2"), "'", "''") + "%' or Nombre Like '%" + Replace(Session("CBusqueda2"), "'", "''") + "%')  "
        sqlnuevo = sqlnuevo + "Order by Nombre"
        Session("Sql") = sqlnuevo
        ' The page index goes back to 0 because the new result may have fewer pages than the one
        ' being shown.
        DatosUsuario.CurrentPageIndex = 0
        DoDataBind(sqlnuevo)

    End Sub

    ''' <summary>
    ''' Deletes the remote user held in CNumUsuarioRemoto and writes a TBitacora entry in one
    ''' transaction. Each failing step rolls back, closes the connection and redirects with its own
    ''' code (201 for the delete, 118 for the log, 221 for the commit).
    ''' </summary>
    Protected Sub BajaUsuario()

        Dim ConnectionDB As SqlClient.SqlConnection
        Dim BD As String = Application("Conexion")

        Dim comando As New SqlClient.SqlCommand
        Dim sql As String
        Dim myTrans As SqlTransaction

        Try

            ConnectionDB = New SqlClient.SqlConnection(BD)
            ConnectionDB.Open()
            'Creamos una transacción: Todo o nada
            myTrans = ConnectionDB.BeginTransaction("BajaConductor")
            'Asignamos la conexión, y la transaccion
            comando.Connection = ConnectionDB
            comando.Transaction = myTrans

        Catch
            Response.Redirect(Application("PaginaError") + "?back=-1&err=0&ref=Base Datos: " + Application("BD") + ", Servidor: " + Application("Servidor") + "&error=" + Err.Description + "&sql=" + sql)
        End Try

        '1 Se borran los usuarios
        Try

            sql = "Delete From TUsuariosRemoto Where NumUsuarioRemoto = @NumUsuarioRemoto"
            comando.CommandText = sql
            comando.Parameters.Clear()
            ' Unlike the list queries, the row key is passed as a parameter.
            comando.Parameters.AddWithValue("@NumUsuarioRemoto", CNumUsuarioRemoto.Text.ToString)
            comando.ExecuteNonQuery()

        Catch
            myTrans.Rollback()
            ConnectionDB.Close()
            Response.Redirect(Application("PaginaError") + "?back=-2&err=201&ref=" + CNumUsuarioRemoto.Text.ToString + "&error=" + Err.Description + "&sql=" + sql)

        End Try

        '2 BIT-Se escribe en la bitácora la BAJA
        Try

            sql = "Insert Into TBitacora (NumUsuario, NumEs, NumUsuarioRemoto, Descripcion) Values (" _
                & "@NumUsuario," _
                & "@NumEs," _
                & "@NumUsuarioRemoto," _
                & "@Descripcion)"
            comando.CommandText = sql
            comando.Parameters.Clear()
            comando.Parameters.AddWithValue("@NumUsuario", CNumUsuario.Text)
            comando.Parameters.AddWithValue("@NumEs", CNumEs.Text)
            comando.Parameters.AddWithValue("@NumUsuarioRemoto", CNumUsuarioRemoto.Text.ToString)
            ' "Baja de Usuario Remoto: " is 24 characters, so with at most 36 characters of the
            ' name the description is at most 60 characters. CambiaModo keeps the same total.
            comando.Parameters.AddWithValue("@Descripcion", "Baja de Usuario Remoto: " & Left(CNombre.Text, 36))
            comando.ExecuteNonQuery()

        Catch
            myTrans.Rollback()
            ConnectionDB.Close()
            Response.Redirect(Application("PaginaError") + "?back=-2&err=118&ref=Baja de Usuario Remoto: " + CNombre.Text + "&error=" + Err.Description + "&sql=" + sql)

        End Try

        Try

            ' Neither statement takes effect unless this commit succeeds.
            myTrans.Commit()

        Catch
            myTrans.Rollback()
            Response.Redirect(Application("PaginaError") + "?back=-2&err=221&ref=" + CNumUsuarioRemoto.Text.ToString + "&error=" + Err.Description + "&sql=" + sql)

        Finally

            ConnectionDB.Close()

            ' The Finally block runs whether the commit succeeds or not. Session keys ignore case,
            ' so "sql" reads the query stored under "Sql".
            DoDataBind(Session("sql"))

        End Try


        ' The grid is bound again and Avance set so that Page_Load, which called this method,
        ' moves focus to the search box.
        DoDataBind(Session("Sql"))
        Me.Avance.Value = "1"

    End Sub

    ''' <summary>
    ''' Sets EstadoOper to 0 or 1 for the user in CNumUsuarioRemoto, according to
    ''' Session("hdnEstadoOper"), and logs it to TBitacora, all in one transaction.
    ''' </summary>
    Protected Sub CambiaModo()

        Dim Salidabd As Integer
        Dim ConnectionDB As SqlClient.SqlConnection
        Dim BD As String = Application("Conexion")

        Dim comando As New SqlClient.SqlCommand
        Dim sql As String
        ' This local string holds the alert text. Me.Mensaje below refers to the page's own
        ' Mensaje member, not to this variable.
        Dim Mensaje As String
        Dim Accion As String
        Dim Descripcion As String
        Dim myTrans As SqlTransaction

        Try
            ConnectionDB = New SqlClient.SqlConnection(BD)
            ConnectionDB.Open()
            'Creamos una transacción: Todo o nada
            myTrans = ConnectionDB.BeginTransaction("suspenderConductor")
            'Asignamos la conexión, y la transaccion
            comando.Connection = ConnectionDB
            comando.Transaction = myTrans

        Catch
            Response.Redirect(Application("PaginaError") + "?back=-1&err=0&ref=Base Datos: " + Application("BD") + ", Servidor: " + Application("Servidor") + "&error=" + Err.Description + "&sql=" + sql)

        End Try

        ' Only "suspender" and "activar" are handled. These are the two values
        ' DatosUsuario_EditCommand stores.
        Select Case Session("hdnEstadoOper").ToString

            Case "suspender"
                sql = "Update TUsuariosRemoto Set EstadoOper = 0 Where NumUsuarioRemoto = @NumUsuarioRemoto"
                Accion = "Insert Into TBitacora (NumUsuario, NumEs, NumUsuarioRemoto, Descripcion) Values (" _
                    & "@NumUsuario," _
                    & "@NumEs," _
                    & "@NumUsuarioRemoto," _
                    & "@Descripcion)"
                ' "Susp de Usuario Remoto: " is 24 characters plus 36 of the name, giving at most
                ' 60 characters.
                Descripcion = "Susp de Usuario Remoto: " & Left(Me.CNombre.Text, 36)
                ' Salidabd is the error code for the update step, and Salidabd + 2 is used on
                ' commit failure, so a suspension reports 274 or 276.
                Salidabd = 274
                Mensaje = "Usuario Remoto Suspendido"

            Case "activar"
                sql = "Update TUsuariosRemoto Set EstadoOper = 1 Where NumUsuarioRemoto = @NumUsuarioRemoto"
                Accion = "Insert Into TBitacora (NumUsuario, NumEs, NumUsuarioRemoto, Descripcion) Values (" _
                    & "@NumUsuario," _
                    & "@NumEs," _
                    & "@NumUsuarioRemoto," _
                    & "@Descripcion)"
                ' "Activar de Usuario Remoto: " is 27 characters, so the name is cut to 33 to keep
                ' the same 60-character total.
                Descripcion = "Activar de Usuario Remoto: " & Left(Me.CNombre.Text, 33)
                Salidabd = 275
                Mensaje = "Usuario Remoto Activado"

        End Select

        Try
            comando.CommandText = sql
            comando.Parameters.Clear()
            comando.Parameters.AddWithValue("@NumUsuarioRemoto", Me.CNumUsuarioRemoto.Text)
            comando.ExecuteNonQuery()
            ' The alert is queued once the update runs, before the log insert and commit.
            Me.Mensaje.alert(Mensaje)

        Catch
            myTrans.Rollback()
            ConnectionDB.Close()
            Response.Redirect(Application("PaginaError") + "?back=-1&err=" + Salidabd.ToString + "&ref=" + Me.CNumUsuarioRemoto.Text + "&error=" + Err.Description + "&sql=" + sql)

        End Try

        Try
            comando.CommandText = Accion
            comando.Parameters.Clear()
            comando.Parameters.AddWithValue("@NumUsuario", Me.CNumUsuario.Text)
            comando.Parameters.AddWithValue("@NumEs", Me.CNumEs.Text)
            comando.Parameters.AddWithValue("@NumUsuarioRemoto", Me.CNumUsuarioRemoto.Text)
            comando.Parameters.AddWithValue("@Descripcion", Descripcion)
            comando.ExecuteNonQuery()

        Catch
            myTrans.Rollback()
            ConnectionDB.Close()
            Response.Redirect(Application("PaginaError") + "?back=-1&err=118&ref=Suspender o Activar de Usuario Remoto: " + CNombre.Text + "&error=" + Err.Description + "&sql=" + Accion)

        End Try

        Try
            myTrans.Commit()

        Catch
            myTrans.Rollback()
            ' With activation, Salidabd is 275, so a commit failure reports 277.
            Response.Redirect(Application("PaginaError") + "?back=-1&err=" + (Salidabd + 2).ToString + "&ref=" + Me.CNumUsuarioRemoto.Text + "&error=" + Err.Description + "&sql=" + sql)

        Finally
            ConnectionDB.Close()

            DoDataBind(Session("sql"))

        End Try

        ' Signals Page_Load to refocus the search box after this request's update.
        Me.Avance.Value = "1"

    End Sub

    Private Sub BtnAlta_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnAlta.Click

        Response.Redirect("/centro/jalvero/administracion/estaciones/usuariosestaciones/alta_usuariosestaciones.aspx")

    End Sub

    ''' <summary>
    ''' Leaves for listar_usuariosestaciones.aspx, carrying the current opcion, the station from
    ''' cell 6 and the user key from cell 0. It uses the same key check as DatosUsuario_EditCommand.
    ''' </summary>
    Private Sub DatosUsuario_DeleteCommand(ByVal source As Object, ByVal e As System.Web.UI.WebControls.DataGridCommandEventArgs) Handles DatosUsuario.DeleteCommand

        If e.Item.Cells(0).Text > "0" Then
            Response.Redirect("/centro/jalvero/administracion/estaciones/usuariosestaciones/listar_usuariosestaciones.aspx?opcion=" + Request("opcion") + "&NumEs=" + e.Item.Cells(6).Text + "&NumUsuarioRemoto=" + e.Item.Cells(0).Text)
        End If

    End Sub
End Class
