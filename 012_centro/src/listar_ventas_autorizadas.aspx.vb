Imports System.Data.SqlClient
Public Class listar_ventas_autorizadas
    Inherits System.Web.UI.Page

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

    ''' <summary>
    ''' Runs on every request, postbacks included, so any postback also reloads the grid. When
    ''' Bandera is "1", the station number and nickname from the request are checked through
    ''' RemotoGas and its results are copied into session. A NumUsuarioRemoto of zero or less stops
    ''' the page before the grid is filled.
    ''' </summary>
    Private Sub Page_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Session("Action") = "/centro/remotogas/ventasmanuales/listar_ventas_autorizadas.aspx?nada=0"
        If Request.Item("Bandera") = "1" Then
            Dim n As New RemotoGas
            n.ValidarUsuarioRemoto(Application.Item("Conexion"), CInt(Request.Item("CNumEs")), Request.Item("CSobreNombre"))
            Session("NumUsuarioRemoto") = n.NumUsuarioRemoto
            Session("NumEs") = n.NumEs
            Session("SobreNombre") = n.SobreNombre
            Session("Reportes") = n.Reportes
            Session("VentasManuales") = n.VentasManuales
        End If
        If Session("NumUsuarioRemoto") <= 0 Then
            Exit Sub
        End If
        ' The nickname is HTML-encoded because it comes from session data that the request can
        ' supply.
        LUsuario.Text = System.Web.HttpUtility.HtmlEncode(CStr(Session("SobreNombre")))
        DoDataBind()
    End Sub
    ''' <summary>
    ''' Opens the connection from the application's "Conexion" setting and loads pending sales for
    ''' the session's NumEs, sorted by RazonSocial. It binds them to DatosVenta. A failure at either
    ''' step redirects to the configured error page with the error text.
    ''' </summary>
    Protected Sub DoDataBind()
        Dim ConexionBase As String = Application.Item("Conexion")
        Dim ConexionSQL As SqlConnection
        Dim DataAdapter As SqlDataAdapter
        Dim DataSet As DataSet
        Dim Sql As String

        Try
            'Se crea la instancia a la base
            ConexionSQL = New SqlConnection(ConexionBase)

            'Se abre la base
            ConexionSQL.Open()
        Catch
            Response.Redirect(Application.Item("PaginaError") + "?back=-1&err=0&ref=Base Datos: " + Application.Item("BD") + ", Servidor: " + Application.Item("Servidor") + "&error=" + Err.Description + "&sql=")
        End Try
        Try
            Sql = "Select NumVentaPendiente, NumEs, NumPosCarga, RazonSocial, NumVentaPorAutorizar From TVentasPendientes Where NumEs = @NumEs Order By RazonSocial"
            DataAdapter = New SqlDataAdapter(Sql, ConexionSQL)
            ' NumEs comes from session, set by Page_Load, and is sent as a string parameter.
            DataAdapter.SelectCommand.Parameters.AddWithValue("@NumEs", Session.Item("NumEs").ToString())
            'Se llena el dataset
            DataSet = New DataSet
            DataAdapter.Fill(DataSet, "TVentasPendientes")

            DatosVenta.DataSource = DataSet.Tables("TVentasPendientes").DefaultView
            DatosVenta.DataBind()
        Catch
            Response.Redirect(Application.Item("PaginaError") + "?back=-2&err=-1&error=" + Err.Description + "&sql=" + Sql)
        Finally
            ' The connection is closed after both success and failure.
            ConexionSQL.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Has no body of its own; the reload comes from Page_Load running on the postback.
    ''' </summary>
    Private Sub BtnActualizar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnActualizar.Click
    End Sub
    Private Sub DatosVenta_ItemCommand(ByVal source As System.Object, ByVal e As System.Web.UI.WebControls.DataGridCommandEventArgs) Handles DatosVenta.ItemCommand
        ' Rows are read by cell index, so the grid's column order must keep these positions. The
        ' test compares text, so an empty first cell is skipped.
        If e.Item.Cells(0).Text > "0" Then
            Dim Url As String = "venta_autorizada.aspx?NumVentaPorAutorizar=" & _
                            System.Web.HttpUtility.UrlEncode(e.Item.Cells(5).Text) & "&RazonSocial=" & System.Web.HttpUtility.UrlEncode(Trim(e.Item.Cells(2).Text)) & "&NumPosCarga=" & System.Web.HttpUtility.UrlEncode(e.Item.Cells(3).Text)
            ' Window name is position plus trimmed name, so clicking the same row again reuses its
            ' popup.
            Dim Ventana As String = e.Item.Cells(3).Text & Trim(e.Item.Cells(2).Text)
            ' Both values are escaped for the single-quoted JavaScript literals in a fixed 450x300
            ' popup.
            Response.Write("<script>window.open('" & System.Web.HttpUtility.JavaScriptStringEncode(Url) & "','" & System.Web.HttpUtility.JavaScriptStringEncode(Ventana) & "','resizable=no,width=450,height=300,left=0,top=0')</script>")
        End If
    End Sub

    Private Sub DatosVenta_PageIndexChanged(ByVal source As Object, ByVal e As System.Web.UI.WebControls.DataGridPageChangedEventArgs) Handles DatosVenta.PageIndexChanged
        ' The new index is set before rebinding, since DoDataBind reloads every row from the
        ' database.
        DatosVenta.CurrentPageIndex = e.NewPageIndex
        DoDataBind()
    End Sub
End Class
