''' <summary>
''' Registers manual sales that wait for authorization and opens a confirmation popup for each one.
''' When the request carries Bandera=1, RemotoGas validates the remote user, and the user's identity
''' and permissions are copied into session. Requests without a positive user number stop at that
''' point. On the first load, two dropdowns are filled from TTSecDespacho and TProductos. Accept
''' inserts a TVentasPorAutorizar row from the form, the dropdowns and the session NumEs, reads back
''' the new identity and passes it to venta_autorizada.aspx. Any database failure redirects to the
''' error page with a code, the message and the SQL.
''' </summary>
Public Class autorizacion_venta_manual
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

    Private Sub Page_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Session("Action") = "/centro/remotogas/ventasmanuales/autorizacion_venta_manual.aspx?nada=0"

        ' Only a request with Bandera=1 re-validates and overwrites the session values. Every
        ' other request relies on values stored by an earlier validation.
        If Request("Bandera") = "1" Then
            Dim RemotoGas As New RemotoGas
            RemotoGas.ValidarUsuarioRemoto(Application("Conexion"), Request("CNumEs"), Request("CSobreNombre"))
            Session("NumUsuarioRemoto") = RemotoGas.NumUsuarioRemoto
            Session("NumEs") = RemotoGas.NumEs
            Session("SobreNombre") = RemotoGas.SobreNombre
            Session("Reportes") = RemotoGas.Reportes
            Session("VentasManuales") = RemotoGas.VentasManuales
        End If

        ' An empty session compares as Nothing, which VB treats as 0 here, so it also exits. The
        ' page then renders with no user label and empty dropdowns.
        If Session("NumUsuarioRemoto") <= 0 Then
            Exit Sub
        End If

        LUsuario.Text = Session("SobreNombre")

        ' The lists are bound only on the first request. Postbacks rely on view state to keep the
        ' items and selections that BtnAceptar_Click reads.
        If Not Page.IsPostBack Then
            Dim DataSet As New DataSet
            Dim DatosEsp As String = Application("Conexion")
            Dim SQL As String
            Dim adUsuarios As SqlClient.SqlDataAdapter
            Dim cn As SqlClient.SqlConnection
            Try
                cn = New SqlClient.SqlConnection(DatosEsp)
                cn.Open()
            Catch
                ' Response.Redirect ends the response, so the code below never runs with an
                ' unopened connection.
                Response.Redirect(Application("PaginaError") + "?back=-1&err=0&ref=" + "Base Datos: " + Application("BD") + ", Servidor: " + Application("Servidor") + "&error=" + Err.Description + "&sql=" + SQL)
            End Try
            Try
                ' Excludes rows with SecDespacho of 0 or less and rows whose Descripcion contains
                ' NO VALIDO.
                SQL = "Select * From TTSecDespacho Where SecDespacho > 0 and Descripcion not like '%NO VALIDO%'"
                adUsuarios = New SqlClient.SqlDataAdapter(SQL, cn)
                adUsuarios.Fill(DataSet, "TTSecDespacho")
                CSecDespacho.DataSource = DataSet.Tables("TTSecDespacho").DefaultView
                CSecDespacho.DataBind()
                ' Preselects the second row. If only one row comes back, this throws and the
                ' request goes to the error page with err=23.
                CSecDespacho.SelectedIndex = 1
            Catch
                cn.Close()
                Response.Redirect(Application("PaginaError") + "?back=-1&err=23&error=" + Err.Description + "&sql=" + SQL)
            End Try
            Try
                SQL = "Select * From TProductos Where Producto > 0 and Tipo = 1"
                ' Reuses the same adapter and connection with new command text, adding a second
                ' table to the same DataSet.
                adUsuarios.SelectCommand.CommandText = SQL
                adUsuarios.Fill(DataSet, "TProductos")
                CProducto.DataSource = DataSet.Tables("TProductos").DefaultView
                CProducto.DataBind()
            Catch
                cn.Close()
                Response.Redirect(Application("PaginaError") + "?back=-2&err=28&error=" + Err.Description + "&sql=" + SQL)
            End Try
            cn.Close()
        End If
    End Sub

    Private Sub BtnAceptar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnAceptar.Click
        Dim Command As New SqlClient.SqlCommand
        Dim DatosEsp As String = Application("Conexion")
        Dim SQL As String
        Try
            Dim cn As New SqlClient.SqlConnection(DatosEsp)
            cn.Open()
            Command.Connection = cn
        Catch
            Response.Redirect(Application("PaginaError") + "?back=-1&err=0&ref=" + "Base Datos: " + Application("BD") + ", Servidor: " + Application("Servidor") + "&error=" + Err.Description + "&sql=" + SQL)
        End Try
        Try
            SQL = "Insert Into TVentasPorAutorizar (NumEs, RazonSocial, Conductor, Vehiculo, NumPosCarga, SecDespacho, Producto) Values (@NumEs, @RazonSocial, @Conductor, @Vehiculo, @NumPosCarga, @SecDespacho, @Producto)"
            Command.CommandText = SQL
            Command.Parameters.Clear()
            ' NumEs comes from the validated session, not from the form.
            Command.Parameters.AddWithValue("@NumEs", Session("NumEs").ToString())
            Command.Parameters.AddWithValue("@RazonSocial", CRazonSocial.Text)
            Command.Parameters.AddWithValue("@Conductor", CNombre.Text)
            Command.Parameters.AddWithValue("@Vehiculo", CDescripcion.Text)
            Command.Parameters.AddWithValue("@NumPosCarga", CNumPosCarga.Text)
            Command.Parameters.AddWithValue("@SecDespacho", CSecDespacho.SelectedItem.Value.ToString())
            Command.Parameters.AddWithValue("@Producto", CProducto.SelectedItem.Value.ToString())
            Command.ExecuteNonQuery()
        Catch
            Command.Connection.Close()
            Response.Redirect(Application("PaginaError") + "?back=-1&err=1305&error=" + Err.Description + "&sql=" + SQL)
        End Try
        Dim NumVentaPorAutorizar As Integer
        Try
            ' Runs on the same open connection right after the insert, so @@IDENTITY returns the
            ' key generated on this connection. If the read fails, the value stays 0 and the popup
            ' still opens with 0.
            Command.CommandText = "Select @@IDENTITY as ident"
            Dim DR As SqlClient.SqlDataReader = Command.ExecuteReader()
            DR.Read()
            NumVentaPorAutorizar = DR("ident")
            DR.Close()
        Catch
        End Try
        Command.Connection.Close()
        ' The free-text fields are URL-encoded so that spaces or ampersands do not split the query
        ' string.
        Dim UrlVenta As String = "venta_autorizada.aspx?NumVentaPorAutorizar=" & NumVentaPorAutorizar.ToString() & "&RazonSocial=" & Server.UrlEncode(CRazonSocial.Text) & "&Nombre=" & Server.UrlEncode(CNombre.Text) & "&Descripcion=" & Server.UrlEncode(CDescripcion.Text) & "&NumPosCarga=" & Server.UrlEncode(CNumPosCarga.Text)
        ' The window name joins the pump number and the driver name, for example "4" and "ABC"
        ' give "4ABC". A repeated pair reuses that window. Both strings are JavaScript-encoded
        ' because they sit inside quotes.
        Response.Write("<script>window.open('" & System.Web.HttpUtility.JavaScriptStringEncode(UrlVenta) & "','" & System.Web.HttpUtility.JavaScriptStringEncode(CNumPosCarga.Text & CNombre.Text) & "','resizable=no,width=450,height=300,left=0,top=0')</script>")
        ' Only the text boxes are cleared. The dropdown selections carry over to the next sale.
        CRazonSocial.Text = ""
        CNombre.Text = ""
        CDescripcion.Text = ""
        CNumPosCarga.Text = ""
    End Sub

    Private Sub BtnCancelar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnCancelar.Click
        Response.Redirect("/centro/remotogas/selvoto_remotogas.aspx")
    End Sub

End Class
