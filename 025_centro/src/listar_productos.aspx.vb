' Lists products for a page of the web application, filtered by a search text and paged in a grid.
' Page_Load first resolves the visitor's identifier and checks permission 69, redirecting away on
' failure. On first load it builds the parameterized query, stores it and the search text in
' Session, and binds the grid through DoDataBind. The search button, the paging handler and
' DoDataBind all share Session("Sql") and Session("CBusqueda3"). Edit and add actions redirect to
' other pages, passing the identifier along in the query string.
Imports System.Data
Imports System.Data.SqlTypes
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports System.Math
Imports InfoSoftGlobal
Imports FusionCharts
Imports System.web
Imports System.web.UI
Imports System.web.UI.WebControls
Imports System.web.UI.HtmlControls

Partial Class listar_productos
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

        Dim Sql As String

        Try
            ' Any failure while resolving the identifier sends the user to the configured error
            ' page with code 1100 instead of rendering the list.
            Session("CadenaLID") = Identificador.ObtenerCadenaLID(Request.ServerVariables("REMOTE_ADDR"))
            Session("idenvalidar") = Identificador.ObtenerIdentificador(Application("Conexion"), Session("IDSession"), Session("idenvalidar"), Request("idenvalidar2"), 1)
            ' The identifier is also kept in a hidden field so the edit and add handlers can
            ' append it to the pages they redirect to.
            idenvalidar.Value = Session("idenvalidar")
        Catch
            Response.Redirect(Application("PaginaError") & "?back=-1&err=1100&error=" & Err.Description)
        End Try


        Dim Selvoto As ClassSelvoto

        Selvoto = New ClassSelvoto
        ' The result picks the path: 0 goes to the error page, -1 and 2 go to the message page
        ' with three session messages, and 1 shows the nickname. Any other value does nothing and
        ' the page goes on loading.
        Select Case Selvoto.Permiso(Application("Conexion"), Session("idenvalidar"), 69)
            Case 0
                Response.Redirect(Application("PaginaError") & "?back=-1&err=0&ref=Base Datos: " & Application("BD") & ", Servidor: " & Application("Servidor") & "&error=" & Err.Description)
            Case -1
                Session("mensaje1") = "Usuario no tiene Privilegios"
                Session("mensaje2") = "Privilegio Denegado: Manejo de Productos"
                Session("mensaje3") = "Opcion: Manejo de Productos"
                Response.Redirect("/centro/selvoto.asp?mensaje=1")
            Case 1
                LUsuario.Text = Selvoto.SobreNombre
            Case 2
                Session("mensaje1") = "Usuario Suspendido"
                Session("mensaje2") = "Pongase en Contacto con"
                Session("mensaje3") = "el Administrador del Sistema"
                Response.Redirect("/centro/selvoto.asp?mensaje=1")
        End Select


        ' The grid is bound only on the first request; postbacks rebind through the search or
        ' paging handlers.
        If Not Page.IsPostBack Then


            Sql = "Select Producto, Codigo, Descripcion, Precio, PrecioFact, Disponibles  From TProductos Where Producto > 0 and " & _
                  "(Descripcion like @Busqueda or Codigo like @Busqueda) " & _
                  "Order by Tipo, Descripcion"

            Session("Sql") = Sql
            Call DoDataBind(Sql)

            ' Restores the last search text so that it matches the filter DoDataBind just applied
            ' from the same session value.
            If Session("CBusqueda3") <> "" Then
                CBusqueda3.Text = Session("CBusqueda3")
            End If


            CBusqueda3.Attributes.Add("onkeypress", "javascript: submitbuscar('BtnBuscarProducto');")
        End If


        Javascript.SetFocusControl("CBusqueda3", Page)

    End Sub


    ''' <summary>
    ''' Opens a connection from Application("Conexion"), fills a DataSet table named TProductos and
    ''' binds its default view to the grid, closing the connection whether or not the fill succeeds.
    ''' </summary>
    Protected Sub DoDataBind(ByVal Sql As String)

        Dim bd_sqlserver As String
        Dim AdaptadorSql As SqlDataAdapter
        Dim DsTipoEq As DataSet
        Dim CnTEquipo As SqlConnection = Nothing

        bd_sqlserver = Application("Conexion")

        Try
            CnTEquipo = New SqlClient.SqlConnection(bd_sqlserver)
            CnTEquipo.Open()
        Catch
            Response.Redirect(Application("PaginaError") & "?back=-1&err=0&ref=Base Datos: " & Application("BD") & ", Servidor: " & Application("Servidor") & "&error=" & Err.Description)
        End Try

        Try
            AdaptadorSql = New SqlDataAdapter(Sql, CnTEquipo)
            ' The search text is wrapped in wildcards, so "abc" becomes "%abc%". An empty or
            ' missing text gives "%%", which matches every non-null description or code.
            AdaptadorSql.SelectCommand.Parameters.AddWithValue("@Busqueda", "%" & Session("CBusqueda3") & "%")
            DsTipoEq = New DataSet()
            AdaptadorSql.Fill(DsTipoEq, "TProductos")

            DatosProducto.DataSource = DsTipoEq.Tables("TProductos").DefaultView
            DatosProducto.DataBind()
        Catch
            Response.Redirect(Application("PaginaError") & "?back=-2&err=-1&error=" & Err.Description & "&sql=" & Sql)
        Finally
            CnTEquipo.Close()
        End Try

    End Sub


    Private Sub DatosProducto_PageIndexChanged(ByVal source As Object, ByVal e As System.Web.UI.WebControls.DataGridPageChangedEventArgs) Handles DatosProducto.PageIndexChanged


        ' The stored query is rerun because the grid is rebound from the database on each page
        ' change.
        DatosProducto.CurrentPageIndex = e.NewPageIndex
        Call DoDataBind(Session("Sql"))

    End Sub

    Private Sub DatosProducto_EditCommand(ByVal source As Object, ByVal e As System.Web.UI.WebControls.DataGridCommandEventArgs) Handles DatosProducto.EditCommand

        ' Compares the first cell's text with "0" as strings, so "12" passes and "0" does not;
        ' only rows that pass open the edit page.
        If e.Item.Cells(0).Text > "0" Then
            Response.Redirect("/centro/jalvero/administracion/productos/manejo_productos.aspx?Producto=" & e.Item.Cells(0).Text & "&idenvalidar=" & idenvalidar.Value.ToString)
        End If

    End Sub

    Private Sub BtnBuscarProducto_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnBuscarProducto.Click

        Dim Sql As String

        ' Saved before rebinding because DoDataBind reads the search value from Session, not from
        ' the text box.
        Session("CBusqueda3") = CBusqueda3.Text


        Sql = "Select Producto, Codigo, Descripcion, Precio, PrecioFact, Disponibles  From TProductos Where Producto > 0 and " & _
              "(Descripcion like @Busqueda or Codigo like @Busqueda) " & _
              "Order by Tipo, Descripcion"

        Session("Sql") = Sql

        ' Goes back to the first page so a new, possibly shorter result is not shown at an old
        ' page index.
        DatosProducto.CurrentPageIndex = 0

        Call DoDataBind(Sql)
    End Sub

    Private Sub BtnAlta_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnAlta.Click
        Response.Redirect("/centro/jalvero/administracion/productos/alta_producto.aspx?idenvalidar=" & idenvalidar.Value)
    End Sub
End Class
