Imports System.Data.SqlClient

Partial Public Class alta_centro
    Inherits System.Web.UI.Page

    Private Sub Page_Init(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Init
        'CODEGEN: El Diseñador de Web Forms requiere esta llamada de método
        'No la modifique con el editor de código.
        InitializeComponent()
    End Sub

    'NOTA: el Diseñador de Web Forms requiere el siguiente procedimiento
    'Debe modificarse usando el Diseñador de Web Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
    End Sub

#Region " Page_Load "
    ''' <summary>
    ''' Runs on every request, postbacks included, before any button handler, so the identifier,
    ''' permission check and user labels are refreshed before BtnAceptar_Click reads
    ''' CNumUsuario.Text.
    ''' </summary>
    Private Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' The identifier is built from the session value, the posted idenvalidar2 and the
            ' constant 1, then stored both in the session and in the idenvalidar field on the
            ' page.
            Session("CadenaLID") = Identificador.ObtenerCadenaLID(Request.ServerVariables("REMOTE_ADDR"))
            Session("idenvalidar") = Identificador.ObtenerIdentificador(Application("Conexion"), Session("IDSession"), Session("idenvalidar"), Request("idenvalidar2"), 1)
            idenvalidar.Value = Session("idenvalidar")
        Catch
            ' Response.Redirect ends the request here, so no code below runs when the identifier
            ' cannot be obtained.
            Response.Redirect(Application("PaginaError") & "?back=-1&err=1100&error=" & Err.Description)
        End Try
        'Declaracion de Variables
        Dim Comando As New SqlCommand
        Dim Conexion As SqlConnection
        Dim DataReader As SqlDataReader
        Dim Cadena As String
        Dim Conex As String
        'Obtenemos la cadena de conexión de la variable Application
        Conex = Application("Conexion")
        'Abrimos la conexion con la BD.
        Try
            Conexion = New SqlConnection(Conex)
            Conexion.Open()
            Comando.Connection = Conexion
        Catch
            ' If the connection cannot be opened, the redirect stops the page before Conexion is
            ' used later on.
            Response.Redirect(Application("PaginaError") & "?back=-1&err=0&ref=Base Datos: " & Application("BD") & ", Servidor: " & Application("Servidor") & "&error=" & Err.Description)
        End Try

        'Comprobamos los Permisos de este Usuario.
        Dim objradec As New ClassSelvoto
        ' Permiso returns an integer code for option 112. Only 0, -1, 1 and 2 are handled, and any
        ' other value falls through with the page rendered and the user labels left empty.
        Dim blnPermisos As Integer = objradec.Permiso(Application("Conexion"), Session("idenvalidar"), 112)
        Select Case blnPermisos
            Case 0
                Response.Redirect(Application("PaginaError") & "?back=-1&err=0&ref=Base Datos: " & Application("BD") & ", Servidor: " & Application("Servidor") & "&error=" & Err.Description)
            Case -1
                ' The three session messages are set before every redirect to selvoto.asp with
                ' mensaje=1, here as well as for suspension and after a successful insert.
                Session("mensaje1") = "Usuario no tiene Privilegios"
                Session("mensaje2") = "Privilegio Denegado: Alta Estacion de Servicio"
                Session("mensaje3") = "Opcion: Editar Estacion de Serv"
                Response.Redirect("/centro/selvoto.asp?mensaje=1")
            Case 1
                ' CNumUsuario keeps the user number on the page, and the log insert in
                ' BtnAceptar_Click reads it from there.
                LUsuario.Text = objradec.SobreNombre()
                CNumUsuario.Text = objradec.NumUsuario

            Case 2
                Session("mensaje1") = "Usuario Suspendido"
                Session("mensaje2") = "Pongase en Contacto con"
                Session("mensaje3") = "el Administrador del Sistema"
                Response.Redirect("/centro/selvoto.asp?mensaje=1")
        End Select
        ' The state list is bound only on the first request. On postbacks, view state keeps its
        ' items and the selected entry.
        If Not Page.IsPostBack Then
            ' EMPIEZA EL SELECT PARA SACAR LOS DATOS DE TEstado.
            Try
                Cadena = "Select Estado, Descripcion From TEstados"
                Comando.CommandText = Cadena
                ' The reader feeds DataBind directly. The connection must stay open until binding
                ' finishes.
                DataReader = Comando.ExecuteReader()
                CEstado.DataTextField = "Descripcion"
                CEstado.DataValueField = "Estado"
                CEstado.DataSource = DataReader
                CEstado.DataBind()
                ' A blank entry is put first after binding. If it is left selected, " " is sent as
                ' @Estado.
                CEstado.Items.Insert(0, " ")
            Catch
                Response.Redirect(Application("PaginaError") & "?back=-1&err=20&error=" & Err.Description() & "&sql=" & Cadena)
            End Try
            Call Javascript.SetFocusControl("CRazonSocial", Me.Page)
        End If
        'Cerramos la conexion con la BD.
        If Conexion.State = ConnectionState.Open Then
            Conexion.Close()
        End If
    End Sub
#End Region
#Region "No Aceptar"
    Private Sub BtnCancelar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnCancelar.Click
        Response.Redirect("/centro/selvoto.asp")
    End Sub
#End Region

#Region "Aceptar"
    ''' <summary>
    ''' Both inserts share one transaction, so the station row and its log row are committed
    ''' together. A failure in either step rolls back and redirects, and the redirect also ends the
    ''' request before any later step runs.
    ''' </summary>
    Private Sub BtnAceptar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnAceptar.Click
        'Abrimos la Base de Datos
        Dim Conexion As SqlConnection
        Dim Comando As New SqlCommand
        Dim Cadena As String
        Dim Trans As SqlTransaction
        Dim Conex As String

        'Obtenemos la cadena de conexión de la variable Application.
        Conex = Application("Conexion")
        Conexion = New SqlConnection(Conex)
        'Abrimos la conexion con la BD.
        Conexion.Open()
        ' The transaction has to exist before it is assigned to the command. A command on a
        ' connection with an open transaction must carry that transaction.
        Trans = Conexion.BeginTransaction()
        Comando.Connection = Conexion
        Comando.Transaction = Trans
        'Insertamos el Registro a la Base de Datos
        Try
            Cadena = "Insert Into TEstaciones (NumEs, Siglas, RazonSocial, Direccion, Colonia, Ciudad, Estado, CodigoPostal, Telefono, Fax, RFC, DireccionIP, Puerto, DirIPConexion) Values (" & _
                    "@NumEs, @Siglas, @RazonSocial, @Direccion, @Colonia, @Ciudad, @Estado, @CodigoPostal, @Telefono, @Fax, @RFC, @DireccionIP, @Puerto, @DirIPConexion)"
            Comando.CommandText = Cadena
            ' The fourteen values are sent as parameters, taken from the text as typed, so none of
            ' them becomes part of the SQL string.
            Comando.Parameters.AddWithValue("@NumEs", CNumEs.Text)
            Comando.Parameters.AddWithValue("@Siglas", CSiglas.Text)
            Comando.Parameters.AddWithValue("@RazonSocial", CRazonSocial.Text)
            Comando.Parameters.AddWithValue("@Direccion", CDireccion.Text)
            Comando.Parameters.AddWithValue("@Colonia", CColonia.Text)
            Comando.Parameters.AddWithValue("@Ciudad", CCiudad.Text)
            ' SelectedItem.Value is the Estado key bound from TEstados, not the description shown
            ' to the user.
            Comando.Parameters.AddWithValue("@Estado", CEstado.SelectedItem.Value.ToString())
            Comando.Parameters.AddWithValue("@CodigoPostal", CCodigoPostal.Text)
            Comando.Parameters.AddWithValue("@Telefono", CTelefono.Text)
            Comando.Parameters.AddWithValue("@Fax", CFax.Text)
            Comando.Parameters.AddWithValue("@RFC", CRFC.Text)
            Comando.Parameters.AddWithValue("@DireccionIP", CDireccionIP.Text)
            Comando.Parameters.AddWithValue("@Puerto", CPuerto.Text)
            Comando.Parameters.AddWithValue("@DirIPConexion", CDirIPConexion.Text)
            Comando.ExecuteNonQuery()
        Catch
            Trans.Rollback()
            Response.Redirect(Application("PaginaError") & "?back=-1&err=1300&error=" & Err.Description & "&sql=" & Cadena)
        End Try
        Try
            Cadena = "Insert Into TBitacora (NumUsuario, NumEs, Descripcion) Values (@NumUsuario, @NumEs, @Descripcion)"
            Comando.CommandText = Cadena
            ' Clearing removes the fourteen station parameters, so the log statement carries only
            ' its own three, including a fresh @NumEs.
            Comando.Parameters.Clear()
            Comando.Parameters.AddWithValue("@NumUsuario", CNumUsuario.Text)
            Comando.Parameters.AddWithValue("@NumEs", CNumEs.Text)
            ' The name is cut to 42 characters after an 18-character prefix. This gives at most 60
            ' characters, for example "Alta de Estacion: " followed by the first 42 characters of
            ' a longer name, and a shorter name is kept whole.
            Comando.Parameters.AddWithValue("@Descripcion", "Alta de Estacion: " & Left(CRazonSocial.Text, 42))
            Comando.ExecuteNonQuery()
        Catch
            Trans.Rollback()
            Response.Redirect(Application("PaginaError") & "?back=-1&err=118&ref=Alta de Estacion de Servicio: " & CRazonSocial.Text & "&error=" & Err.Description & "&sql=" & Cadena)
        End Try
        'Hacemos el Commit de la Transaccion.
        Try
            ' The commit happens only when both inserts succeeded. The Finally block closes the
            ' connection whether or not the commit succeeds.
            Trans.Commit()
        Catch
            Trans.Rollback()
            Response.Redirect(Application("PaginaError") & "?back=-1&err=1300&ref=Al Commit&error=" & Err.Description & "&sql=" & Cadena)
        Finally
            'Cerramos la conexion con la BD.
            Conexion.Close()
        End Try
        ' These lines are reached only after a successful commit, and the message carries the name
        ' that was just inserted.
        Session("mensaje1") = "Alta de Estacion de Servicio"
        Session("mensaje2") = "Razon Social: " & CRazonSocial.Text
        Response.Redirect("/centro/selvoto.asp?mensaje=1")

    End Sub
#End Region
End Class
