' Lists the sales that are waiting for authorization in a paged grid and sends the chosen row's
' values to the next page. Page_Load first sets up the session identifier and checks the user's
' permission, then binds the full list on the first request only. The current query text lives in
' Session("Sql") and the search text in ViewState("Busqueda"), so paging can rebuild the same SQL
' parameters that the last search used. All grid filling goes through DoDataBind, and any failure
' redirects to the error page.
Imports System.Data.SqlClient
Imports System.Web
Imports System.Web.UI
Imports System.Web.UI.WebControls
Imports System.Web.UI.HtmlControls

Public Class autorizacion_venta_manual2
    Inherits System.Web.UI.Page
    Implements System.Web.SessionState.IRequiresSessionState

#Region " Código generado por el Diseñador de Web Forms "

    'El Diseñador de Web Forms requiere esta llamada.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()

    End Sub

    Private Sub Page_Init(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Init
        'CODEGEN: El Diseñador de Web Forms requiere esta llamada de método
        'No la modifique con el editor de código.
        InitializeComponent()
    End Sub

#End Region

    Private Sub Page_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Dim SQL As String

        '/*
        '********************************************************************************************************************
        '*
        '* Inicio de Script de Validacion de Session
        '*
        Try
            Session("CadenaLID") = Identificador.ObtenerCadenaLID(Request.ServerVariables("REMOTE_ADDR"))
            ' The value from the previous request is passed back in together with the posted
            ' idenvalidar2, and the result replaces it in the session.
            Session("idenvalidar") = Identificador.ObtenerIdentificador(Application("Conexion"), Session("IDSession"), Session("idenvalidar"), Request("idenvalidar2"), 1)
            idenvalidar.Value = Session("idenvalidar")
        Catch
            ' Response.Redirect with one argument ends the request, so the permission check below
            ' never runs after this.
            Response.Redirect(Application("PaginaError") & "?back=-1&err=1100&error=" & Err.Description)
        End Try


        '
        'Objeto de la Clases Selvoto, que es para cuestiones Generales
        '
        Dim SelvotoComb As New ClassSelvoto

        '
        'Metodo de Permisos para verificar privilegios para esta opcion
        '

        Select Case SelvotoComb.Permiso(Application("Conexion"), Session("idenvalidar"), 13)

            ' The result of Permiso decides the path: 1 fills the user labels, -1 and 2 store four
            ' message lines in the session before redirecting, and 0 goes to the error page.
            Case 0 : Response.Redirect(Application("PaginaError") & "?back=-1&err=0&ref=Base Datos: " & Application("BD") & ", Servidor: " & Application("Servidor") & "&error=" & Err.Description & "&sql=")

            Case -1 : Session("mensaje1") = "Usuario no tiene Privilegios"
                Session("mensaje2") = "Privilegio Denegado: Baja Empresa"
                Session("mensaje3") = "Opcion: Eliminar Empresa"
                Session("mensaje4") = ""
                Response.Redirect("/centro/selvoto.asp?mensaje=1")

            Case 1 : LUsuario.Text = SelvotoComb.SobreNombre
                CNumUsuario.Text = SelvotoComb.NumUsuario

            Case 2 : Session("mensaje1") = "Usuario Suspendido"
                Session("mensaje2") = "Pongase en Contacto con"
                Session("mensaje3") = "el Administrador del Sistema"
                Session("mensaje4") = ""
                Response.Redirect("/centro/selvoto.asp?mensaje=1")
        End Select
        '
        '/* Fin del Script de Validacion de Session y Datos del Usuario */
        '********************************************************************************************************************

        If Not Page.IsPostBack Then

            ' Builds the same columns as the search query but with no Where clause, so it needs no
            ' parameters.
            SQL = "Select NumVentaPorAutorizar, NumEs, RazonSocial, " & _
                "Conductor, Vehiculo, NumPosCarga, SecDespacho, Producto, " & _
                "SecDespachoD=(Select Descripcion From TTSecDespacho Where " & _
                "SecDespacho = TVentasPorAutorizar.SecDespacho), Precio=(Select Precio From TProductos " & _
                "Where Producto = TVentasPorAutorizar.Producto)" & _
                "From TVentasPorAutorizar " & _
                "Order By NumEs, RazonSocial"
            ' Kept in the session so that paging can rebind the query without building it again.
            Session("Sql") = SQL
            DoDataBind(SQL)

            ' Passes key presses in the search box to the client script, naming the search button.
            CBusqueda.Attributes.Add("onkeypress", "javascript: submitbuscar('BtnBuscar');")
        End If
    End Sub

    Protected Sub DoDataBind(ByVal Sql As String)
        ' Runs a query that has no parameters by passing an empty array to the overload below.
        DoDataBind(Sql, New SqlParameter() {})
    End Sub

    Private Sub DoDataBind(ByVal Sql As String, ByVal Parametros As SqlParameter())

        Dim Ds As DataSet
        Dim Da As SqlDataAdapter
        Dim Cnn As SqlConnection = Nothing
        Dim Cadena As String = Application("Conexion")

        Try
            Cnn = New SqlConnection(Cadena)
            Cnn.Open()
        Catch
            Response.Redirect(Application("PaginaError") & "?back=-1&err=0&ref=Base Datos: " & Application("BD") & ", Servidor: " & Application("Servidor") & "&error=" & Err.Description & "&sql=")
        End Try

        Try
            Da = New SqlDataAdapter(Sql, Cnn)
            ' The parameter names must match the placeholders in Sql, or Fill fails and the page
            ' redirects to the error page.
            Da.SelectCommand.Parameters.AddRange(Parametros)

            Ds = New DataSet
            ' The table name given here is the one read back on the next line.
            Da.Fill(Ds, "TVentasPorAutorizar")
            DatosVentasPorAutorizar.DataSource = Ds.Tables("TVentasPorAutorizar").DefaultView
            DatosVentasPorAutorizar.DataBind()

            Exit Sub
        Catch
            ' Reaching this point means the fill or the bind failed, because a successful run
            ' leaves through Exit Sub. The Finally block closes the connection on both paths.
            Response.Redirect(Application("PaginaError") & "?back=-2&err=-1&error=" & Err.Description & "&sql=" & Sql)
        Finally
            Cnn.Close()
        End Try

    End Sub

    Private Sub DatosVentasPorAutorizar_PageIndexChanged(ByVal source As Object, ByVal e As System.Web.UI.WebControls.DataGridPageChangedEventArgs) Handles DatosVentasPorAutorizar.PageIndexChanged
        Dim Sql As String

        ' The new index has to be set before the rebind so the grid shows the requested page.
        DatosVentasPorAutorizar.CurrentPageIndex = e.NewPageIndex

        Sql = Session("Sql")
        Dim Parametros As New System.Collections.Generic.List(Of SqlParameter)
        Dim Busqueda As Object = ViewState("Busqueda")
        ' Nothing here means no search has run, so the unfiltered query from Page_Load is used.
        ' Otherwise the parameters follow the same rule as BtnBuscar_Click. For example, "123"
        ' adds @Busqueda="123" and @NumEs=123.0, which matches the "or NumEs = @NumEs" clause that
        ' the numeric search added.
        If Busqueda IsNot Nothing Then
            Parametros.Add(New SqlParameter("@Busqueda", CStr(Busqueda)))
            If IsNumeric(CStr(Busqueda)) Then Parametros.Add(New SqlParameter("@NumEs", CDbl(CStr(Busqueda))))
        End If
        DoDataBind(Sql, Parametros.ToArray())

    End Sub


    Private Sub BtnBuscar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnBuscar.Click
        Dim Sql As String
        Dim Parametros As New System.Collections.Generic.List(Of SqlParameter)
        ' The text is matched as a substring. "ABC" becomes the pattern '%ABC%' for RazonSocial,
        ' Conductor and Vehiculo.
        Parametros.Add(New SqlParameter("@Busqueda", CBusqueda.Text))

        '
        'Variable Para crear la Consulta, sirve para BusquedaPorRazonSocial, Conductor y Vehiculo
        '
        Sql = "Select NumVentaPorAutorizar, NumEs, RazonSocial, Conductor, Vehiculo, NumPosCarga, SecDespacho, Producto, SecDespachoD=(Select Descripcion From TTSecDespacho " & _
        "Where SecDespacho = TVentasPorAutorizar.SecDespacho), Precio=(Select Precio From TProductos Where Producto = TVentasPorAutorizar.Producto) " & _
        "From TVentasPorAutorizar Where (RazonSocial Like '%' + @Busqueda + '%' or Conductor Like '%' + @Busqueda + '%' or Vehiculo Like '%' + @Busqueda + '%' "
        ' Only numeric text also compares NumEs. Both branches close the parenthesis opened in the
        ' Where clause. For example, "15" adds "or NumEs = @NumEs" with 15.0.
        If IsNumeric(CBusqueda.Text) Then
            Parametros.Add(New SqlParameter("@NumEs", CDbl(CBusqueda.Text)))
            Sql = Sql & "or NumEs = @NumEs) Order By NumEs, RazonSocial"
        Else
            Sql = Sql & ") Order By NumEs, RazonSocial"
        End If

        ' Goes back to the first page, because the filtered result may have fewer pages than the
        ' current index.
        DatosVentasPorAutorizar.CurrentPageIndex = 0
        Session("Sql") = Sql
        ' The raw text is kept rather than the parameters, so paging can rebuild them from it.
        ViewState("Busqueda") = CBusqueda.Text
        DoDataBind(Sql, Parametros.ToArray())

    End Sub

    Private Sub DatosVentasPorAutorizar_ItemCommand(ByVal source As Object, ByVal e As System.Web.UI.WebControls.DataGridCommandEventArgs) Handles DatosVentasPorAutorizar.ItemCommand

        ' This is a string comparison. "12" sorts after "0" and passes, while a cell shown as
        ' "&nbsp;" sorts before it and is ignored.
        If e.Item.Cells(0).Text > "0" Then

            ' Cell 7 is not sent. The SecDespacho and Producto values come from cells 8 and 9.
            Response.Redirect("/centro/jalvero/operacion/ventascombustibles/autorizacion_venta_manual3.aspx?NumVentaPorAutorizar=" & Valor(e.Item.Cells(0)) & "&NumEs=" & Valor(e.Item.Cells(1)) & "&RazonSocial=" & Valor(e.Item.Cells(2)) & "&Conductor=" & Valor(e.Item.Cells(3)) & "&Vehiculo=" & Valor(e.Item.Cells(4)) & "&NumPosCarga=" & Valor(e.Item.Cells(5)) & "&SecDespachoD=" & Valor(e.Item.Cells(6)) & "&SecDespacho=" & Valor(e.Item.Cells(8)) & "&Producto=" & Valor(e.Item.Cells(9)) & "&Precio=" & Valor(e.Item.Cells(10)))

        End If

    End Sub

    ' A cell's text as a query string value; the grid shows an empty value as "&nbsp;".
    Private Function Valor(ByVal Celda As System.Web.UI.WebControls.TableCell) As String
        ' Encoding keeps values that contain '&', '=' or spaces from breaking the query string.
        Return Server.UrlEncode(IIf(Celda.Text = "&nbsp;", "", Celda.Text))
    End Function

    Private Sub BtnNuevaVenta_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnNuevaVenta.Click
        ' Opens the next page with no query values at all.
        Response.Redirect("/centro/jalvero/operacion/ventascombustibles/autorizacion_venta_manual3.aspx")
    End Sub
End Class
