Imports System.Data.SqlClient
Imports System.Data

Partial Public Class alta_usuariosestaciones
    Inherits System.Web.UI.Page

#Region "Código generado por el Diseñador de Web Forms "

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
    ''' Runs on every request, postbacks included: it refreshes the session identifier, checks
    ''' privilege 112, and only on the first request fills the state and station lists.
    ''' </summary>
    Private Sub Page_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            Session("CadenaLID") = Identificador.ObtenerCadenaLID(Request.ServerVariables("REMOTE_ADDR"))
            ' Session("idenvalidar") is both passed in and overwritten, so the permission check
            ' below uses the value this call returns; the same value is copied into the hidden
            ' idenvalidar field.
            Session("idenvalidar") = Identificador.ObtenerIdentificador(Application("Conexion"), Session("IDSession"), Session("idenvalidar"), Request("idenvalidar2"), 1)
            idenvalidar.Value = Session("idenvalidar")
        Catch
            ' Any failure resolving the identifier sends the user to the error page with code 1100
            ' and the error text in the query string.
            Response.Redirect(Application("PaginaError") & "?back=-1&err=1100&error=" & Err.Description)
        End Try

        Dim sesion As New ClassSelvoto
        ' Permiso's result picks the branch: 0 goes to the database error page, -1 and 2 go to the
        ' message page with three session messages, and 1 fills the user labels; any other value
        ' redirects nowhere and leaves the labels unfilled.
        Select Case sesion.Permiso(Application("Conexion"), Session("idenvalidar"), 112)
            Case 0
                Response.Redirect(Application("PaginaError") & "?back=-1&err=0&ref=Base Datos: " & Application("BD") & ", Servidor: " & Application("Servidor") & "&error=" & Err.Description)
            Case -1
                Session("mensaje1") = "Usuario no tiene Privilegios"
                Session("mensaje2") = "Privilegio Denegado: Alta de Usuario de Estacion de Servicio"
                Session("mensaje3") = "Opcion: Editar Estacion de Serv"
                Response.Redirect("/centro/selvoto.asp?mensaje=1")
            Case 1
                LUsuario.Text = sesion.SobreNombre
                ' CNumUsuario keeps the acting user's number, which BtnAceptar_Click later writes
                ' into TBitacora as NumUsuario.
                CNumUsuario.Text = sesion.NumUsuario
            Case 2
                Session("mensaje1") = "Usuario Suspendido"
                Session("mensaje2") = "Pongase en Contacto con"
                Session("mensaje3") = "el Administrador del Sistema"
                Response.Redirect("/centro/selvoto.asp?mensaje=1")
        End Select

        Dim adaptador As SqlDataAdapter
        Dim conexion As SqlConnection

        ' The lists are bound only once; on postbacks their items and selections come from view
        ' state.
        If Not Page.IsPostBack Then
            Dim datos As New DataSet
            Dim StrSQL As String

            'Creamos la conexión
            Dim BDcon As String = Application("Conexion")

            Try
                conexion = New SqlConnection(BDcon)
                conexion.Open()
            Catch
                Response.Redirect(Application("PaginaError") & "?back=-1&err=0&ref=Base Datos: " & Application("BD") & ", Servidor: " & Application("Servidor") & "&error=" & Err.Description)
            End Try

            Try
                StrSQL = "Select EstadoOper, RTrim(LTrim(Descripcion)) as Descripcion From TTEstadoOper"
                adaptador = New SqlDataAdapter(StrSQL, conexion)
                adaptador.Fill(datos, "TTEstadoOper")
                CEstadoOper.DataSource = datos.Tables("TTEstadoOper").DefaultView
                CEstadoOper.DataBind()
                ' FindByText returns Nothing when no item reads "ACTIVO", and IndexOf then gives
                ' -1, which leaves no state selected.
                CEstadoOper.SelectedIndex = CEstadoOper.Items.IndexOf(CEstadoOper.Items.FindByText("ACTIVO"))
            Catch
                Response.Redirect(Application("PaginaError") & "?back=-1&err=22&error=" & Err.Description & "&sql=" & StrSQL)
            End Try

            Try
                StrSQL = "Select NumEs, Siglas From TEstaciones Where NumEs > 0 Order By Siglas"
                ' Reuses the adapter and its open connection from the previous block, changing
                ' only the command text; the results go into a second table of the same DataSet.
                adaptador.SelectCommand.CommandText = StrSQL
                adaptador.Fill(datos, "TEstaciones")
                CNumEs.DataSource = datos.Tables("TEstaciones").DefaultView
                CNumEs.DataBind()
            Catch

            End Try
            conexion.Close()

        End If

    End Sub

    ''' <summary>
    ''' Adds a remote user for the chosen station, reads its new identity, logs the action to
    ''' TBitacora, then commits all three steps as one transaction and returns to the station user
    ''' list.
    ''' </summary>
    Private Sub BtnAceptar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnAceptar.Click
        Dim comando As New SqlCommand
        Dim conexion As SqlConnection
        Dim NumUsuarioRemoto As Object
        Dim Reportes, VentasManuales, strSQL As String
        Dim dr As SqlDataReader

        'Creamos la conexión
        Dim BDcon As String = Application("Conexion")
        Dim TBase As SqlTransaction

        Try
            conexion = New SqlConnection(BDcon)
            conexion.Open()
            ' Every command below runs on this connection, so it must carry this transaction;
            ' SqlClient rejects commands on a connection with a pending transaction unless the
            ' command is enlisted in it.
            TBase = conexion.BeginTransaction
            comando.Connection = conexion
            comando.Transaction = TBase
        Catch
            Response.Redirect(Application("PaginaError") & "?back=-1&err=0&ref=Base Datos: " & Application("BD") & ", Servidor: " & Application("Servidor") & "&error=" & Err.Description)
        End Try

        ' Checkbox item 0 maps to Reportes and item 1 to VentasManuales, each as "1" or "0".
        If ChkPermisos.Items.Item(0).Selected Then
            Reportes = "1"
        Else
            Reportes = "0"
        End If

        If ChkPermisos.Items.Item(1).Selected Then
            VentasManuales = "1"
        Else
            VentasManuales = "0"
        End If

        Try
            ' The two flags are placed in the text as literals, so with Reportes checked and
            ' VentasManuales not, the values read "@SobreNombre, 1, 0, @EstadoOper".
            strSQL = "Insert Into TUsuariosRemoto (NumEs, Nombre, SobreNombre, Reportes, VentasManuales, EstadoOper, CodAccesoRem) Values ( @NumEs, @Nombre, @SobreNombre, " & Reportes & ", " & VentasManuales & ", @EstadoOper, @CodAccesoRem)"
            comando.CommandText = strSQL
            comando.Parameters.Clear()
            comando.Parameters.AddWithValue("@NumEs", CNumEs.SelectedItem.Value.ToString)
            comando.Parameters.AddWithValue("@Nombre", CNombre.Text)
            comando.Parameters.AddWithValue("@SobreNombre", CSobreNombre.Text)
            comando.Parameters.AddWithValue("@EstadoOper", CEstadoOper.SelectedItem.Value.ToString)
            comando.Parameters.AddWithValue("@CodAccesoRem", CCodAccesoRem.Text)
            comando.ExecuteNonQuery()
        Catch
            TBase.Rollback()
            Response.Redirect(Application("PaginaError") & "?back=-1&err=1303&ref=" & CSobreNombre.Text & "&error=" & Err.Description & "&sql=" & strSQL)
        End Try

        Try
            ' @@IDENTITY returns the last identity value generated on this connection, here the
            ' row just inserted; strSQL is not updated, so an error report still shows the insert
            ' text.
            comando.CommandText = "Select @@IDENTITY as ident"
            comando.Parameters.Clear()
            dr = comando.ExecuteReader()
            dr.Read()
            NumUsuarioRemoto = dr("ident")
            ' The reader must be closed before the next command runs on the same connection.
            dr.Close()
        Catch
            TBase.Rollback()
            Response.Redirect(Application("PaginaError") & "?back=-1&err=1004&error=" & Err.Description & "&sql=" & strSQL)
        End Try

        Try
            strSQL = "Insert Into TBitacora (NumUsuario, NumUsuarioRemoto, Descripcion) Values (@NumUsuario, @NumUsuarioRemoto, @Descripcion)"
            comando.CommandText = strSQL
            comando.Parameters.Clear()
            comando.Parameters.AddWithValue("@NumUsuario", CNumUsuario.Text)
            comando.Parameters.AddWithValue("@NumUsuarioRemoto", NumUsuarioRemoto.ToString)
            ' Only the first 35 characters of the name are logged; a 50-character name keeps
            ' characters 1 to 35.
            comando.Parameters.AddWithValue("@Descripcion", "Alta de Usuario Remoto: " & Left(CNombre.Text, 35))
            comando.ExecuteNonQuery()
        Catch
            TBase.Rollback()
            Response.Redirect(Application("PaginaError") & "?back=-1&err=118&ref=Alta de Usuario Remoto: " & CNombre.Text & "&error=" & Err.Description & "&sql=" & strSQL)
        End Try

        Try
            ' The commit is reached only when all three statements succeeded, because each earlier
            ' failure rolls back and redirects.
            TBase.Commit()
        Catch
            TBase.Rollback()
            Response.Redirect(Application("PaginaError") & "?back=-1&err=144&error=" & Err.Description & "&sql=" & strSQL)
        Finally
            ' The connection is closed whether the commit succeeds or is rolled back.
            conexion.Close()
        End Try
        Response.Redirect("/centro/jalvero/administracion/estaciones/usuariosestaciones/listar_estaciones_usuarios.aspx?opcion=2")

    End Sub
End Class
