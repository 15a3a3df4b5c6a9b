' Lists service stations so the user can pick one whose remote users are to be removed, viewed,
' modified or suspended/activated, with the choice coming from the request value "opcion" 1 to 4.
' Page_Load resolves the session identifier, checks permission 112 and redirects denied or
' suspended users before any data is bound. DoDataBind fills the grid from whatever query is kept
' in Session("Sql"): the first load stores the full list, the station search stores a filtered
' query, and paging replays it with the text kept in Session("CBusqueda"). Picking a row, or
' searching a user by name, redirects to the matching user page and carries opcion along.
Imports System.Web.UI
Imports System.Web.UI.WebControls
Imports System.Web.UI.HtmlControls
Imports System.Data.SqlClient
Partial Class listar_estaciones_usuarios
    Inherits System.Web.UI.Page

#Region " Código generado por el Diseñador de Web Forms "

    'El Diseñador de Web Forms requiere esta llamada.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()

    End Sub

    Private Sub Page_Init(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Init
        'CODEGEN: el Diseñador de Web Forms requiere esta llamada de método
        'No la modifique con el editor de código.
        InitializeComponent()
    End Sub

#End Region
    ''' <summary>
    ''' Runs on every request, postbacks included, so the identifier and permission are checked
    ''' again before any grid or button handler runs.
    ''' </summary>
    Private Sub Page_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'Introducir aquí el código de usuario para inicializar la página
        Dim CSql As String
        Try
            ' Builds the LID string from the client's remote address and keeps it in the session.
            Session("CadenaLID") = Identificador.ObtenerCadenaLID(Request.ServerVariables("REMOTE_ADDR"))
            ' The identifier is recomputed from the stored session value and the posted
            ' idenvalidar2 value, then copied to the idenvalidar control so it travels with the
            ' page; any failure here goes to the error page with code 1100.
            Session("idenvalidar") = Identificador.ObtenerIdentificador(Application("Conexion"), Session("IDSession"), Session("idenvalidar"), Request("idenvalidar2"), 1)
            idenvalidar.Value = Session("idenvalidar")
        Catch
            Response.Redirect(Application("PaginaError") + "?back=-1&err=1100&error=" + Err.Description)
        End Try
        Dim Datos As New ClassSelvoto
        ' The Permiso result chooses the path: 0 goes to the error page, -1 means no privilege, 1
        ' lets the page load, and 2 means the user is suspended; any other value falls through
        ' with no title set.
        Select Case Datos.Permiso(Application("Conexion"), Session("idenvalidar"), 112)
            Case 0
                Response.Redirect(Application("PaginaError") + "?back=-1&err=0&error=" + Err.Description)
            Case -1
                ' Messages reach selvoto.asp through the session, and the redirect opens that page
                ' with mensaje=1; only mensaje2 changes with the option.
                Session("mensaje1") = "Usuario no tiene Privilegios"
                Session("mensaje4") = ""
                ' An "opcion" outside 1–4 also redirects, with a general message.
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
                        Session("mensaje2") = "Privilegio Denegado"
                        Session("mensaje3") = "Opcion: Editar Estacion de Serv"
                        Response.Redirect("/centro/selvoto.asp?mensaje=1")
                End Select
            ' Shows the SobreNombre that Datos holds after the Permiso call and titles the page
            ' after the option; an unknown option leaves the title as it is.
            Case 1
                LUsuario.Text = Datos.SobreNombre
                Select Case Request("opcion")
                    Case 1
                        Titulo.Text = "Selecci&oacute;n de Estaciones para Baja de Usuarios"
                    Case 2
                        Titulo.Text = "Selecci&oacute;n de Estaciones para Consulta de Usuarios"
                    Case 3
                        Titulo.Text = "Selecci&oacute;n de Estaciones para Modificacion de Usuarios"
                    Case 4
                        Titulo.Text = "Selecci&oacute;n de Estaciones para Susp/Activar Usuarios"
                End Select
            ' Suspended users get a fixed three-line message and the same redirect as a denied
            ' privilege.
            Case 2
                Session("mensaje1") = "Usuario Suspendido"
                Session("mensaje2") = "Pongase en Contacto con"
                Session("mensaje3") = "el Administrador del Sistema"
                Session("mensaje4") = ""
                Response.Redirect("/centro/selvoto.asp?mensaje=1")
        End Select
        ' Only the first request loads the full list; on postbacks, the grid state and the paging
        ' or search handlers decide what is bound.
        If Not Page.IsPostBack Then
            CSql = "Select NumEs, Siglas, RazonSocial, DireccionIP From TEstaciones Where NumEs > 0 Order By RazonSocial"
            ' Kept so paging can rebind the same query; this first query has no @Busqueda, so
            ' DoDataBind adds no parameter.
            Session("Sql") = CSql
            DoDataBind(CSql)
        End If
    End Sub

    ''' <summary>
    ''' Opens a connection from Application("Conexion"), fills table "TEstaciones" with the given
    ''' query, and binds its default view to DatosEstacion, which shows the rows for its
    ''' CurrentPageIndex. Connection failures go to the error page with err=0, and query or bind
    ''' failures with err=-1; both carry the SQL text.
    ''' </summary>
    Protected Sub DoDataBind(ByVal Sql As String)
        Dim MyConnection As SqlConnection
        Dim MyCommand As SqlDataAdapter
        Dim DS As DataSet
        Dim MyConexion As String
        MyConexion = Application("Conexion")
        Try
            MyConnection = New SqlConnection(MyConexion)
            MyConnection.Open()
        Catch
            Response.Redirect(Application("PaginaError") + "?back=-1&err=0&ref=Base Datos: " + Application("BD") + ", Servidor: " + Application("Servidor") + "&error=" + Err.Description + "&sql=" + Sql)
        End Try
        Try
            MyCommand = New SqlDataAdapter(Sql, MyConnection)
            ' The search text is not part of the stored SQL and is read again from
            ' Session("CBusqueda") each time, so a page change keeps the last filter; for example,
            ' after a search for "GAS", page 2 reuses "GAS".
            If Sql.Contains("@Busqueda") Then
                MyCommand.SelectCommand.Parameters.AddWithValue("@Busqueda", Convert.ToString(Session("CBusqueda")))
            End If
            DS = New DataSet
            MyCommand.Fill(DS, "TEstaciones")
            DatosEstacion.DataSource = DS.Tables("TEstaciones").DefaultView
            DatosEstacion.DataBind()
        Catch
            Response.Redirect(Application("PaginaError") + "?back=-1&err=-1&error=" + Err.Description + "&sql=" + Sql)
        Finally
            ' Runs whether the fill succeeded or not.
            MyConnection.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Sets the new page before rebinding, since DataBind uses CurrentPageIndex to pick which rows
    ''' to show.
    ''' </summary>
    Private Sub DatosEstacion_PageIndexChanged(ByVal source As System.Object, ByVal e As System.Web.UI.WebControls.DataGridPageChangedEventArgs) Handles DatosEstacion.PageIndexChanged
        DatosEstacion.CurrentPageIndex = e.NewPageIndex
        DoDataBind(Session("Sql"))
    End Sub

    ''' <summary>
    ''' Filters stations whose RazonSocial or Siglas contains the typed text anywhere, and skips
    ''' rows named 'BORRADO.', which the first load does not skip.
    ''' </summary>
    Private Sub BtnBuscar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnBuscar.Click
        Dim CSql As String
        CSql = "Select NumEs, Siglas, RazonSocial, " + _
               "DireccionIP From TEstaciones " + _
               "Where NumEs > 0 and RazonSocial <> 'BORRADO.' " + _
               "and (RazonSocial Like '%' + @Busqueda + '%' " + _
               "or Siglas Like '%' + @Busqueda + '%') " + _
               "Order By RazonSocial"
        ' Both the text and the query are stored so later page changes repeat this search.
        Session("CBusqueda") = CBusqueda.Text
        Session("Sql") = CSql
        ' Returns to the first page, because the filtered result may have fewer pages than the
        ' page being shown.
        DatosEstacion.CurrentPageIndex = 0
        DoDataBind(CSql)
    End Sub

    ''' <summary>
    ''' Any command from a grid row leads to the user list of that row's station; the first cell
    ''' holds NumEs.
    ''' </summary>
    Private Sub DatosEstacion_ItemCommand(ByVal source As Object, ByVal e As System.Web.UI.WebControls.DataGridCommandEventArgs) Handles DatosEstacion.ItemCommand
        ' Compares text, not numbers, so an empty cell is skipped while a value starting with a
        ' character above "0", such as "5" or "12", goes on.
        If e.Item.Cells(0).Text > "0" Then
            ' The option is passed on unchanged; a missing or other option leaves the user on this
            ' page.
            Select Case Request("opcion")
                Case 1
                    Response.Redirect("/centro/jalvero/administracion/estaciones/usuariosestaciones/listar_usuariosestaciones.aspx?opcion=1&NumEs=" + e.Item.Cells(0).Text)
                Case 2
                    Response.Redirect("/centro/jalvero/administracion/estaciones/usuariosestaciones/listar_usuariosestaciones.aspx?opcion=2&NumEs=" + e.Item.Cells(0).Text)
                Case 3
                    Response.Redirect("/centro/jalvero/administracion/estaciones/usuariosestaciones/listar_usuariosestaciones.aspx?opcion=3&NumEs=" + e.Item.Cells(0).Text)
                Case 4
                    Response.Redirect("/centro/jalvero/administracion/estaciones/usuariosestaciones/listar_usuariosestaciones.aspx?opcion=4&NumEs=" + e.Item.Cells(0).Text)
            End Select
        End If
    End Sub

    ''' <summary>
    ''' Looks up remote users whose SobreNombre or Nombre contains the text in CBusqueda2, then
    ''' jumps to the page of the first match by Nombre, passing its station and user numbers.
    ''' </summary>
    Private Sub BtnBuscarUsuario_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnBuscarUsuario.Click
        Dim MyConnection As SqlConnection
        Dim MyCommand As New SqlCommand
        Dim MyConexion As String
        Dim CSql As String
        Dim RsA As SqlDataReader
        MyConexion = Application("Conexion")
        Try
            MyConnection = New SqlConnection(MyConexion)
            MyConnection.Open()
            MyCommand.Connection = MyConnection
        Catch
            Response.Redirect(Application("PaginaError") + "?back=-1&err=0&ref=Base Datos: " + Application("BD") + ", Servidor: " + Application("Servidor") + "&error=" + Err.Description + "&sql=" + CSql)
        End Try
        Try
            Session("CBusqueda2") = CBusqueda2.Text
            CSql = "Select NumUsuarioRemoto, NumEs, EstadoOper, SobreNombre, " & _
                   "Nombre, Siglas=(Select Siglas From TEstaciones " & _
                   "Where NumEs = TUsuariosRemoto.NumEs) From TUsuariosRemoto " & _
                   "Where Nombre <> 'BORRADO.' and (SobreNombre like '%' + @Busqueda + '%' " & _
                   "or Nombre like '%' + @Busqueda + '%') Order by Nombre"
            MyCommand.CommandText = CSql
            ' The typed text is sent as a parameter, so it is matched as plain text inside both
            ' LIKE patterns.
            MyCommand.Parameters.AddWithValue("@Busqueda", CBusqueda2.Text)
            RsA = MyCommand.ExecuteReader()
            ' Only the first row is used; when nothing matches, reading its fields throws and the
            ' Catch shows the alert instead of redirecting.
            RsA.Read()
            Select Case Request("opcion")
                Case 1
                    Response.Redirect("/centro/jalvero/administracion/estaciones/usuariosestaciones/listar_solo_usuariosestaciones.aspx?opcion=1&NumEs=" + RsA("NumEs").ToString() + "&NumUsuarioRemoto=" + RsA("NumUsuarioRemoto").ToString())
                Case 2
                    Response.Redirect("/centro/jalvero/administracion/estaciones/usuariosestaciones/listar_solo_usuariosestaciones.aspx?opcion=2&NumEs=" + RsA("NumEs").ToString() + "&NumUsuarioRemoto=" + RsA("NumUsuarioRemoto").ToString())
                Case 3
                    Response.Redirect("/centro/jalvero/administracion/estaciones/usuariosestaciones/listar_solo_usuariosestaciones.aspx?opcion=3&NumEs=" + RsA("NumEs").ToString() + "&NumUsuarioRemoto=" + RsA("NumUsuarioRemoto").ToString())
                Case 4
                    Response.Redirect("/centro/jalvero/administracion/estaciones/usuariosestaciones/listar_solo_usuariosestaciones.aspx?opcion=4&NumEs=" + RsA("NumEs").ToString() + "&NumUsuarioRemoto=" + RsA("NumUsuarioRemoto").ToString())
            End Select
        Catch
            ' Reached on a failed lookup or query; the alert is shown on this page, and Finally
            ' still closes the connection.
            Mensaje.alert("No se Encontro Ningun Conductor")
        Finally
            MyConnection.Close()
        End Try
    End Sub
End Class
