''' <summary>
''' Lets a user view and change DirIPConexion for one TEstaciones row, chosen by the NumEs request
''' value. Page_Load runs on every request: it renews the session identifier and checks permission
''' 112 through ClassSelvoto. Only on the first load does it read RazonSocial, Siglas and
''' DirIPConexion into the form. On postback, BtnBuscarEnVellaro_Click can fill the IP box from a
''' remote page, and BtnAceptar_Click writes the box's value plus a TBitacora row in one
''' transaction. Saving and cancelling both end by redirecting to the station list page.
''' </summary>
Public Class actualizar_ip_estacion
    Inherits System.Web.UI.Page
    Implements System.Web.SessionState.IRequiresSessionState

    ''' <summary>
    ''' Page_Load sets this from Session on each request; the value passed back into
    ''' ObtenerIdentificador comes from the separate idenvalidar2 posted field, not from this one.
    ''' </summary>
    Protected WithEvents idenvalidar As Global.System.Web.UI.HtmlControls.HtmlInputHidden
    Protected WithEvents idenvalidar2 As Global.System.Web.UI.HtmlControls.HtmlInputHidden
    Protected WithEvents ad As Global.System.Web.UI.HtmlControls.HtmlInputHidden
    Protected WithEvents na As Global.System.Web.UI.HtmlControls.HtmlInputHidden
    Protected WithEvents ur As Global.System.Web.UI.HtmlControls.HtmlInputHidden
    Protected WithEvents adaptador As Global.System.Web.UI.HtmlControls.HtmlInputHidden
    Protected WithEvents opcion As Global.System.Web.UI.HtmlControls.HtmlInputHidden
    Protected WithEvents Titulo As Global.System.Web.UI.WebControls.Label
    Protected WithEvents CNumUsuario As Global.System.Web.UI.WebControls.TextBox
    Protected WithEvents CNumEs As Global.System.Web.UI.WebControls.TextBox
    Protected WithEvents CNumCentro As Global.System.Web.UI.WebControls.TextBox
    Protected WithEvents LUsuario As Global.System.Web.UI.WebControls.Label
    ''' <summary>
    ''' Holds the NumEs key. It is set only when not posting back, so the save and remote-lookup
    ''' handlers depend on view state keeping its Text across postbacks.
    ''' </summary>
    Protected WithEvents LNumEs As Global.System.Web.UI.WebControls.Label
    Protected WithEvents LRazonSocial As Global.System.Web.UI.WebControls.Label
    Protected WithEvents LSiglas As Global.System.Web.UI.WebControls.Label
    Protected WithEvents CDirIPConexion As Global.System.Web.UI.WebControls.TextBox
    Protected WithEvents BtnBuscarEnVellaro As Global.System.Web.UI.WebControls.Button
    Protected WithEvents LMensaje As Global.System.Web.UI.WebControls.Label
    Protected WithEvents BtnAceptar As Global.System.Web.UI.WebControls.Button
    Protected WithEvents BtnCancelar As Global.System.Web.UI.HtmlControls.HtmlInputButton
    Protected WithEvents forma As Global.System.Web.UI.HtmlControls.HtmlForm
    Protected WithEvents Cuerpo As Global.System.Web.UI.HtmlControls.HtmlGenericControl

    Protected ReadOnly Property Profile() As Global.System.Web.Profile.DefaultProfile
        Get
            Return CType(Context.Profile, Global.System.Web.Profile.DefaultProfile)
        End Get
    End Property

    Protected ReadOnly Property ApplicationInstance() As Global.ASP.global_asax
        Get
            Return CType(Context.ApplicationInstance, Global.ASP.global_asax)
        End Get
    End Property

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()

    End Sub

    Private Sub Page_Init(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Init
        'CODEGEN: El Diseñador de Web Forms requiere esta llamada de método
        'No la modifique con el editor de código.
        InitializeComponent()
    End Sub

    Private Sub Page_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' Runs before the permission check on every request, including postbacks, so the
            ' session identifier is renewed before any button handler runs. Any failure here
            ' redirects to the error page with code 1100.
            Session("CadenaLID") = Identificador.ObtenerCadenaLID(Request.ServerVariables("REMOTE_ADDR"))
            Session("idenvalidar") = Identificador.ObtenerIdentificador(Application("Conexion"), Session("IDSession"), Session("idenvalidar"), Request("idenvalidar2"), 1)
            idenvalidar.Value = Session("idenvalidar")
        Catch ex As Exception
            Response.Redirect(Application("PaginaError") + "?back=-1&err=1100&error=" + Err.Description)
        End Try

        'Verifica que el usuario tenga el permiso para estar en esta pagina
        Dim usr As New ClassSelvoto
        ' Load fires before button Click events, and Response.Redirect ends the response. A user
        ' who fails this check is therefore sent away before BtnAceptar_Click can run. Only case 1
        ' fills CNumUsuario, which the log insert later reads.
        Select Case usr.Permiso(Application("Conexion"), Session("idenvalidar"), 112)
            Case 0 'No se pudo determinar si el usuario tiene el permiso
                Response.Redirect(Application("PaginaError") + "?back=-1&err=0&ref=Base Datos: " + Application("BD") + ", Servidor: " + Application("Servidor") + "&error=" + Err.Description)
            Case -1 'El usuario no tiene el permiso
                Session("mensaje1") = "Usuario no tiene Privilegios"
                Session("mensaje2") = "Privilegio Denegado: Actualizar Direccion IP de Estacion"
                Session("mensaje3") = "Opcion: Editar Estacion de Serv"
                Response.Redirect("/centro/jalvero/operacion/ventascombustibles/estaciones_disponibles.aspx")
            Case 1 'El usuario SI tiene el permiso
                LUsuario.Text = usr.SobreNombre
                CNumUsuario.Text = usr.NumUsuario
            Case 2
                Session("mensaje1") = "Usuario Suspendido"
                Session("mensaje2") = "Pongase en Contacto con"
                Session("mensaje3") = "el Administrador del Sistema"
                Response.Redirect("/centro/selvoto.asp?mensaje=1")
        End Select

        If Not Page.IsPostBack Then
            Dim cmd As New SqlClient.SqlCommand
            Dim strSql As String
            'Abrir conexion
            Dim strConn As String = Application("Conexion")
            Dim cnn As New SqlClient.SqlConnection(strConn)
            cnn.Open()

            cmd.Connection = cnn
            Try
                strSql = "Select RazonSocial, Siglas, DirIPConexion From TEstaciones Where NumEs = @NumEs"
                cmd.CommandText = strSql
                ' If NumEs is absent, Request returns Nothing and ToString throws. The Catch then
                ' shows the message in LMensaje instead of loading the fields.
                cmd.Parameters.AddWithValue("@NumEs", Request("NumEs").ToString)
                Dim dr As SqlClient.SqlDataReader = cmd.ExecuteReader
                ' Only the first matching row is read. With no match, the column reads below
                ' throw, the error text goes to LMensaje, and LNumEs stays empty.
                dr.Read()
                LRazonSocial.Text = dr("Razonsocial")
                LSiglas.Text = dr("Siglas")
                ' ToString turns a NULL column into an empty string before trimming.
                CDirIPConexion.Text = dr("DirIPConexion").ToString.Trim
                LNumEs.Text = Request("NumEs")
            Catch
                LMensaje.Text = Err.Description
            Finally
                'Cerrar conexion
                cnn.Close()
            End Try
        End If
    End Sub

    Private Sub BtnAceptar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnAceptar.Click
        Dim strSql As String

        'Abrir conexion
        Dim strConn As String = Application("Conexion")
        Dim cnn As New SqlClient.SqlConnection(strConn)
        cnn.Open()

        ' The update and the log insert share this transaction, so the new IP is kept only if its
        ' log row is also written.
        Dim tr As SqlClient.SqlTransaction = cnn.BeginTransaction

        Dim cmd As New SqlClient.SqlCommand
        cmd.Connection = cnn
        cmd.Transaction = tr
        Try
            strSql = "Update TEstaciones Set " & _
                        "DirIPConexion = @DirIPConexion " & _
                        "Where NumES = @NumEs"
            cmd.CommandText = strSql
            cmd.Parameters.AddWithValue("@DirIPConexion", CDirIPConexion.Text.Trim)
            cmd.Parameters.AddWithValue("@NumEs", LNumEs.Text)
            cmd.ExecuteNonQuery()
        Catch
            ' Response.Redirect ends the response, so after a failed update the insert and commit
            ' below never run.
            tr.Rollback()
            cnn.Close()
            Response.Redirect(Application("PaginaError") + "?back=-1&err=1300&error=" + Err.Description + "&sql=" + strSql)
        End Try

        Try
            strSql = "Insert Into TBitacora (NumUsuario, NumEs, Descripcion) " & _
                                            "Values (@NumUsuario, @NumEs, @Descripcion)"
            cmd.CommandText = strSql
            ' Clears the update's parameters, because otherwise @NumEs would be added a second
            ' time to the reused command.
            cmd.Parameters.Clear()
            cmd.Parameters.AddWithValue("@NumUsuario", CNumUsuario.Text)
            cmd.Parameters.AddWithValue("@NumEs", LNumEs.Text)
            cmd.Parameters.AddWithValue("@Descripcion", "Act. IP de Estacion: " & CDirIPConexion.Text.Trim)
            cmd.ExecuteNonQuery()
        Catch
            tr.Rollback()
            Response.Redirect(Application("PaginaError") + "?back=-1&err=-1&ref=&error=" + Err.Description + "&sql=" + strSql)
        End Try

        Try
            ' Committing here makes both statements permanent together. Finally closes the
            ' connection even when the Catch redirects.
            tr.Commit()
        Catch
            tr.Rollback()
            Response.Redirect(Application("PaginaError") + "?back=-1&err=-1&ref=&error=" + Err.Description + "&sql=" + strSql)
        Finally
            'Cerrar conexion
            cnn.Close()
        End Try
        ' Reached only after a successful commit, because every failure path above redirects
        ' first.
        Response.Redirect("/centro/jalvero/operacion/ventascombustibles/estaciones_disponibles.aspx")
    End Sub

    ''' <summary>
    ''' Leaves without touching the database. As a server click it still passes through Page_Load,
    ''' including the permission check.
    ''' </summary>
    Private Sub BtnCancelar_ServerClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles BtnCancelar.ServerClick
        Response.Redirect("/centro/jalvero/operacion/ventascombustibles/estaciones_disponibles.aspx")
    End Sub

    Private Sub BtnBuscarEnVellaro_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnBuscarEnVellaro.Click
        Dim resultado As String
        ' Builds the URL from the SitioVellaro app setting plus the station number; with NumEs 25,
        ' it ends in dame_ip_estacion.aspx?NumEs=25.
        resultado = Codificar.StringGetWebPage(System.Configuration.ConfigurationManager.AppSettings("SitioVellaro") & "dame_ip_estacion.aspx?NumEs=" & LNumEs.Text, 5000)
        Dim partes As Array = Split(resultado, ":")
        ' If the text before the first colon is anything other than exactly "Direccion", the IP
        ' box keeps its value and the red message is shown.
        If partes(0) = "Direccion" Then
            CDirIPConexion.Text = partes(1)
            LMensaje.ForeColor = Drawing.Color.Black
            LMensaje.Text = "Direccion IP obtenida de VELLARO a las " & Fechas.FechaHora(Now)
        Else
            LMensaje.ForeColor = Drawing.Color.Red
            LMensaje.Text = "No se pudo obtener una IP valida del sitio de Vellaro"
        End If
    End Sub
End Class
