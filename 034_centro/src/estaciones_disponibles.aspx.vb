' Lists the stations on a page, after checking who the caller is and what they may do, and marks
' each station with a live status taken from a request to that station. Page_Load first stores an
' identifier in session and in a hidden field, then acts on a permission result. The permission
' result can send the user to an error or message page, or fill in the user number. On the first
' request only, DoDataBind uses one connection to read a center number and fill the grid, closes
' it, then contacts each listed host. A row command later sends the browser to that row's host,
' carrying the center number kept in CNumCentro.
Imports System.Data.SqlClient
Imports msgBox.ClaseMessageBox


Public Class estaciones_disponibles
    Inherits System.Web.UI.Page

    ''' <summary>
    ''' Round-trips the identifier that Page_Load computes, so the next post can send it back.
    ''' </summary>
    Protected WithEvents idenvalidar As System.Web.UI.HtmlControls.HtmlInputHidden
    Protected WithEvents idenvalidar2 As System.Web.UI.HtmlControls.HtmlInputHidden
    Protected WithEvents ad As System.Web.UI.HtmlControls.HtmlInputHidden
    Protected WithEvents na As System.Web.UI.HtmlControls.HtmlInputHidden
    Protected WithEvents ur As System.Web.UI.HtmlControls.HtmlInputHidden
    Protected WithEvents adaptador As System.Web.UI.HtmlControls.HtmlInputHidden
    Protected WithEvents opcion As System.Web.UI.HtmlControls.HtmlInputHidden
    Protected WithEvents Titulo As System.Web.UI.WebControls.Label
    Protected WithEvents CNumUsuario As System.Web.UI.WebControls.TextBox
    Protected WithEvents CNumEs As System.Web.UI.WebControls.TextBox
    Protected WithEvents CNumCentro As System.Web.UI.WebControls.TextBox
    Protected WithEvents DatosEmpresa As System.Web.UI.WebControls.DataGrid
    Protected WithEvents forma As System.Web.UI.HtmlControls.HtmlForm
    Protected WithEvents Cuerpo As System.Web.UI.HtmlControls.HtmlGenericControl

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()

    End Sub

    Private Sub Page_Init(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Init
        'CODEGEN: El Diseñador de Web Forms requiere esta llamada de método
        'No la modifique con el editor de código.
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Steps run in a fixed order: identification, then permission, then grid building. On
    ''' postbacks DoDataBind is skipped, so the queries and station checks run only on the first
    ''' request.
    ''' </summary>
    Private Sub Page_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'Introducir aquí el código de usuario para inicializar la página

        '-----------------------
        ' Identificación de usuario
        Try

            Session("CadenaLID") = Identificador.ObtenerCadenaLID(Request.ServerVariables("REMOTE_ADDR"))
            ' The result is kept in session and copied into the hidden field, so session and form
            ' carry the same value.
            Session("idenvalidar") = Identificador.ObtenerIdentificador(Application("Conexion"), Session("IDSession"), Session("idenvalidar"), Request("idenvalidar2"), 1)
            idenvalidar.Value = Session("idenvalidar")

        Catch
            Response.Redirect(Application("PaginaError") + "?back=-1&err=1100&error=" + Codificar.QuitarCambioDeLinea(Err.Description, ""))
        End Try

        'verificar permiso
        Dim objPriv = New ClassSelvoto

        ' Only the values 0, -1, 1 and 2 are handled. Any other result matches no case, and the
        ' page goes on loading without a redirect or a user number.
        Select Case objPriv.Permiso(Application("Conexion"), Session("idenvalidar"), 13)

            Case 0
                Response.Redirect(Application("PaginaError") + "?back=-1&err=0&ref=Base Datos: " + Application("BD") + ", Servidor: " + Application("Servidor") + "&error=" + Codificar.QuitarCambioDeLinea(Err.Description, ""))

            Case -1 'El usuario no tiene Privilegios para esta opcion
                Session("mensaje1") = "Usuario no tiene Privilegios"
                Session("mensaje2") = "Privilegio Denegado: Ventas de Combustibles Manuales"
                Session("mensaje3") = "Opcion: Cargo y Abono a Empresas"
                Response.Redirect("/radecred/selvoto_operacion.aspx?mensaje=1")

            ' This is the only branch that fills CNumUsuario.
            Case 1
                'obtener datos del usuario
                CNumUsuario.Text = objPriv.NumUsuario

            Case 2 'suspendido
                Session("mensaje1") = "Usuario Suspendido"
                Session("mensaje2") = "Pongase en Contacto con"
                Session("mensaje3") = "el Administrador del Sistema"
                Response.Redirect("/radecred/selvoto_operacion.aspx?mensaje=1")

        End Select
        '-------------------------
        ' Introducir aquí el código de usuario para inicializar la página

        ' si no es posback construye el grid
        If Not (Page.IsPostBack) Then
            ' llena el grid
            DoDataBind()
        End If

    End Sub

    Protected Sub DoDataBind()
        Dim sqlCommand As New SqlCommand

        ' obtiene datos de conexion
        Dim connectionString As String = CType(Application("Conexion"), String)
        Dim connection As SqlConnection

        Try
            ' prepara conexion
            connection = New SqlConnection(connectionString)
            ' If opening fails, the redirect ends the request, so the queries below never run on a
            ' closed connection.
            connection.Open()
            sqlCommand.Connection = connection
        Catch
            Response.Redirect(Application("PaginaError") + "?back=-1&err=0&ref=Base Datos: " + Application("BD") + ", Servidor: " + Application("Servidor") + "&error=" + Codificar.QuitarCambioDeLinea(Err.Description, ""))
        End Try

        ' obtiene numero de centro
        Dim StrConsulta As String
        Dim sqlAdapter As SqlDataAdapter

        Dim i As Integer

        Dim reader As SqlDataReader

        Try
            StrConsulta = "Select NumCentro From TCentrosSelvoto " & _
                        "Where NumCentro > 0 and Siglas <> 'BORRADO.' "

            sqlCommand.CommandText = StrConsulta

            reader = sqlCommand.ExecuteReader

            ' Only the first row returned is read. With no rows, reading the column throws, and
            ' the catch redirects to the error page with the query text.
            reader.Read()

            CNumCentro.Text = reader("NumCentro")

            reader.Close()

        Catch
            ' The reader is still Nothing when ExecuteReader itself failed, hence the check before
            ' closing it.
            If Not reader Is Nothing Then reader.Close()
            connection.Close()
            Response.Redirect(Application("PaginaError") + "?back=-2&err=-1&error=" + Codificar.QuitarCambioDeLinea(Err.Description, StrConsulta))
        End Try

        ' arma el query de la consulta
        Dim sqlSelect As String
        Dim sqlConnection As SqlConnection

        Try
            ' prepara cadena
            sqlSelect = "Select " & vbTab & "NumEs, RazonSocial, Siglas, " & _
                        "DirIPConexion " & _
                        "From TEstaciones " & _
                        "Where NumEs > 0 and RazonSocial <> 'BORRADO.' " & _
                        "Order By RazonSocial"

            ' Reuses the connection opened above. Fill leaves an already open connection open, so
            ' it stays open until the Finally clause.
            sqlConnection = connection
            sqlAdapter = New SqlDataAdapter(sqlSelect, sqlConnection)
            Dim ds As New DataSet()

            ' Rows are stored under the name "TEmpresas", which the next line reads back.
            sqlAdapter.Fill(ds, "TEmpresas")
            DatosEmpresa.DataSource = ds.Tables("TEmpresas").DefaultView
            DatosEmpresa.DataBind()
        Catch
            Response.Redirect(Application("PaginaError") + "?back=-2&err=-1&error=" + Codificar.QuitarCambioDeLinea(Err.Description, sqlSelect))
        Finally
            connection.Close()
        End Try

        'si no hay ninguna estacion desde ese punto de distribucion

        If DatosEmpresa.Items.Count = 0 Then
            ' With no rows, the title changes and the status loop below does nothing.
            Titulo.Text = "Ningan Estacion Configurada"
        End If


        'prender los semaforos
        Dim StrResultado As String

        For i = 0 To DatosEmpresa.Items.Count - 1
            StrResultado = Codificar.StringGetWebPage("http://" & Trim(DatosEmpresa.Items(i).Cells(3).Text) & "/radecred/verificar_estacion.aspx?NumEs=" & Trim(DatosEmpresa.Items(i).Cells(0).Text), 1000)

            ' Only an exact "OK" gives a green mark. Any other text containing "404" anywhere
            ' gives a yellow X, and everything else, including an empty result, gives a red X.
            If StrResultado = "OK" Then
                DatosEmpresa.Items(i).Cells(5).Text = "Ok"
                DatosEmpresa.Items(i).Cells(5).ForeColor = Drawing.Color.Green

            ElseIf InStr(StrResultado, "404") <> 0 Then
                DatosEmpresa.Items(i).Cells(5).Text = "X"
                DatosEmpresa.Items(i).Cells(5).ForeColor = Drawing.Color.Yellow

            Else
                DatosEmpresa.Items(i).Cells(5).Text = "X"
                DatosEmpresa.Items(i).Cells(5).ForeColor = Drawing.Color.Red
            End If


        Next i

    End Sub

    ''' <summary>
    ''' Every command from any row redirects. The target host comes from cell 3 of the clicked row.
    ''' On this postback, CNumCentro holds the value posted back from the first load, because
    ''' DoDataBind does not rerun.
    ''' </summary>
    Private Sub DatosEmpresa_ItemCommand(ByVal source As System.Object, ByVal e As System.Web.UI.WebControls.DataGridCommandEventArgs) Handles DatosEmpresa.ItemCommand
        ' saca el codigo del centro de la LIGA_CAMBIO_ESTACION
        Response.Redirect("http://" & Trim(e.Item.Cells(3).Text) & "/radecred/gasolinera/operacion/ventascombustibles/ventas_basadas_tickets_centro.aspx?NumCentro=" & CNumCentro.Text)
    End Sub

End Class
