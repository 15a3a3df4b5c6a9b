' Lets the user pick an invoice series for the workstation whose identifier is kept in
' Session("adaptador"), which Page_Load fills from Session("IDSession") on every request. On the
' first load DoDataBind reads the centre's business name and the workstation's series from SQL
' Server and binds the series to the DatosSeries grid. The choice is stored in
' Session("NumSerie1") and Session("NumSerie2") before redirecting to the page in
' Session("Regresar"). Any failure redirects to Application("PaginaError") with an error code in
' the query string.
Imports System.Data.SqlClient
Imports System.Web.Configuration
Imports System.Drawing.Printing
Public Class selecciona_impresora
    Inherits System.Web.UI.Page

#Region " Código generado por el Diseñador de Web Forms "

    'El Diseñador de Web Forms requiere esta llamada.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()

    End Sub
    'NOTA: el Diseñador de Web Forms requiere el siguiente marcador de posición de declaración.
    'No se debe eliminar o mover.
    Private Sub Page_Init(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Init
        'CODEGEN: el Diseñador de Web Forms requiere esta llamada de método
        'No la modifique con el editor de código.
        InitializeComponent()
    End Sub

#End Region

    Private Sub Page_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'Introducir aquí el código de usuario para inicializar la página

        Try
            Session("CadenaLID") = Identificador.ObtenerCadenaLID(Request.ServerVariables("REMOTE_ADDR"))
            ' The result goes both to session and to the idenvalidar hidden field, so it is
            ' recomputed and re-rendered on every request, postbacks included.
            Session("idenvalidar") = Identificador.ObtenerIdentificador(CStr(Application("Conexion")), CStr(Session("IDSession")), CStr(Session("idenvalidar")), CStr(Request("idenvalidar2")), 1)
            idenvalidar.Value = CStr(Session("idenvalidar"))
        Catch
            Response.Redirect(CStr(Application("PaginaError") + "?back=-1&err=1100&error=" + Codificar.QuitarCambioDeLinea(Err.Description, "")))
        End Try

        Try
            ' The session ID doubles as the workstation identifier that both queries in DoDataBind
            ' pass as @Identificador.
            Session("adaptador") = Session("IDSession")
            adaptador.Value = CStr(Session("adaptador"))
        Catch
            Response.Redirect(CStr(Application("PaginaError") + "?back=-1&err=1100&error=" + Codificar.QuitarCambioDeLinea(Err.Description, "")))
        End Try
        ' Binding runs only on the first request; the paging handler calls DoDataBind itself when
        ' the page changes.
        If Not Page.IsPostBack Then
            DoDataBind()
        End If
    End Sub
    ''' <summary>
    ''' Uses one connection for two queries and closes it in the Finally block of the second query
    ''' before deciding whether to skip the grid.
    ''' </summary>
    Protected Sub DoDataBind()
        Dim Conexion            As SqlConnection
        Dim StrSql              As String
        Dim DataAdapter         As SqlDataAdapter
        Dim Comando             As New SqlCommand
        Dim DataSet             As DataSet
        Dim reader              As SqlDataReader
        Dim Cnn                 As String

        Cnn = Application("Conexion")

        'Abrimos la conexión
        Try
            Conexion = New SqlConnection(Cnn)
            Conexion.Open()
            Comando.Connection = Conexion
        Catch
            ' Response.Redirect(url) ends the response, so the queries below never run with an
            ' unopened connection.
            Response.Redirect(CStr(Application("PaginaError") + "?back=-1&err=0&ref=Base Datos: " + Application("BD") + ", Servidor: " + Application("Servidor") + "&error=" + Err.Description))
        End Try

        'Obtenemos la razón social del centro
        Try
            StrSql = "Select RazonSocial From TCentrosSelvoto " & _
                     "Where NumCentro = (Select NumCentro From TEstacionesTrabajo Where Identificador = @Identificador )"
            Comando.CommandText = StrSql
            ' A missing session value is sent as an empty string instead of Nothing.
            Comando.Parameters.AddWithValue("@Identificador", If(CStr(Session("adaptador")), ""))
            reader = Comando.ExecuteReader
            reader.Read()
            ' The result of Read is not tested: if no centre row matches, reading the column
            ' throws and the Catch below redirects with err=19.
            CRazonSocialCentro.Text = Trim(reader("RazonSocial"))
            reader.Close()
        Catch
            If reader IsNot Nothing Then reader.Close()
            Conexion.Close()
            Response.Redirect(CStr(Application("PaginaError") + "?back=-1&err=19&ref=" + Session("adaptador") + "&error=" + Err.Description + "&sql=" + StrSql))
        End Try

        Try
            ' Example: a workstation with NumSerie1 = 3 and NumSerie2 = 0 yields only series 3,
            ' because NumSerie > 0 drops the zero.
            StrSql = "Select NumSerie, Descripcion, NumFacturaSerie From TSeriesFact " & _
                     "Where 	(NumSerie = (Select NumSerie1 From TEstacionesTrabajo Where Identificador = @Identificador) or " & _
                            "NumSerie = (Select NumSerie2 From TEstacionesTrabajo Where Identificador = @Identificador))" & _
                            "and NumSerie > 0"
            DataAdapter = New SqlDataAdapter(StrSql, Conexion)
            DataAdapter.SelectCommand.Parameters.AddWithValue("@Identificador", If(CStr(Session("adaptador")), ""))
            DataSet = New DataSet

            DataAdapter.Fill(DataSet, "TSeriesFact")

            DatosSeries.DataSource = DataSet.Tables("TSeriesFact").DefaultView
            DatosSeries.DataBind()
        Catch
            Response.Redirect(CStr(Application("PaginaError") + "?back=-2&err=-1&error=" + Codificar.QuitarCambioDeLinea(Err.Description, StrSql)))
        Finally
            Conexion.Close()
        End Try

        ' With exactly one series the grid is skipped, that series is stored and NumSerie2 is set
        ' to "-1". With none, the empty grid is shown.
        If DatosSeries.Items.Count = 1 Then
            Session("NumSerie1") = DatosSeries.Items(0).Cells(0).Text
            Session("NumSerie2") = "-1"
            Response.Redirect(Session("Regresar"))
        End If

    End Sub

    ''' <summary>
    ''' The new page index must be set before rebinding, or the grid would show the old page.
    ''' </summary>
    Private Sub DatosSeries_PageIndexChanged(ByVal source As Object, ByVal e As System.Web.UI.WebControls.DataGridPageChangedEventArgs) Handles DatosSeries.PageIndexChanged
        DatosSeries.CurrentPageIndex = e.NewPageIndex
        DoDataBind()
    End Sub

    Private Sub DatosSeries_EditCommand(ByVal source As Object, ByVal e As System.Web.UI.WebControls.DataGridCommandEventArgs) Handles DatosSeries.EditCommand
        ' This compares text, not numbers: "3" > "0" is true and an empty cell is not.
        If e.Item.Cells(0).Text > "0" Then
            Session("NumSerie1") = e.Item.Cells(0).Text
            ' A series picked from the grid stores "1" here, unlike the "-1" set when the only
            ' series is chosen automatically.
            Session("NumSerie2") = "1"
            Response.Redirect(Session("Regresar"))
        End If
    End Sub

    Private Sub BtnCerrar_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BtnCerrar.Click
        ' Closing leaves without changing the stored series.
        Response.Redirect("/centro/selvoto.asp")
    End Sub
End Class
