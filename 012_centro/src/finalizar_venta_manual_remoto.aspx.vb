' Lists the remote user's station's pending sales whose CodAut2 is not '0' in a paged grid,
' filters them by name text or a numeric station value, and sends a chosen row to a second page.
' Page_Load can validate the remote user from request values and store that identity in session,
' then binds the first list. The last query text stays in Session("Sql") so paging re-runs it, and
' the search term stays in Session("Busqueda") so DoDataBind can build its parameters.
Imports System.Data.SqlClient

Public Class finalizar_venta_manual_remoto
    Inherits System.Web.UI.Page

#Region " Código generado por el Diseñador de Web Forms "

    'El Diseñador de Web Forms requiere esta llamada.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()

    End Sub

    'NOTA: el Diseñador de Web Forms requiere el siguiente procedimiento
    'Puede ser modificado utilizando el Diseñador de Web Forms. 
    'No lo modifique con el editor de código.
    Private Sub Page_Init(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Init
        'CODEGEN: el Diseñador de Web Forms requiere esta llamada de método
        'No la modifique con el editor de código.
        InitializeComponent()
    End Sub

#End Region

    Private Sub Page_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Session("Action") = "/centro/remotogas/ventasmanuales/finalizar_venta_manual_remoto.aspx?nada=0"

        ' Only when Bandera is 1 do request values replace the session identity; otherwise an
        ' earlier session is reused.
        If Request("Bandera") = "1" Then
            Dim RemotoGas As New centro.RemotoGas
            RemotoGas.ValidarUsuarioRemoto(Application("Conexion"), Request("CNumEs"), Request("CSobreNombre"))

            Session("NumUsuarioRemoto") = RemotoGas.NumUsuarioRemoto
            Session("NumEs") = RemotoGas.NumEs
            Session("SobreNombre") = RemotoGas.SobreNombre
            Session("Reportes") = RemotoGas.Reportes
            Session("VentasManuales") = RemotoGas.VentasManuales
        End If

        ' A user number of zero or less ends the page here, so nothing is bound or shown.
        If Session("NumUsuarioRemoto") <= 0 Then
            Exit Sub
        End If

        LUsuario.Text = Session("SobreNombre")

        If Page.IsPostBack = False Then
            ' Put user code to initialize the page here
            Dim Sql As String = "Select NumVentaPendiente, NumEs, NumPosCarga, RazonSocial From TVentasPendientes Where CodAut2 <> '0' and NumEs = " + Session("NumEs").ToString() + "Order By NumEs, RazonSocial"
            ' Saved so a page change re-runs this same unfiltered query.
            Session("Sql") = Sql
            DoDataBind(Sql)
            ' Each keypress in the search box calls the client function submitbuscar with the
            ' button name.
            CBusqueda.Attributes.Add("onkeypress", "javascript: submitbuscar('BtnBuscar');")
        End If
    End Sub

    ''' <summary>
    ''' Opens a connection, fills a DataSet table from the given query and binds it to the grid; any
    ''' failure redirects to the error page.
    ''' </summary>
    Protected Sub DoDataBind(ByVal Sql As String)
        Dim dtaTmp As SqlClient.SqlDataAdapter
        Dim cnxTmp As SqlClient.SqlConnection
        Dim dstTmp As DataSet

        Dim connectionString As String = Application("Conexion")
        Try
            cnxTmp = New SqlClient.SqlConnection(connectionString)
            cnxTmp.Open()
        Catch
            Response.Redirect(Application("PaginaError") + "?back=-1&err=0&ref=Base Datos: " + Application("BD") + ", Servidor: " + Application("Servidor") + "&error=" + Err.Description())
        End Try

        Try
            dtaTmp = New SqlClient.SqlDataAdapter(Sql, cnxTmp)
            ' Concatenating with "" turns a missing session value into an empty string, so the
            ' Like pattern becomes '%%' and matches every name.
            dtaTmp.SelectCommand.Parameters.AddWithValue("@Busqueda", "" & Session("Busqueda"))
            dtaTmp.SelectCommand.Parameters.AddWithValue("@NumEsUsuario", Session("NumEs"))
            ' Added only for a numeric term, matching the branch in BtnBuscar_Click; for example
            ' the term "12" gives @NumEs = 12.
            If IsNumeric(Session("Busqueda")) Then
                dtaTmp.SelectCommand.Parameters.AddWithValue("@NumEs", CDbl(Session("Busqueda")))
            End If
            dstTmp = New DataSet
            dtaTmp.Fill(dstTmp, "TVentasPorAutorizar")
            DatosVentasPendientes.DataSource = dstTmp.Tables("TVentasPorAutorizar").DefaultView
            DatosVentasPendientes.DataBind()
        Catch
            Response.Redirect(Application("PaginaError") + "?back=-2&err=-1&error=" + Err.Description() + "&sql=" + Sql)
        Finally
            ' Closes the connection whether the fill succeeded or not.
            cnxTmp.Close()
        End Try

    End Sub

    Private Sub BtnBuscar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnBuscar.Click
        Dim Sql As String = "Select NumVentaPendiente, NumEs, RazonSocial, NumPosCarga From TVentasPendientes Where CodAut2 <> '0'" + _
                                " and NumEs = @NumEsUsuario" + _
                                " and (RazonSocial Like '%' + @Busqueda + '%'"

        ' Stored before DoDataBind runs, because that method reads the term from session to fill
        ' @Busqueda and @NumEs.
        Session("Busqueda") = CBusqueda.Text

        If IsNumeric(CBusqueda.Text) Then
            Sql = Sql & " or NumEs = @NumEs) Order By NumEs, RazonSocial"
        Else
            Sql = Sql & ") Order By NumEs, RazonSocial"
        End If


        Session("Sql") = Sql
        ' Back to the first page, since a narrower result may have fewer pages than the current
        ' index.
        DatosVentasPendientes.CurrentPageIndex = 0
        DoDataBind(Sql)
    End Sub

    Private Sub DatosVentasPendientes_PageIndexChanged(ByVal source As Object, ByVal e As System.Web.UI.WebControls.DataGridPageChangedEventArgs) Handles DatosVentasPendientes.PageIndexChanged
        DatosVentasPendientes.CurrentPageIndex = e.NewPageIndex
        DoDataBind(Session("Sql"))
    End Sub

    Private Sub DatosVentasPendientes_ItemCommand(ByVal source As Object, ByVal e As System.Web.UI.WebControls.DataGridCommandEventArgs) Handles DatosVentasPendientes.ItemCommand
        ' Compares the cell text as a string, not a number; an empty first cell is not greater
        ' than "0", so no redirect happens.
        If e.Item.Cells(0).Text > "0" Then
            Response.Redirect("/centro/remotogas/ventasmanuales/finalizar_venta_manual_remoto2.aspx?NumVentaPendiente=" + e.Item.Cells(0).Text)
        End If
    End Sub
End Class
