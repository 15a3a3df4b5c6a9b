' Shows one service station's record read-only, after refreshing the session identifier and
' checking the caller's permission for task code 113. Page_Load first stores the identifier in
' Session and a hidden field, then opens one SqlConnection that the station query uses after the
' permission check. Each failure or denial ends in a redirect to the error page or to selvoto.asp,
' closing the connection first where it is open. The record is loaded only on the first request,
' not on postbacks, and the cancel button returns to the station list.
Imports System.Data.SqlClient
Imports System.Web.UI

Partial Class consulta_centro
    Inherits System.Web.UI.Page

#Region " Código generado por el Diseñador de Web Forms "

    'El Diseñador de Web Forms requiere esta llamada.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()

    End Sub

    'NOTA: el Diseñador de Web Forms requiere el siguiente procedimiento
    'Debe modificarse mediante el Diseñador de Web Forms.
    'No lo modifique con el editor de código.
    Private Sub Page_Init(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Init
        'CODEGEN: el Diseñador de Web Forms requiere esta llamada de método
        'No la modifique con el editor de código.
        InitializeComponent()
    End Sub

#End Region


    Private Sub Page_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            Session("CadenaLID") = Centro.Identificador.ObtenerCadenaLID(Request.ServerVariables("REMOTE_ADDR"))
            ' ObtenerIdentificador receives both the session copy and the posted idenvalidar2. Its
            ' result replaces the session value and is written to the hidden field so it goes back
            ' to the browser with the page.
            Session("idenvalidar") = Centro.Identificador.ObtenerIdentificador(Application("Conexion"), Session("IDSession"), Session("idenvalidar"), Request.Item("idenvalidar2"), 1)
            idenvalidar.Value = Session("idenvalidar")
        Catch ex As Exception
            ' Any exception in the identifier step sends the user to the configured error page
            ' with code 1100, and Response.Redirect ends the request here.
            Response.Redirect(Application("PaginaError") + "?back=-1&err=1100&error=" + Err.Description)
        End Try

        Dim myCommand As New SqlCommand
        Dim MyConnection As SqlConnection
        Dim MyDataReader As SqlDataReader
        Dim sqltxt As String
        Dim MyConnectionString As String = Application("Conexion")

        'Connect to DB

        Try
            ' The command is bound to this connection for the later station query, while Permiso
            ' receives the connection string rather than this connection.
            MyConnection = New SqlConnection(MyConnectionString)
            MyConnection.Open()
            myCommand.Connection = MyConnection

        Catch ex As Exception
            Response.Redirect(Application("PaginaError") + "?back=-1&err=0&ref=Base Datos: " + _
            Application("BD") + ", Servidor: " + Application("Servidor") + "&error=" + Err.Description)
        End Try

        'checamos el Permiso de la tarea
        Dim objCheckPermiso As New ClassSelvoto

        ' Permiso returns a status. A value of 1 grants access and shows the returned nickname, -1
        ' and 2 store three message lines in Session for selvoto.asp, and 0 goes to the error
        ' page. Any other value falls through with no action.
        Select Case objCheckPermiso.Permiso(Application("Conexion"), Session("idenvalidar"), 113)
            Case 0
                MyConnection.Close()
                Response.Redirect(Application("PaginaError") + "?back=-1&err=0&ref=Base Datos: " + _
                Application("BD") + ", Servidor: " + Application("Servidor") + "&error=" + Err.Description)
            Case -1
                Session("mensaje1") = "Usuario no tiene Privilegios"
                Session("mensaje2") = "Privilegio Denegado: Consulta Estacion de Servicio"
                Session("mensaje3") = "Opcion: Consulta Estacion de Serv"
                MyConnection.Close()
                Response.Redirect("/centro/selvoto.asp?mensaje=1")
            Case 1

                LUsuario.Text = objCheckPermiso.SobreNombre

            Case 2
                Session("mensaje1") = "Usuario Suspendido"
                Session("mensaje2") = "Pongase en Contacto con"
                Session("mensaje3") = "el Administrador del Sistema"
                MyConnection.Close()
                Response.Redirect("/centro/selvoto.asp?mensaje=1")
        End Select

        ' Postbacks skip the query, so the station fields are filled only on the first request.
        If Not Page.IsPostBack Then
            'Llenamos Datos
            Dim numEs As String = Request("NumEs")
            CNumEs.Text = Server.HtmlEncode(numEs)

            Try

                ' DEstado is a correlated subquery that turns the station's state code into its
                ' description from TEstados, and NumEs is passed as a parameter rather than
                ' concatenated.
                sqltxt = "Select *, " & _
                    "DEstado=(Select Descripcion From TEstados Where Estado = TEstaciones.Estado) " & _
                    "From TEstaciones Where NumEs = @NumEs"

                myCommand.CommandText = sqltxt
                myCommand.Parameters.AddWithValue("@NumEs", numEs)
                MyDataReader = myCommand.ExecuteReader
                ' The result of Read is not checked. If no station matches, the first Item access
                ' throws, and the Catch below redirects with code 18 and the requested NumEs.
                MyDataReader.Read()
                CRazonSocial.Text = Server.HtmlEncode(MyDataReader.Item("RazonSocial"))
                CSiglas.Text = Server.HtmlEncode(MyDataReader.Item("Siglas"))
                CDireccion.Text = Server.HtmlEncode(MyDataReader.Item("Direccion"))
                CCiudad.Text = Server.HtmlEncode(MyDataReader.Item("Ciudad"))
                CColonia.Text = Server.HtmlEncode(MyDataReader.Item("Colonia"))
                CEstado.Text = Server.HtmlEncode(MyDataReader.Item("DEstado"))
                CCodigoPostal.Text = Server.HtmlEncode(MyDataReader.Item("CodigoPostal"))
                CRFC.Text = Server.HtmlEncode(MyDataReader.Item("RFC"))

                CTelefono.Text = Server.HtmlEncode(MyDataReader.Item("Telefono"))
                CFax.Text = Server.HtmlEncode(MyDataReader.Item("Fax"))
                CDireccionIP.Text = Server.HtmlEncode(MyDataReader.Item("DireccionIP"))
                CPuerto.Text = Server.HtmlEncode(MyDataReader.Item("Puerto"))
                CFechaConexion.Text = Server.HtmlEncode(MyDataReader.Item("FechaConexion"))

                MyDataReader.Close()

            Catch ex As Exception
                MyConnection.Close()
                Response.Redirect(Application("PaginaError") + "?back=-1&err=18&ref=" + numEs + _
                    "&error=" + Err.Description + "&sql=" + sqltxt)
            End Try
        End If

        ' Closes the connection when no branch above has already closed it, for example after a
        ' successful load or on a postback.
        If MyConnection.State = ConnectionState.Open Then
            MyConnection.Close()
        End If

    End Sub

    Private Sub BtnCancelar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnCancelar.Click
        ' The value opcion=113 matches the task code checked in Page_Load.
        Response.Redirect("/centro/jalvero/administracion/estaciones/listar_estaciones.aspx?opcion=113")
    End Sub

End Class
