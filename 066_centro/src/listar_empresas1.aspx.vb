Public Class listar_empresas1
    Inherits System.Web.UI.Page

#Region " Código generado por el Diseñador de Web Forms "

    'El Diseñador de Web Forms requiere esta llamada.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()

    End Sub

    'NOTA: el Diseñador de Web Forms requiere el siguiente procedimiento
    'Se debe modificar mediante el Diseñador de Web Forms.
    'No lo modifique con el editor de código.
    Private Sub Page_Init(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Init
        'CODEGEN: el Diseñador de Web Forms requiere esta llamada de método
        'No la modifique con el editor de código.
        InitializeComponent()
    End Sub

#End Region

    Private Sub Page_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            Session("CadenaLID") = Identificador.ObtenerCadenaLID(Request.ServerVariables("REMOTE_ADDR"))

            ' The previous session identifier and the posted idenvalidar2 value both go in. The
            ' result is copied into the hidden idenvalidar field on the next line.
            Session("idenvalidar") = Identificador.ObtenerIdentificador(Application("Conexion"), Session("IDSession"), Session("idenvalidar"), Request("idenvalidar2"), 1)

            idenvalidar.Value = Session("idenvalidar")
        Catch
            Response.Redirect(Application("PaginaError") + "?back=-1&err=1100&error=" + Err.Description)
        End Try

        Dim obj As New ClassSelvoto
        ' Response.Redirect ends the request, so a denied, suspended or failed check never reaches
        ' the grid code. A status other than 0, -1, 1 or 2 matches no case, leaves LUsuario empty
        ' and still loads the grid.
        Select Case obj.Permiso(Application("Conexion"), Session("idenvalidar"), 57)
            Case 0 ' No tiene conexion a la BD
                Response.Redirect(Application("PaginaError") + "?back=-1&err=0&ref=Base Datos: " + Application("BD") + ", Servidor: " + Application("Servidor") + "&error=" + Err.Description)
            Case -1 ' No tiene Permiso
                Session("mensaje1") = "Usuario no tiene Privilegios"
                Session("mensaje2") = "Privilegio Denegado: Reportes de Empresa"
                Session("mensaje3") = "Opcion: Reportes Generales"
                Response.Redirect("/centro/selvoto.asp?mensaje=1")
            Case 1 ' Tiene Permiso
                LUsuario.Text = obj.SobreNombre
            Case 2 ' Usuario Suspendido
                Session("mensaje1") = "Usuario Suspendido"
                Session("mensaje2") = "Pongase en Contacto con"
                Session("mensaje3") = "el Administrador del Sistema"
                Response.Redirect("/centro/selvoto.asp?mensaje=1")
        End Select

        ' Only the first request builds the query. Postbacks depend on Session("Sql") and on the
        ' grid's own state.
        If Not Page.IsPostBack Then
            ' Type 3 is not in this list, and company number 0 and rows named 'BORRADO.' are left
            ' out. With an empty search, '%' + '' + '%' becomes '%', so every remaining row
            ' matches.
            Dim Sql As String = "Set DateFormat dmy " & _
            "Select NumEmpresa, Siglas, RazonSocial, RFC, Round(Saldo,2) as Saldo, EstadoOper, " & _
            "TipoEmpresa=(Select left(Descripcion,2) From TTipoEmpresa Where TipoEmpresa = TEmpresas.TipoEmpresa) " & _
            "From TEmpresas " & _
            "Where TipoEmpresa in (0,1,2) and NumEmpresa > 0 and RazonSocial <> 'BORRADO.' and " & _
            "(RazonSocial Like '%' + @Busqueda + '%' or Siglas Like '%' + @Busqueda + '%' or RFC Like '%' + @Busqueda + '%') " & _
            "Order By RazonSocial"

            Session("Sql") = Sql

            ' Restores the page last viewed, so coming back to the list keeps the user's place.
            If IsNumeric(Session("PageEmpresas")) Then
                DatosEmpresa.CurrentPageIndex = Session("PageEmpresas")
            End If

            ' DoDataBind reads Session("CBusqueda"), so a search kept from earlier also filters
            ' this first load.
            DoDataBind(Sql)

            If Session("CBusqueda") <> "" Then
                CBusqueda.Text = Session("CBusqueda")
            End If
            CBusqueda.Attributes.Add("onkeypress", "javascript: submitbuscar('BtnBuscar');")
        End If
    End Sub

    ''' <summary>
    ''' Opens the connection, fills a DataSet, binds the grid and then colours rows by the text of
    ''' their second cell. A failure at any stage redirects to the error page.
    ''' </summary>
    Protected Sub DoDataBind(ByVal Sql As String)
        'Definimos las Conexiones a BD
        Dim Conn As SqlClient.SqlConnection
        Dim StrConn As String
        StrConn = Application("Conexion")
        Try
            Conn = New SqlClient.SqlConnection(StrConn)
            Conn.Open()
        Catch
            Response.Redirect(Application("PaginaError") + "?back=-1&err=0&ref=Base Datos: " + Application("BD") + ", Servidor: " + Application("Servidor") + "&error=" + Err.Description)
        End Try

        Try
            Dim MyDataAdapter As New SqlClient.SqlDataAdapter(Sql, Conn)
            ' When the session holds nothing, CStr gives Nothing and & "" turns it into "". The
            ' parameter is therefore never null and matches every row.
            MyDataAdapter.SelectCommand.Parameters.AddWithValue("@Busqueda", CStr(Session("CBusqueda")) & "")
            Dim MyDataSet As New DataSet
            MyDataAdapter.Fill(MyDataSet, "TEmpresas")
            DatosEmpresa.DataSource = MyDataSet.Tables("TEmpresas").DefaultView
            DatosEmpresa.DataBind()

            Dim i As Integer
            ' A row whose second cell reads "0" gets a red background with white text. "2" gives
            ' red text on white. Any other value keeps the grid's default style.
            For i = 0 To DatosEmpresa.Items.Count - 1
                If DatosEmpresa.Items(i).Cells(1).Text = "0" Then
                    DatosEmpresa.Items(i).BackColor = System.Drawing.Color.Red
                    DatosEmpresa.Items(i).ForeColor = System.Drawing.Color.White
                ElseIf DatosEmpresa.Items(i).Cells(1).Text = "2" Then
                    DatosEmpresa.Items(i).BackColor = System.Drawing.Color.White
                    DatosEmpresa.Items(i).ForeColor = System.Drawing.Color.Red
                End If
            Next i
        Catch
            Response.Redirect(Application("PaginaError") + "?back=-2&err=-1&error=" + Err.Description + "&sql=" + Sql)
        Finally
            ' Runs on both the success and the error path, so the connection is closed after every
            ' bind.
            Conn.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Saves the new index in session so it lasts across visits, then rebinds with the query from
    ''' the last load or search.
    ''' </summary>
    Private Sub DatosEmpresa_PageIndexChanged(ByVal source As Object, ByVal e As System.Web.UI.WebControls.DataGridPageChangedEventArgs) Handles DatosEmpresa.PageIndexChanged
        DatosEmpresa.CurrentPageIndex = e.NewPageIndex
        Session("PageEmpresas") = e.NewPageIndex
        DoDataBind(Session("Sql"))
    End Sub

    Private Sub BtnBuscar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnBuscar.Click
        ' Default is types 0, 1 and 2. opcion=13 narrows this to 1 and 2 and ignores the checkbox.
        ' Otherwise the checkbox adds type 3. Only these fixed literals ever reach the SQL text.
        Dim DesEsporadicos As String = "0, 1, 2"
        Session("CBusqueda") = CBusqueda.Text

        If Request("opcion") = "13" Then
            DesEsporadicos = "1,2"
        Else
            If Esporadicos.Checked Then
                DesEsporadicos = "0, 1, 2, 3"
            End If
        End If
        ' Null charge and payment dates become '01-01-2003', read as day-month-year because of the
        ' DateFormat setting. Each row also counts the company's vehicles and drivers.
        Dim Sql As String = "Set DateFormat dmy " & _
        "Select NumEmpresa, Siglas, RazonSocial, RFC, Round(Saldo,2) as Saldo, EstadoOper, " & _
        "FechaUltCargo=isnull(FechaUltCargo,'01-01-2003'), FechaUltAbono=isnull(FechaUltAbono,'01-01-2003'), " & _
        "TipoEmpresa=(Select left(Descripcion,2) From TTipoEmpresa Where TipoEmpresa = TEmpresas.TipoEmpresa), " & _
        "NumVehiculos=(Select Count(*) From TVehiculos Where NumEmpresa = TEmpresas.NumEmpresa), " & _
        "NumConductores=(Select Count(*) From TConductores Where NumEmpresa = TEmpresas.NumEmpresa) " & _
        "From TEmpresas " & _
        "Where TipoEmpresa in (" & DesEsporadicos & ") and " & _
        "NumEmpresa > 0 and " & _
        "RazonSocial <> 'BORRADO.' and " & _
        "(RazonSocial Like '%' + @Busqueda + '%' or Siglas Like '%' + @Busqueda + '%' or RFC Like '%' + @Busqueda + '%') " & _
        "Order By RazonSocial"

        Session("Sql") = Sql
        ' Goes back to the first page, because the new result may have fewer pages than the index
        ' held before.
        DatosEmpresa.CurrentPageIndex = 0
        Session("PageEmpresas") = 0
        DoDataBind(Sql)
    End Sub

    ''' <summary>
    ''' Cell 0 holds the company number. A valid number opens that company's report.
    ''' </summary>
    Private Sub DatosEmpresa_EditCommand(ByVal source As System.Object, ByVal e As System.Web.UI.WebControls.DataGridCommandEventArgs) Handles DatosEmpresa.EditCommand
        Dim NumEmpresa As String = e.Item.Cells(0).Text

        ' Text comparison, not numeric: "15" > "0" holds, while an empty cell or "&nbsp;" sorts
        ' below "0", so rows without a company number open nothing.
        If NumEmpresa > "0" Then
            Response.Redirect("/centro/reportes/repempresas/reportes_empresa.aspx?NumEmpresa=" & NumEmpresa)
        End If
    End Sub

    ''' <summary>
    ''' Goes to the same report page as editing, with RM=1 added to the query string.
    ''' </summary>
    Private Sub DatosEmpresa_DeleteCommand(ByVal source As System.Object, ByVal e As System.Web.UI.WebControls.DataGridCommandEventArgs) Handles DatosEmpresa.DeleteCommand
        Dim NumEmpresa As String = e.Item.Cells(0).Text

        If NumEmpresa > "0" Then
            Response.Redirect("/centro/reportes/repempresas/reportes_empresa.aspx?RM=1&NumEmpresa=" & NumEmpresa)
        End If
    End Sub

End Class
