' Lists companies of types 0, 1 and 2 (optionally also 3) whose name, acronym or tax ID contain a
' search text, in a paged DataGrid, and sends the user to vehicle registration for the chosen
' company. Page_Load refreshes the session identifier and checks privilege 32 on every request,
' then builds the query on the first load only. BtnBuscar_Click rebuilds the query and saves the
' search text, and both handlers store the SQL in Session("Sql") so paging reruns it. DoDataBind
' fills the grid, binding @Busqueda from Session("CBusqueda"), and colors rows by the code in
' their second cell.
Imports System.Drawing.Color
Imports System.Web.UI
Imports System.Web.SessionState.HttpSessionState
Imports System.Web.Session
Imports System.Web.HttpApplication
Imports System.Math
Imports System.Double
Imports myVBFunctions

Public Class listar_alta_vehiculo
    Inherits System.Web.UI.Page

#Region " Código generado por el Diseñador de Web Forms "

    'El Diseñador de Web Forms requiere esta llamada.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()

    End Sub
    'NOTA: el Diseñador de Web Forms requiere el siguiente método
    'Debe modificarse mediante el Diseñador de Web Forms.  
    'No lo modifique con el editor de código.
    Private Sub Page_Init(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Init
        'CODEGEN: el Diseñador de Web Forms requiere esta llamada de método
        'No la modifique con el editor de código.
        InitializeComponent()
    End Sub

#End Region
    Private Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim sql As String

        Try
            ' Runs on every request, postbacks included; any failure in these identifier calls
            ' goes to the error page with code 1100.
            Session("CadenaLID") = Identificador.ObtenerCadenaLID(Request.ServerVariables("REMOTE_ADDR"))
            Session("idenvalidar") = Identificador.ObtenerIdentificador(Application("Conexion"), Session("IDSession"), Session("idenvalidar"), Request("idenvalidar2"), 1)
            idenvalidar.Value = Session("idenvalidar")
        Catch
            Response.Redirect(Application("PaginaError") + "?back=-1&err=1100&error=" + Err.Description)
        End Try
        Dim revisor As New ClassSelvoto
        ' The permission result decides the outcome: 0 is reported as a database failure, -1 and 2
        ' leave a three-line message in session for selvoto.asp, and 1 shows the user's nickname.
        Select Case revisor.Permiso(Application("Conexion"), Session("idenvalidar"), 32)
            Case 0
                Response.Redirect(Application("PaginaError") + "?back=-1&err=0&ref=Base Datos: " + Application("BD") + ", Servidor: " + Application("Servidor") + "&error=" + Err.Description)
            Case -1
                Session("mensaje1") = "Usuario no tiene Privilegios"
                Session("mensaje2") = "Privilegio Denegado: Alta Vehiculo"
                Session("mensaje3") = "Opcion: Editar Conductor/Vehiculo"
                Response.Redirect("/centro/selvoto.asp?mensaje=1")
            Case 1
                LUsuario.Text = revisor.SobreNombre
            Case 2
                Session("mensaje1") = "Usuario Suspendido"
                Session("mensaje2") = "Pongase en Contacto con"
                Session("mensaje3") = "el Administrador del Sistema"
                Response.Redirect("/centro/selvoto.asp?mensaje=1")
        End Select
        ' The query is built only on the first load; postbacks reuse Session("Sql") when paging or
        ' rebuild it in BtnBuscar_Click. A search text kept in session from an earlier visit is
        ' restored into the box.
        If Not Page.IsPostBack Then
            sql = "Select NumEmpresa, Siglas, RazonSocial, RFC, Round(Saldo,2) as Saldo, EstadoOper, TipoEmpresa=(Select left(Descripcion,2) From TTipoEmpresa Where TipoEmpresa = TEmpresas.TipoEmpresa) From TEmpresas Where TipoEmpresa in (0, 1, 2) and NumEmpresa > 0 and RazonSocial <> 'BORRADO.' and " & _
                  "(RazonSocial Like '%' + @Busqueda + '%' or Siglas Like '%' + @Busqueda + '%' or RFC Like '%' + @Busqueda + '%') " & _
                  "Order By RazonSocial"
            Session("Sql") = sql
            DoDataBind(sql)
            If Session("CBusqueda") <> "" Then CBusqueda.Text = Session("CBusqueda")
            ' A key press in the search box calls the client function submitbuscar with the button
            ' name.
            CBusqueda.Attributes.Add("onkeypress", "javascript: submitbuscar('BtnBuscar');")
        End If
        Javascript.SetFocusControl("CBusqueda", Page)
    End Sub

    ''' <summary>
    ''' Binds DatosEmpresa at its current page index, and the search text always comes from session,
    ''' so a page change repeats the last search. With no text, Convert.ToString yields "" and each
    ''' Like becomes '%%', matching every row with a non-null name, acronym or tax ID.
    ''' </summary>
    Protected Sub DoDataBind(ByVal Sql As String)
        Dim Conexion As String = Application("Conexion")

        ' Create a Connection object.
        Dim myConnection As System.Data.SqlClient.SqlConnection
        Try
            myConnection = New System.Data.SqlClient.SqlConnection(Conexion)
            myConnection.Open()
        Catch
            Response.Redirect(Application("PaginaError") + "?back=-1&err=0&ref=Base Datos: " + Application("BD") + ", Servidor: " + Application("Servidor") + "&error=" + Err.Description)
        End Try
        Try
            ' Create a DataApadpter object.
            Dim myDataAdapter As System.Data.SqlClient.SqlDataAdapter = New System.Data.SqlClient.SqlDataAdapter(Sql, myConnection)
            myDataAdapter.SelectCommand.Parameters.AddWithValue("@Busqueda", Convert.ToString(Session("CBusqueda")))
            Dim myDataSet As DataSet = New DataSet

            ' Fill the dataset
            myDataAdapter.Fill(myDataSet, "TEmpresas")

            ' Assign the DataGrid's Datasource to the  DataView.
            DatosEmpresa.DataSource = myDataSet.Tables("TEmpresas").DefaultView
            ' Databind the DataGrid.
            DatosEmpresa.DataBind()
            ' Items holds only the rows of the current grid page, so coloring is redone on each
            ' bind; codes other than "0" and "2" keep the default colors.
            Dim i as integer
            For i = 0 To DatosEmpresa.Items.Count - 1
                Select Case DatosEmpresa.Items(i).Cells(1).Text
                    Case "0" 'Lista Negra Definativa 
                        DatosEmpresa.Items(i).BackColor = Red
                        DatosEmpresa.Items(i).ForeColor = White
                    Case "2" 'Lista Negra Temporal
                        DatosEmpresa.Items(i).BackColor = White
                        DatosEmpresa.Items(i).ForeColor = Red
                End Select
            Next
        Catch
            Response.Redirect(Application("PaginaError") + "?back=-1&err=-1&error=" + Err.Description + "&sql=" + Sql)
        Finally
            myConnection.Close()
        End Try
    End Sub

    Private Sub DatosEmpresa_PageIndexChanged(ByVal source As Object, ByVal e As System.Web.UI.WebControls.DataGridPageChangedEventArgs) Handles DatosEmpresa.PageIndexChanged
        ' The new index must be set before rebinding, or the grid would show the previous page
        ' again.
        DatosEmpresa.CurrentPageIndex = e.NewPageIndex
        DoDataBind(Session("Sql"))
    End Sub

    Private Sub BtnBuscar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnBuscar.Click
        Dim sql As String
        Dim TE As String = "0, 1, 2"
        Session("CBusqueda") = CBusqueda.Text
        ' TE holds only fixed literals placed in the IN list; checking Esporadicos adds type 3.
        If Esporadicos.Checked Then TE = "0, 1, 2, 3"
        sql = "Select NumEmpresa, Siglas, RazonSocial, RFC, Round(Saldo,2) as Saldo, EstadoOper, TipoEmpresa=(Select left(Descripcion,2) From TTipoEmpresa Where TipoEmpresa = TEmpresas.TipoEmpresa) From TEmpresas " & _
            "Where TipoEmpresa in (" + TE + ") and " & _
            "NumEmpresa > 0 and " & _
            "RazonSocial <> 'BORRADO.' and " & _
            "(RazonSocial Like '%' + @Busqueda + '%' or Siglas Like '%' + @Busqueda + '%' or RFC Like '%' + @Busqueda + '%') " & _
            "Order By RazonSocial"
        Session("Sql") = sql
        ' Returns to the first page, since the new result may have fewer pages than the current
        ' index.
        DatosEmpresa.CurrentPageIndex = 0
        DoDataBind(sql)
    End Sub

    Private Sub DatosEmpresa_ItemCommand(ByVal source As Object, ByVal e As System.Web.UI.WebControls.DataGridCommandEventArgs) Handles DatosEmpresa.ItemCommand
        ' Cells(0) text is compared as a string, so "0" and an empty cell do not redirect, while
        ' for example "15" > "0" is true. The identifier from the hidden field travels in the URL.
        If e.Item.Cells(0).Text > "0" Then
            Response.Redirect("/centro/vehiculos/alta_vehiculo.aspx?NumEmpresa=" & e.Item.Cells(0).Text & "&idenvalidar=" & idenvalidar.Value.ToString)
        End If
    End Sub

End Class
