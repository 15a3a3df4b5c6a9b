' Lists pending sales whose second authorization code is '0' in a paged grid, lets the user filter
' them by company name, acronym or station number, and hands a chosen sale to a second page. Each
' request first refreshes the identification values in session, then checks permission 13; a
' denied or suspended user is sent away with messages left in session. The current query text is
' kept in session and the search term in view state, and DoDataBind rebuilds the query parameters
' from view state, so paging reruns the last search.
Imports System.Data.SqlClient
Imports System.Web
Imports System.Web.UI.WebControls

Partial Public Class finalizar_venta_manual
    Inherits System.Web.UI.Page

    Private Sub Page_Init(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Init
        'CODEGEN: El Diseñador de Web Forms requiere esta llamada de método
        'No la modifique con el editor de código.
        InitializeComponent()
    End Sub

    'NOTA: el Diseñador de Web Forms requiere el siguiente método
    'No se debe modificar con el editor de código
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()

    End Sub

    Private Sub Page_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            'Obtiene y graba la Cadena de Identificación
            Session("CadenaLID") = Identificador.ObtenerCadenaLID(Request.ServerVariables("REMOTE_ADDR"))
            ' The previous session value and the posted hidden field are both passed in, and the
            ' result is written back to the hidden field so the next postback returns it.
            Session("idenvalidar") = Identificador.ObtenerIdentificador(Application("Conexion"), Session("IDSession"), Session("idenvalidar"), Request("idenvalidar2"), 1)
            idenvalidar.Value = Session("idenvalidar")
        Catch
            Response.Redirect(Application("PaginaError") + "?back=-1&err=1100&error=" + Err.Description)
        End Try

        Dim VerificaPermiso As New ClassSelvoto
        ' Runs on every request, postbacks included, so a user suspended mid-session is stopped on
        ' the next click.
        Select Case VerificaPermiso.Permiso(Application("Conexion"), Session("idenvalidar"), 13) 'Cargos y Abonos
            Case 0 'Error
                Response.Redirect(Application("PaginaError") + "?back=-1&err=0&ref=Base Datos: " + Application("BD") + ", Servidor: " + Application("Servidor") + "&error=" + Err.Description)
            Case -1 'Denegado
                Session("mensaje1") = "Usuario no tiene Privilegios"
                Session("mensaje2") = "Privilegio Denegado: Finalizar Venta Manual"
                Session("mensaje3") = "Opcion: Cargo y Abono a Empresa"
                Session("mensaje4") = ""
                Response.Redirect("/centro/selvoto.asp?mensaje=1")
            Case 1 'Permitido
                LUsuario.Text = VerificaPermiso.SobreNombre
                CNumUsuario.Text = CStr(VerificaPermiso.NumUsuario)
            Case 2 'Suspendido
                Session("mensaje1") = "Usuario Suspendido"
                Session("mensaje2") = "Pongase en Contacto con"
                Session("mensaje3") = "el Administrador del Sistema"
                Session("mensaje4") = ""
                Response.Redirect("/centro/selvoto.asp?mensaje=1")
        End Select

        If Not Page.IsPostBack Then
            Dim iSql As String
            ' No placeholders here, so it must run while view state holds no search term; on first
            ' load DoDataBind adds no parameters.
            iSql = "Select NumVentaPendiente, NumEs, TEmpresas.RazonSocial, NumPosCarga, Conductor=(Select SobreNombre From TConductores Where NumConductor = TVentasPendientes.NumConductor), Vehiculo=(Select Placas From TVehiculos Where NumVehiculo = TVentasPendientes.NumVehiculo) From TVentasPendientes Inner Join TEmpresas on TVentasPendientes.NumEmpresa = TEmpresas.NumEmpresa Where CodAut2 = '0' and NumVentaPorAutorizar > 0 Order By NumEs, TEmpresas.RazonSocial"
            ' Stored so paging can rebind with the same query without rebuilding it.
            Session("Sql") = iSql

            DoDataBind(iSql)
            CBusqueda.Attributes.Add("onkeypress", "javascript: submitbuscar('BtnBuscar');")
        End If

    End Sub

    Protected Sub DoDataBind(ByVal Sql As String)
        Dim ConnectionString As String = Application("Conexion")
        Dim sqlCon As SqlConnection

        Try
            sqlCon = New SqlConnection(ConnectionString)
            sqlCon.Open()
        Catch
            Response.Redirect(Application("PaginaError") + "?back=-1&err=0&ref=Base Datos: " + Application("BD") + ", Servidor: " + Application("Servidor") + "&error=" + Err.Description)
        End Try

        Try
            'get your SQL
            Dim sqlDat As New SqlDataAdapter(Sql, sqlCon)
            ' The parameters added must match the placeholders in the given SQL. BtnBuscar_Click
            ' writes the SQL and the term together, so they stay in step across paging. For
            ' example, the term "125" gives @Busqueda = "%125%" and @NumEs = 125, and the SQL then
            ' contains "NumEs = @NumEs"; the term "gas" adds only @Busqueda.
            Dim Busqueda As Object = ViewState("Busqueda")
            If Busqueda IsNot Nothing Then
                sqlDat.SelectCommand.Parameters.AddWithValue("@Busqueda", "%" & CStr(Busqueda) & "%")
                If IsNumeric(CStr(Busqueda)) Then
                    sqlDat.SelectCommand.Parameters.AddWithValue("@NumEs", CDbl(CStr(Busqueda)))
                End If
            End If
            Dim ds As New DataSet()

            'fill the DataSet
            sqlDat.Fill(ds, "TVentasPorAutorizar")

            'bind the datagrid
            DatosVentasPendientes.DataSource = ds.Tables("TVentasPorAutorizar").DefaultView

            DatosVentasPendientes.DataBind()
        Catch
            Response.Redirect(Application("PaginaError") + "?back=-2&err=-1&error=" + Err.Description + "&sql=" + Sql)
        Finally
            ' Runs after the redirect in the Catch as well, so the connection opened above is
            ' closed on both paths.
            sqlCon.Close()

        End Try
    End Sub

    Private Sub BtnBuscar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnBuscar.Click
        Dim iSql As String
        Dim Busqueda As String = CBusqueda.Text
        ' The open parenthesis is closed by one of the two suffixes below. The extra NumEs test is
        ' added only for numeric input, matching the parameter DoDataBind adds for it.
        iSql = "Select NumVentaPendiente, NumEs, TEmpresas.RazonSocial, NumPosCarga, Conductor=(Select SobreNombre From TConductores Where NumConductor = TVentasPendientes.NumConductor), Vehiculo=(Select Placas From TVehiculos Where NumVehiculo = TVentasPendientes.NumVehiculo) From TVentasPendientes Inner Join TEmpresas on TVentasPendientes.NumEmpresa = TEmpresas.NumEmpresa Where CodAut2 = '0' and NumVentaPorAutorizar > 0 and (TEmpresas.RazonSocial Like @Busqueda or TEmpresas.Siglas Like @Busqueda"
        If IsNumeric(Busqueda) Then
            iSql = iSql & " or NumEs = @NumEs) Order By NumEs, TEmpresas.RazonSocial"
        Else
            iSql = iSql & ") Order By NumEs, TEmpresas.RazonSocial"
        End If
        Session("Sql") = iSql
        ViewState("Busqueda") = Busqueda

        ' A smaller result set may have fewer pages than the one being shown, so the grid restarts
        ' at the first page.
        DatosVentasPendientes.CurrentPageIndex = 0
        DoDataBind(iSql)
    End Sub

    Private Sub DatosVentasPendientes_PageIndexChanged(ByVal source As Object, ByVal e As System.Web.UI.WebControls.DataGridPageChangedEventArgs) Handles DatosVentasPendientes.PageIndexChanged
        DatosVentasPendientes.CurrentPageIndex = e.NewPageIndex
        ' Reuses the last query from session; the matching search parameters come back from view
        ' state inside DoDataBind.
        DoDataBind(Session("Sql"))
    End Sub

    Private Sub DatosVentasPendientes_ItemCommand(ByVal source As Object, ByVal e As System.Web.UI.WebControls.DataGridCommandEventArgs) Handles DatosVentasPendientes.ItemCommand
        ' This is a string comparison against "0", so an empty cell or a cell holding "0" does not
        ' redirect.
        If e.Item.Cells(0).Text > "0" Then
            Response.Redirect("/centro/jalvero/operacion/ventascombustibles/finalizar_venta_manual2.aspx?NumVentaPendiente=" & e.Item.Cells(0).Text)
        End If
    End Sub
End Class
