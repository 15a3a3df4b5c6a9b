Imports System.Data.SqlClient
Imports System.Drawing.Color
Imports System.Web.UI.WebControls
Imports BunnyBear

''' <summary>
''' Lists the remote users of one station (NumEs from the query string) and, depending on the opcion
''' parameter (1 to 4), lets the operator delete, view, modify, or suspend and reactivate them. Each
''' delete or state change also writes a TBitacora entry in the same transaction.
''' </summary>
Public Class listar_usuariosestaciones
    Inherits System.Web.UI.Page
    Implements System.Web.SessionState.IRequiresSessionState

    ''' <summary>
    ''' Message box used both for the yes/no confirmations in DatosUsuario_ItemCommand and for the
    ''' alert shown after a state change in CambiaModo.
    ''' </summary>
    Protected WithEvents Mensaje As BunnyBear.msgBox
    ''' <summary>
    ''' Receives the identifier that Page_Load computes and keeps in Session("idenvalidar"), so the
    ''' rendered form carries it.
    ''' </summary>
    Protected WithEvents idenvalidar As System.Web.UI.HtmlControls.HtmlInputHidden
    Protected WithEvents idenvalidar2 As System.Web.UI.HtmlControls.HtmlInputHidden
    Protected WithEvents ad As System.Web.UI.HtmlControls.HtmlInputHidden
    Protected WithEvents na As System.Web.UI.HtmlControls.HtmlInputHidden
    Protected WithEvents ur As System.Web.UI.HtmlControls.HtmlInputHidden
    Protected WithEvents adaptador As System.Web.UI.HtmlControls.HtmlInputHidden
    Protected WithEvents opcion As System.Web.UI.HtmlControls.HtmlInputHidden
    Protected WithEvents Titulo As System.Web.UI.WebControls.Label
    ''' <summary>
    ''' Station number filled from TEstaciones on the first load; later postbacks read it back for
    ''' the search, delete, state change and add-user redirect.
    ''' </summary>
    Protected WithEvents CNumEs As System.Web.UI.WebControls.TextBox
    ''' <summary>
    ''' Holds the remote user number of the row picked in DatosUsuario_ItemCommand, so it survives
    ''' until the confirmed postback that runs BajaUsuario or CambiaModo.
    ''' </summary>
    Protected WithEvents CNumUsuarioRemoto As System.Web.UI.WebControls.TextBox
    ''' <summary>
    ''' Name of the picked row; BajaUsuario and CambiaModo copy part of it into the TBitacora
    ''' description.
    ''' </summary>
    Protected WithEvents CNombre As System.Web.UI.WebControls.TextBox
    ''' <summary>
    ''' Number of the logged-in operator from ClassSelvoto; it is written as NumUsuario in every
    ''' TBitacora row.
    ''' </summary>
    Protected WithEvents CNumUsuario As System.Web.UI.WebControls.TextBox
    ''' <summary>
    ''' Set to "1" after a delete or state change so the next Page_Load puts focus on the search
    ''' box; the onclick of grid cell 5 sets it to 0 on the client.
    ''' </summary>
    Protected WithEvents Avance As System.Web.UI.HtmlControls.HtmlInputHidden
    Protected WithEvents LUsuario As System.Web.UI.WebControls.Label
    Protected WithEvents CRazonSocial As System.Web.UI.WebControls.Label
    Protected WithEvents CSiglas As System.Web.UI.WebControls.Label
    Protected WithEvents CRFC As System.Web.UI.WebControls.Label
    Protected WithEvents BtnCambiarEstacion As System.Web.UI.HtmlControls.HtmlInputButton
    Protected WithEvents CBusqueda2 As System.Web.UI.WebControls.TextBox
    Protected WithEvents REBusqueda2 As System.Web.UI.WebControls.RegularExpressionValidator
    Protected WithEvents BtnBuscarUsuario As System.Web.UI.WebControls.Button
    Protected WithEvents BtnAlta As System.Web.UI.WebControls.Button
    ''' <summary>
    ''' "B" makes a confirmed postback run BajaUsuario and "O" runs CambiaModo; Page_Load sets it
    ''' from opcion on every request.
    ''' </summary>
    Protected WithEvents hdnOperacion As System.Web.UI.WebControls.HiddenField
    Protected WithEvents DatosUsuario As System.Web.UI.WebControls.DataGrid
    Protected WithEvents forma As System.Web.UI.HtmlControls.HtmlForm

    ''' <summary>
    ''' Typed access to the request's profile, obtained by casting Context.Profile to
    ''' DefaultProfile.
    ''' </summary>
    Protected ReadOnly Property Profile() As System.Web.Profile.DefaultProfile
        Get
            Return CType(Context.Profile, System.Web.Profile.DefaultProfile)
        End Get
    End Property

    ''' <summary>
    ''' Typed access to the running application object, obtained by casting
    ''' Context.ApplicationInstance to the generated global_asax class.
    ''' </summary>
    Protected ReadOnly Property ApplicationInstance() As ASP.global_asax
        Get
            Return CType(Context.ApplicationInstance, ASP.global_asax)
        End Get
    End Property

#Region " Código generado por el Diseñador de Web Forms "

    'El Diseñador de Web Forms requiere esta llamada.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()

    End Sub

    'NOTA: el Diseñador de Web Forms requiere el siguiente procedimiento
    'Puede modificarse usando el Diseñador de Web Forms.  
    'No lo modifique con el editor de código.
    Private Sub Page_Init(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Init
        'CODEGEN: el Diseñador de Web Forms requiere esta llamada de método
        'No la modifique con el editor de código.
        InitializeComponent()
    End Sub

#End Region

    'Prepara un valor como literal de texto SQL
    Private Function TextoSql(ByVal Valor As String) As String
        ' Doubles each embedded apostrophe and wraps the value in quotes. For example, O'Brien
        ' becomes 'O''Brien', and a value of 15 becomes '15', which SQL Server then compares as
        ' text.
        Return "'" & Replace(Valor, "'", "''") & "'"
    End Function

    ''' <summary>
    ''' Runs on every request: it validates the identifier, checks permission 112 and sets up the
    ''' screen for the opcion. On the first load it fills the grid and the station header; on a
    ''' confirmed postback it runs the chosen delete or state change.
    ''' </summary>
    Private Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        'Validación de codigo Local Unico (LID)
        Try
            ' Any failure while building the LID string or the identifier sends the user to the
            ' error page with code 1100, so the permission check below never runs with a bad
            ' identifier.
            Session("CadenaLID") = Identificador.ObtenerCadenaLID(Request.ServerVariables("REMOTE_ADDR"))
            Session("idenvalidar") = Identificador.ObtenerIdentificador(Application("Conexion"), Session("IDSession"), Session("idenvalidar"), Request("idenvalidar2"), 1)
            idenvalidar.Value = Session("idenvalidar")
        Catch
            Response.Redirect(Application("PaginaError") & "?back=-1&err=1100&error=" & Err.Description)
        End Try

        'Para verificar el IDENVALIDAR
        Dim Privilegio As New ClassSelvoto
        Dim strScript As String
        Dim CnConsulta As SqlCommand
        Dim LsConexion As String
        Dim CnAbrir As SqlConnection
        Dim DtrPermisos As SqlDataReader

        ' The messages set in each branch show how the result is used: 0 goes to the error page,
        ' -1 means no privileges, 1 grants access and 2 means the user is suspended.
        Select Case Privilegio.Permiso(Application("Conexion"), Session("idenvalidar"), 112)
            Case 0
                Response.Redirect(Application("PaginaError") & "?back=-1&err=0&ref=Base Datos: " & Application("BD") & ", Servidor: " & Application("Servidor") & "&error=" & Err.Description)
            Case -1
                Session("mensaje1") = "Usuario no tiene Privilegios"
                Session("mensaje4") = ""

                ' Every denied opcion sets the same Session message fields and redirects to
                ' selvoto.asp; only the mensaje2 text tells the operations apart, and any other
                ' value falls to Case Else.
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
            ' Access granted: the operator's nickname and number come from the same ClassSelvoto
            ' instance that ran Permiso.
            Case 1
                LUsuario.Text = Privilegio.SobreNombre
                CNumUsuario.Text = Privilegio.NumUsuario

                ' Each option sets the title and points the change-station button back to the
                ' station list with the same opcion. Only options 1 and 4 set hdnOperacion, so
                ' only they can trigger a write on postback; any other value leaves the title
                ' empty.
                Select Case Request("opcion")
                    Case 1
                        Titulo.Text = "Baja de Usuarios de Estacion"

                        hdnOperacion.Value = "B"

                        BtnCambiarEstacion.Attributes("onclick") = "location='/centro/jalvero/administracion/estaciones/usuariosestaciones/listar_estaciones_usuarios.aspx?opcion=1';"

                    Case 2
                        Titulo.Text = "Consulta de Usuarios de Estacion"

                        BtnCambiarEstacion.Attributes("onclick") = "location='/centro/jalvero/administracion/estaciones/usuariosestaciones/listar_estaciones_usuarios.aspx?opcion=2';"

                    Case 3
                        Titulo.Text = "Modificacion de Usuarios de Estacion"

                        BtnCambiarEstacion.Attributes("onclick") = "location='/centro/jalvero/administracion/estaciones/usuariosestaciones/listar_estaciones_usuarios.aspx?opcion=3';"

                    Case 4
                        Titulo.Text = "Suspender/Activar de Usuarios de Estacion"

                        hdnOperacion.Value = "O"

                        BtnCambiarEstacion.Attributes("onclick") = "location='/centro/jalvero/administracion/estaciones/usuariosestaciones/listar_estaciones_usuarios.aspx?opcion=4';"

                End Select
            Case 2
                Session("mensaje1") = "Usuario Suspendido"
                Session("mensaje2") = "Pongase en Contacto con"
                Session("mensaje3") = "el Administrador del Sistema"
                Session("mensaje4") = ""
                Response.Redirect("/centro/selvoto.asp?mensaje=1")
        End Select

        ' The grid and station header are loaded only on the first request. Postbacks keep them
        ' through view state and rebind only after paging, searching or a write.
        If Not Page.IsPostBack Then
            strScript = "Select NumEs, NumUsuarioRemoto, EstadoOper, SobreNombre, Nombre " & _
                "From TUsuariosRemoto " & _
                "Where NumEs = " & TextoSql(Request("NumEs")) & "" & _
                "Order by Nombre"

            ' The query is kept in the session so paging, BajaUsuario and CambiaModo can rebind
            ' the grid with the same filter without rebuilding it.
            Session("Sql") = strScript
            Call DoDataBind(strScript)

            CnConsulta = New SqlCommand
            LsConexion = Application("Conexion")                                               'almacena la cadena de conexion en la variable
            Try
                CnAbrir = New SqlConnection(LsConexion)                                        'Instancia de objeto tipo conexion
                CnAbrir.Open()                                                                 'Apertura del la conexión
                CnConsulta.Connection = CnAbrir                                                'Asignación del comando de conexión
            Catch
                Response.Redirect(Application("PaginaError") & "?back=-1&err=0&ref=Base Datos: " & Application("BD") & ", Servidor: " & Application("Servidor") & "&error=" & Err.Description & "&sql=" & strScript)
            End Try

            Try
                strScript = "Select NumEs, RazonSocial, Siglas, RFC " & _
                    "From TEstaciones " & _
                    "Where NumEs = " & TextoSql(Request("NumEs"))

                CnConsulta.CommandText = strScript                                          'Consulta a la base de datos
                DtrPermisos = CnConsulta.ExecuteReader                                      'Conjunto que almacena los datos consultados
                ' Only the first row is read. If the station does not exist, the Item calls throw,
                ' and the Catch redirects with code 160 and the requested NumEs.
                DtrPermisos.Read()                                                          'Lee la información
                CNumEs.Text = DtrPermisos.Item("NumEs")
                CRazonSocial.Text = DtrPermisos.Item("RazonSocial")
                CSiglas.Text = DtrPermisos.Item("Siglas")
                CRFC.Text = DtrPermisos.Item("RFC")

            Catch
                Response.Redirect(Application("PaginaError") & "?back=-1&err=160&ref=" & Request("NumEs") & "&error=" & Err.Description & "&sql=" & strScript)
            End Try
            DtrPermisos.Close()                                                             'Se cierra el dataReader
            CnAbrir.Close()                                                                 'Se cierra la conexión

            ' The search box submits through the BtnBuscarUsuario button, so its Click handler
            ' builds the filtered query.
            CBusqueda2.Attributes.Add("onkeypress", "javascript: submitbuscar('BtnBuscarUsuario');")     'Ejecuta el Boton, al presionar la tecla <Enter>

        ElseIf (Request.Form("hid_f") = "1") Then
            Request.Form("hid_f").Replace("1", "0")
            ' A confirmed postback runs the operation chosen by hdnOperacion, which Page_Load has
            ' just set from opcion. CNumUsuarioRemoto and CNombre still hold the row picked on the
            ' earlier postback.
            If hdnOperacion.Value = "B" Then
                BajaUsuario()
            Else
                If hdnOperacion.Value = "O" Then
                    CambiaModo()
                End If
            End If
        End If

        ' Avance is "1" only right after BajaUsuario or CambiaModo has run, so focus goes back to
        ' the search box after a write.
        If Avance.Value = "1" Then
            Javascript.SetFocusControl("CBusqueda2", Page)
        End If

    End Sub

    'Despliega el contenido del registro consultado
    Protected Sub DoDataBind(ByVal Sql As String)
        Dim CnConsulta As SqlDataAdapter
        Dim LsConexion As String
        Dim CnAbrir As SqlConnection
        Dim Usuarios As DataSet

        LsConexion = Application("Conexion")                                       'almacena la cadena de conexion en la variable
        Try
            CnAbrir = New SqlConnection(LsConexion)                                'Instancia de objeto tipo conexion
            CnAbrir.Open()                                                         'Apertura del la conexión
        Catch
            Response.Redirect(Application("PaginaError") & "?back=-1&err=0&ref=Base Datos: " & Application("BD") & ", Servidor: " & Application("Servidor") & "&error=" & Err.Description & "&sql=" & Sql)
        End Try

        Try
            CnConsulta = New SqlDataAdapter(Sql, CnAbrir)                          'Se asigna la consulta SQL
            Usuarios = New DataSet()                                                   'DataSet que contendrá a todos los usuarios
            ' The table name given to Fill must match the name read back on the next line.
            ' Otherwise Tables() returns nothing and the Catch redirects.
            CnConsulta.Fill(Usuarios, "TUsuariosRemoto")                                 'Se llena el DataSet y se le nombra TUsuariosRemoto
            DatosUsuario.DataSource = Usuarios.Tables("TUsuariosRemoto").DefaultView     'Se asignan los datos al DataGrid
            DatosUsuario.DataBind()
            ' ------------------------------------------------- Cambio color de fila si es suspendido ------------------------------------------
            Dim i As Integer                                                            'Variable que controla el ciclo
            ' Items holds only the rows of the current page, so the onclick and colour changes
            ' apply to those rows.
            For i = 0 To DatosUsuario.Items.Count - 1                                   'Recorre todas las filas del datagrid
                ' In delete and suspend/activate modes, clicking cell 5 resets Avance on the
                ' client before the row command posts back.
                If Request("opcion") = 1 Then
                    DatosUsuario.Items(i).Cells(5).Attributes("onclick") = "document.forma.Avance.value=0;"
                End If

                If Request("opcion") = 4 Then
                    DatosUsuario.Items(i).Cells(5).Attributes("onclick") = "document.forma.Avance.value=0"
                End If

                ' Cell 1 carries EstadoOper, and "0" marks a suspended user. CambiaModo writes 0
                ' when suspending and 1 when activating, so a suspended row renders red with white
                ' text.
                If DatosUsuario.Items(i).Cells(1).Text = "0" Then                       'En la columna 1 es donde indica que se encuentra suspendido
                    DatosUsuario.Items(i).BackColor = Red
                    DatosUsuario.Items(i).ForeColor = White
                End If
            Next                                                                       '-----------------------------------------------------------------------------------------------------------------------------------------
        Catch
            Response.Redirect(Application("PaginaError") & "?back=-1&err=-1&error=" & Err.Description & "&sql=" & Sql)
        Finally
            ' The Finally closes the connection on both success and the redirect path. Each call
            ' opens its own connection, so BajaUsuario and CambiaModo can rebind after closing
            ' theirs.
            CnAbrir.Close()                                                        'Se cierra la conexión
        End Try
    End Sub

    'Código que permite el recorrido por las páginas del DataGrid
    Private Sub DatosUsuario_PageIndexChanged(ByVal source As Object, _
            ByVal e As DataGridPageChangedEventArgs) _
                Handles DatosUsuario.PageIndexChanged
        ' The new page index must be set before rebinding. The query comes from the session
        ' because the grid keeps no data source between requests.
        DatosUsuario.CurrentPageIndex = e.NewPageIndex
        DoDataBind(Session("Sql"))      'Nuevo Índice de Página
    End Sub

    'Almacena el registro seleccionado para despues borrarlo
    Private Sub DatosUsuario_ItemCommand(ByVal source As Object, ByVal e As DataGridCommandEventArgs) _
                Handles DatosUsuario.ItemCommand
        ' This is a string comparison: "7" passes, while an empty cell does not, so rows without a
        ' number are ignored.
        If e.Item.Cells(0).Text > "0" Then
            CNumUsuarioRemoto.Text = e.Item.Cells(0).Text
            Select Case Request("opcion")
                Case 1
                    CNombre.Text = e.Item.Cells(3).Text
                    ' The confirmation targets hid_f; Page_Load looks for hid_f equal to "1"
                    ' before running BajaUsuario.
                    Mensaje.confirm("La eliminaci&oacute;n de este registro, incluye eliminar todos los movimientos que dependen de &eacute;l. Esta seguro que desea eliminarlo ?", "hid_f")
                Case 2
                    ' View and modify hand the row to another page through the query string, with
                    ' tipo=1 and the station and remote user numbers.
                    Response.Redirect("/centro/jalvero/administracion/estaciones/usuariosestaciones/consulta_usuarioestacion.aspx?tipo=1&NumEs=" & CNumEs.Text & "&NumUsuarioRemoto=" & e.Item.Cells(0).Text)
                Case 3
                    Response.Redirect("/centro/jalvero/administracion/estaciones/usuariosestaciones/modifica_usuarioestacion.aspx?tipo=1&NumEs=" & CNumEs.Text & "&NumUsuarioRemoto=" & e.Item.Cells(0).Text)
                Case 4
                    CNombre.Text = e.Item.Cells(3).Text
                    ' The string in cell 1 is converted to a number for this comparison: an active
                    ' user (1) is offered suspension, and any other state is offered activation.
                    If e.Item.Cells(1).Text = 1 Then
                        ' CambiaModo reads this session value on the next postback to choose
                        ' between the suspend and activate statements.
                        Session("hdnEstadoOper") = "suspender"
                        Mensaje.confirm("Seguro que quiere Suspender a " & Trim(e.Item.Cells(3).Text), "hid_f")
                    Else
                        Session("hdnEstadoOper") = "activar"
                        Mensaje.confirm("Seguro que quiere Activar a " & Trim(e.Item.Cells(3).Text), "hid_f")
                    End If
            End Select

        End If
    End Sub

    Private Sub BtnBuscarUsuario_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BtnBuscarUsuario.Click
        Dim strScript As String
        ' The search text is only partly escaped: apostrophes are doubled, but % and _ keep their
        ' LIKE meaning. For example, "ju" matches any nickname or name containing "ju" in this
        ' station.
        Session("CBusqueda2") = CBusqueda2.Text

        strScript = "Select NumEs, NumUsuarioRemoto, EstadoOper, SobreNombre, Nombre " & _
            "From TUsuariosRemoto " & _
            "Where  Nombre <> 'BORRADO.' and " & _
            "(SobreNombre Like '%" & Replace(CBusqueda2.Text, "'", "''") & "%' or " & _
            "Nombre Like '%" & Replace(CBusqueda2.Text, "'", "''") & "%') and " & _
            "NumEs = " & TextoSql(CNumEs.Text) & " " & _
            "Order by Nombre"

        Session("Sql") = strScript
        ' Going back to page 0 stops the grid from binding a page index past the end of a shorter
        ' result, which DataGrid rejects.
        DatosUsuario.CurrentPageIndex = 0
        DoDataBind(strScript)
    End Sub

    ''' <summary>
    ''' Deletes the picked remote user and logs it in TBitacora inside one transaction. It uses
    ''' CNumUsuarioRemoto, CNumEs, CNumUsuario and CNombre from the earlier postbacks.
    ''' </summary>
    Protected Sub BajaUsuario()
        Dim CnOperacion As SqlCommand
        Dim LsConexion As String
        Dim CnAbrir As SqlConnection
        Dim LsSql As String
        Dim LoTransaccion As SqlTransaction

        CnOperacion = New SqlCommand()                                          'Instrucción que llama a la clase Ado.net a traves de la variable "CnOperacion"
        LsConexion = Application("Conexion")                                    'Asigna la cadena de conexion a la variable "LsConexion" de tipo string
        Try
            CnAbrir = New SqlConnection(LsConexion)                             'Apertura de la conexión
            CnAbrir.Open()
            ' The delete and the log insert share this transaction, so a failure in either rolls
            ' back both before the redirect.
            LoTransaccion = CnAbrir.BeginTransaction
            CnOperacion.Connection = CnAbrir                                    'Asignación del comando de conexión
            CnOperacion.Transaction = LoTransaccion

        Catch
            Response.Redirect(Application("PaginaError") & "?back=-1&err=0&ref=Base Datos: " & Application("BD") & ", Servidor: " & Application("Servidor") & "&error=" & Err.Description & "&sql=" & LsSql)
        End Try

        'Eliminación del Usuario
        Try
            ' The delete is keyed only by NumUsuarioRemoto. Unlike the updates in CambiaModo, it
            ' does not also filter on NumEs.
            LsSql = "Delete From TUsuariosRemoto " & _
                                "Where NumUsuarioRemoto = " & TextoSql(CNumUsuarioRemoto.Text.ToString())
            CnOperacion.CommandText = LsSql
            CnOperacion.ExecuteNonQuery()
        Catch
            LoTransaccion.Rollback()
            CnAbrir.Close()
            Response.Redirect(Application("PaginaError") & "?back=-2&err=201&ref=" & CNumUsuarioRemoto.Text.ToString() & "&error=" & Err.Description & "&sql=" & LsSql)
        End Try

        'Inserción en la tabla de Bitacora
        Try
            LsSql = "Insert Into TBitacora " & _
                                "(NumUsuario, NumEs, NumUsuarioRemoto, Descripcion) Values (" & _
                                TextoSql(CNumUsuario.Text) & "," & _
                                TextoSql(CNumEs.Text) & "," & _
                                TextoSql(CNumUsuarioRemoto.Text.ToString()) & "," & _
                                TextoSql("Baja de Usuario Remoto: " & Left(CNombre.Text, 36)) & ")"
            CnOperacion.CommandText = LsSql
            CnOperacion.ExecuteNonQuery()
        Catch
            LoTransaccion.Rollback()
            CnAbrir.Close()
            Response.Redirect(Application("PaginaError") & "?back=-2&err=118&ref=Baja de Usuario Remoto: " & CNombre.Text & "&error=" & Err.Description & "&sql=" & LsSql)
        End Try

        Try
            LoTransaccion.Commit()

        Catch
            LoTransaccion.Rollback()
            Response.Redirect(Application("PaginaError") & "?back=-2&err=221&ref=" & CNumUsuarioRemoto.Text.ToString() & "&error=" & Err.Description & "&sql=" & LsSql)
        Finally
            CnAbrir.Close()                                                        'Se cierra la conexión
            ' The grid is rebound from Session("Sql") after the connection closes, so the deleted
            ' row disappears while the current filter stays in place.
            DoDataBind(Session("Sql"))
        End Try

        Avance.Value = "1"

    End Sub

    ''' <summary>
    ''' Suspends or reactivates the picked remote user, as chosen in Session("hdnEstadoOper"), and
    ''' logs the change in TBitacora in one transaction. Both statements are built first and then
    ''' run in order.
    ''' </summary>
    Protected Sub CambiaModo()
        Dim CnOperacion As SqlCommand
        Dim LsConexion As String
        Dim CnAbrir As SqlConnection
        Dim LsSql As String
        Dim LoTransaccion As SqlTransaction
        Dim LsUpdate As String
        Dim LsBitacora As String
        Dim LnCodErr As Integer
        Dim LsMensaje As String

        CnOperacion = New SqlCommand()                                          'Instrucción que llama a la clase Ado.net a traves de la variable "CnOperacion"
        LsConexion = Application("Conexion")                                    'Asigna la cadena de conexion a la variable "LsConexion" de tipo string
        Try
            CnAbrir = New SqlConnection(LsConexion)                             'Apertura de la conexión
            CnAbrir.Open()
            LoTransaccion = CnAbrir.BeginTransaction
            CnOperacion.Connection = CnAbrir                                    'Asignación del comando de conexión
            CnOperacion.Transaction = LoTransaccion

        Catch
            Response.Redirect(Application("PaginaError") & "?back=-1&err=0&ref=Base Datos: " & Application("BD") & ", Servidor: " & Application("Servidor") & "&error=" & Err.Description & "&sql=" & LsUpdate)
        End Try

        Select Case Session("hdnEstadoOper")
            Case "suspender"
                ' The update is restricted to both the remote user and the station shown on the
                ' page. EstadoOper 0 is the value that DoDataBind paints red.
                LsUpdate = "Update TUsuariosRemoto " & _
                            "Set EstadoOper = 0 " & _
                            "Where NumUsuarioRemoto = " & TextoSql(CNumUsuarioRemoto.Text) & " and " & _
                            "NumEs = " & TextoSql(CNumEs.Text)

                LsBitacora = "Insert Into TBitacora " & _
                                        "(NumUsuario, NumEs, NumUsuarioRemoto, Descripcion) Values (" & _
                                        TextoSql(CNumUsuario.Text) & "," & _
                                        TextoSql(CNumEs.Text) & "," & _
                                        TextoSql(CNumUsuarioRemoto.Text) & "," & _
                                        TextoSql("Susp de Usuario Remoto: " & Left(CNombre.Text, 36)) & ")"

                ' Error codes for this branch: 274 if the update fails, and 276 (274 + 2) if the
                ' commit fails.
                LnCodErr = 274
                LsMensaje = "Usuario Remoto Suspendido"

            Case "activar"
                LsUpdate = "Update TUsuariosRemoto " & _
                                "Set EstadoOper = 1 " & _
                                "Where NumUsuarioRemoto = " & TextoSql(CNumUsuarioRemoto.Text) & " and " & _
                                "NumEs = " & TextoSql(CNumEs.Text)

                LsBitacora = "Insert Into TBitacora " & _
                                            "(NumUsuario, NumEs, NumUsuarioRemoto, Descripcion) Values (" & _
                                            TextoSql(CNumUsuario.Text) & "," & _
                                            TextoSql(CNumEs.Text) & "," & _
                                            TextoSql(CNumUsuarioRemoto.Text) & "," & _
                                            TextoSql("Activar de Usuario Remoto: " & Left(CNombre.Text, 33)) & ")"


                ' The activate branch uses 275 for a failed update and 277 for a failed commit.
                LnCodErr = 275
                LsMensaje = "Usuario Remoto Activado"

        End Select

        Try
            CnOperacion.CommandText = LsUpdate
            CnOperacion.ExecuteNonQuery()
            ' The alert is queued as soon as the update succeeds, before the log insert and the
            ' commit.
            Mensaje.alert(LsMensaje)
        Catch
            LoTransaccion.Rollback()
            CnAbrir.Close()
            Response.Redirect(Application("PaginaError") & "?back=-1&err=" & LnCodErr.ToString & "&ref=" & CNumUsuarioRemoto.Text & "&error=" & Err.Description & "&sql=" & LsUpdate)
        End Try

        Try
            CnOperacion.CommandText = LsBitacora
            CnOperacion.ExecuteNonQuery()
        Catch
            LoTransaccion.Rollback()
            CnAbrir.Close()
            Response.Redirect(Application("PaginaError") & "?back=-1&err=118&ref=Suspender o Activar de Usuario Remoto: " & CNombre.Text & "&error=" & Err.Description & "&sql=" & LsBitacora)
        End Try

        Try
            LoTransaccion.Commit()
        Catch
            LoTransaccion.Rollback()
            ' The commit error code comes from the branch code: 274 + 2 = 276 for suspend, and 275
            ' + 2 = 277 for activate.
            Response.Redirect(Application("PaginaError") & "?back=-1&err=" & (LnCodErr + 2).ToString & "&ref=" & CNumUsuarioRemoto.Text & "&error=" & Err.Description & "&sql=" & LsUpdate)
        Finally
            CnAbrir.Close()
            ' Rebinding from the session query makes the row colour follow the new EstadoOper.
            DoDataBind(Session("Sql"))
        End Try
        ' Avance "1" makes the Page_Load that follows this postback return focus to the search
        ' box.
        Avance.Value = "1"

    End Sub

    ''' <summary>
    ''' New users are added on a separate page that receives the current station number.
    ''' </summary>
    Private Sub BtnAlta_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BtnAlta.Click
        Response.Redirect("/centro/jalvero/administracion/estaciones/usuariosestaciones/alta_usuariosestaciones.aspx?NumEs=" & CNumEs.Text)
    End Sub
End Class
