' Lists client companies so a user can pick one and go on to the driver page for the operation
' named by the opcion request value, or jump straight to one driver found by typed text or by a
' card read. Each load refreshes the request identifier, then asks ClassSelvoto for the user's
' permission on that opcion and either redirects to the message page or sets the heading. The
' company query text is kept in Session("Sql") and the search term in Session("CBusqueda"), and
' DoDataBind reads both, so paging repeats the last search. BuscarConductor is reached from the
' driver search button or after a card read, and redirects on the first matching driver.
Partial Class listar_empresas_conductor
    Inherits System.Web.UI.Page

#Region "Código generado por el Diseñador de Web Forms "

    'El Diseñador de Web Forms requiere esta llamada.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()

    End Sub

    'NOTA: el Diseñador de Web Forms requiere el siguiente procedimiento
    'Puede modificarse utilizando el Diseñador de Web Forms.  
    'No lo modifique con el editor de código.
    Private Sub Page_Init(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Init
        'CODEGEN: el Diseñador de Web Forms requiere esta llamada de método
        'No la modifique con el editor de código.
        InitializeComponent()
    End Sub

#End Region

    ''' <summary>
    ''' Load runs before any button or grid event handler on a postback, so the identifier refresh
    ''' and permission check come ahead of every action on the page.
    ''' </summary>
    Private Sub Page_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'Introducir aquí el código de usuario para inicializar la página
        Dim Sql As String

        Try
            Session("CadenaLID") = Identificador.ObtenerCadenaLID(Request.ServerVariables("REMOTE_ADDR"))
            ' The previous identifier from session and the posted idenvalidar2 value go to
            ' Identificador with mode 1. The result is kept in session and copied to the hidden
            ' idenvalidar field, which the redirects below append to the next page's URL.
            Session("idenvalidar") = Identificador.ObtenerIdentificador(CType(Application("Conexion"), String), CType(Session("IDSession"), String), CType(Session("idenvalidar"), String), Request("idenvalidar2"), 1)
            idenvalidar.Value = Session("idenvalidar")
        Catch
            ' Any failure while refreshing the identifier sends the user to the application's
            ' error page with code 1100 and the error text.
            Response.Redirect(Application("PaginaError") + "?back=-1&err=1100&error=" + Err.Description())
        End Try

        Dim Clase As New ClassSelvoto

        ' Permiso is asked about the opcion request value. Results 0, -1, 1 and 2 are handled, and
        ' any other result lets the page go on loading with no heading set.
        Select Case Clase.Permiso(CType(Application("Conexion"), String), CType(Session("idenvalidar"), String), Request("opcion"))
            Case 0
                Response.Redirect(Application("PaginaError") + "?back=-1&err=0&error=" + Err.Description())
            Case -1
                Session("mensaje1") = "Usuario no tiene Privilegios"
                Session("mensaje4") = ""
                ' Each of the five known options gets its own denial text before redirecting to
                ' the message page. For any other opcion, only mensaje1 and mensaje4 are set, no
                ' redirect happens here, and loading continues.
                Select Case Request("opcion")
                    Case "31"
                        Session("mensaje2") = "Privilegio Denegado: Baja Conductor"
                        Session("mensaje3") = "Opcion: Eliminar Conductor/Vehiculo"
                        Response.Redirect("/centro/selvoto.asp?mensaje=1")
                    Case "34"
                        Session("mensaje2") = "Privilegio Denegado: Consulta Conductor"
                        Session("mensaje3") = "Opcion: Consultar Conductor/Vehiculo"
                        Response.Redirect("/centro/selvoto.asp?mensaje=1")
                    Case "32"
                        Session("mensaje2") = "Privilegio Denegado: Modificar Conductor"
                        Session("mensaje3") = "Opcion: Editar Conductor/Vehiculo"
                        Response.Redirect("/centro/selvoto.asp?mensaje=1")
                    Case "93"
                        Session("mensaje2") = "Privilegio Denegado:¨Presupuesto a Conductores"
                        Session("mensaje3") = "Opcion: Cambiar Presupuesto Disponible"
                        Response.Redirect("/centro/selvoto.asp?mensaje=1")
                    Case "33"
                        Session("mensaje2") = "Privilegio Denegado: Suspender/Activar Conductor"
                        Session("mensaje3") = "Opcion: Suspender Conductor/Vehiculo"
                        Response.Redirect("/centro/selvoto.asp?mensaje=1")
                End Select
            Case 1
                LUsuario.Text = Clase.SobreNombre
                ' The heading depends on opcion. The texts hold HTML entities such as &oacute;, so
                ' the label emits them as markup and the accent is rendered.
                Select Case Request("opcion")
                    Case "31"
                        Titulo.Text = "Selecci&oacute;n de Empresas para Baja de Conductores"
                    Case "34"
                        Titulo.Text = "Selecci&oacute;n de Empresas para Consulta de Conductores"
                    Case "32"
                        ' Request("M") is compared with the number 1, so only a value that
                        ' converts to 1 picks the bulk-edit heading. The same test in
                        ' DatosEmpresa_ItemCommand picks the bulk-edit target page.
                        If Request("M") = 1 Then
                            Titulo.Text = "Selecci&oacute;n de Empresas para Modificacion Masiva de Conductores"
                        Else
                            Titulo.Text = "Selecci&oacute;n de Empresas para Modificacion de Conductores"
                        End If
                    Case "93"
                        Titulo.Text = "Selecci&oacute;n de Empresas para Presupuesto Disponible a Conductores"
                    Case "33"
                        Titulo.Text = "Selecci&oacute;n de Empresas para Susp/Activar Conductores"
                End Select
            Case 2
                Session("mensaje1") = "Usuario Suspendido"
                Session("mensaje2") = "Pongase en Contacto con"
                Session("mensaje3") = "el Administrador del Sistema"
                Session("mensaje4") = ""
                Response.Redirect("/centro/selvoto.asp?mensaje=1")
        End Select

        ' The grid is bound here only on the first request. On postbacks, the search and paging
        ' handlers rebind it themselves.
        If Me.Page.IsPostBack = False Then
            ' The first listing covers company types 0, 1 and 2 only. It skips company number 0
            ' and rows whose RazonSocial is 'BORRADO.', and matches the term anywhere in
            ' RazonSocial, Siglas or RFC. TipoEmpresa is replaced by the first two characters of
            ' its description. DoDataBind fills in @Busqueda.
            Sql = "Select NumEmpresa, Siglas, RazonSocial, RFC, Round(Saldo,2) as Saldo, EstadoOper, TipoEmpresa=(Select left(Descripcion,2) From TTipoEmpresa Where TipoEmpresa = TEmpresas.TipoEmpresa) From TEmpresas Where TipoEmpresa in (0, 1, 2) and NumEmpresa > 0 and RazonSocial <> 'BORRADO.' and " & _
                  "(RazonSocial Like '%' + @Busqueda + '%' or Siglas Like '%' + @Busqueda + '%' or RFC Like '%' + @Busqueda + '%') " & _
                  "Order By RazonSocial"
            ' Saved so that DatosEmpresa_PageIndexChanged can rerun the same query text when the
            ' user changes page.
            Session("Sql") = Sql
            DoDataBind(Sql)
            ' Puts the last company search term back in the box, so it matches the term DoDataBind
            ' just used from session.
            If Session("CBusqueda") <> "" Then
                CBusqueda.Text = Session("CBusqueda")
            End If
            ' A key press in either search box calls the client submitbuscar function with the
            ' name of the button that box should trigger.
            CBusqueda.Attributes.Add("onkeypress", "javascript: submitbuscar('BtnBuscar');")
            CBusqueda2.Attributes.Add("onkeypress", "javascript: submitbuscar('BtnBuscarConductor');")
            ' Clearing Avance before the card-read postback keeps the focus call below from moving
            ' the cursor to the company search box.
            BtnLeer.Attributes.Add("onclick", "document.forma.Avance.value=0")
        End If
        If Avance.Value = "1" Then
            Javascript.SetFocusControl("CBusqueda", Me.Page)
        End If

    End Sub

#Region "DataGrid"
    Protected Sub DoDataBind(ByVal Sql As String)
        Dim ObjDataAdapter As SqlClient.SqlDataAdapter
        Dim ObjConn As SqlClient.SqlConnection
        Dim Ds As DataSet
        Dim Conexion As String = CType(Application("Conexion"), String)

        Try
            ObjConn = New SqlClient.SqlConnection(Conexion)
            ObjConn.Open()
        Catch
            ' A connection failure redirects with the database name, server, error text and query
            ' text in the URL.
            Response.Redirect(Application("PaginaError") + "?back=-1&err=0&ref=Base Datos: " + Application("BD") + ", Servidor: " + Application("Servidor") + "&error=" + Err.Description() + "&sql=" + Sql)
        End Try

        Try
            ObjDataAdapter = New SqlClient.SqlDataAdapter(Sql, ObjConn)
            ' Appending "" gives a String even when the session entry has never been set, so the
            ' parameter always receives text.
            ObjDataAdapter.SelectCommand.Parameters.AddWithValue("@Busqueda", CStr(Session("CBusqueda")) & "")
            Ds = New DataSet
            ObjDataAdapter.Fill(Ds, "TEmpresas")
            DatosEmpresa.DataSource = Ds.Tables("TEmpresas").DefaultView
            DatosEmpresa.DataBind()

            Dim i As Integer
            ' Items holds only the rows of the current grid page, so the coloring is redone on
            ' every bind. For example, a second cell of '0' gives a red row with white text, '2'
            ' gives white with red text, and any other value keeps the default style.
            For i = 0 To DatosEmpresa.Items.Count - 1
                If DatosEmpresa.Items.Item(i).Cells(1).Text = "0" Then
                    DatosEmpresa.Items.Item(i).BackColor = System.Drawing.Color.Red
                    DatosEmpresa.Items.Item(i).ForeColor = System.Drawing.Color.White
                Else
                    If DatosEmpresa.Items.Item(i).Cells(1).Text = "2" Then
                        DatosEmpresa.Items.Item(i).BackColor = System.Drawing.Color.White
                        DatosEmpresa.Items.Item(i).ForeColor = System.Drawing.Color.Red
                    End If
                End If
            Next
        Catch
            Response.Redirect(Application("PaginaError") + "?back=-1&err=-1&error=" + Err.Description() + "&sql=" + Sql)
        Finally
            ' The Finally block closes the connection both after a successful bind and after the
            ' error redirect above.
            ObjConn.Close()
        End Try
    End Sub

    Private Sub DatosEmpresa_PageIndexChanged(ByVal source As Object, ByVal e As System.Web.UI.WebControls.DataGridPageChangedEventArgs) Handles DatosEmpresa.PageIndexChanged
        ' The new page index is set before rebinding. The query text comes from Session("Sql") and
        ' the term from Session("CBusqueda"), so the page shown belongs to the last search,
        ' including the Esporadicos choice made then.
        DatosEmpresa.CurrentPageIndex = e.NewPageIndex
        DoDataBind(Session("Sql"))
    End Sub
#End Region

#Region "Boton Buscar"
    Private Sub BtnBuscar_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BtnBuscar.Click
        Dim Sql As String
        Dim Tipo = "0, 1, 2"

        ' The term is stored before DoDataBind runs, because DoDataBind reads it from session
        ' rather than from the text box.
        Session("CBusqueda") = CBusqueda.Text
        ' Tipo is always one of two fixed lists, so the IN clause only receives these literals.
        ' Checking Esporadicos adds type 3.
        If Esporadicos.Checked = True Then
            Tipo = "0, 1, 2, 3"
        End If
        Sql = "Select NumEmpresa, Siglas, RazonSocial, RFC, Round(Saldo,2) as Saldo, EstadoOper, TipoEmpresa=(Select left(Descripcion,2) From TTipoEmpresa Where TipoEmpresa = TEmpresas.TipoEmpresa) " & _
              "From TEmpresas " & _
              "Where TipoEmpresa in (" & Tipo & ") and " & _
              "NumEmpresa > 0 and " & _
              "RazonSocial <> 'BORRADO.' and " & _
              "(RazonSocial Like '%' + @Busqueda + '%' or Siglas Like '%' + @Busqueda + '%' or RFC Like '%' + @Busqueda + '%') " & _
              "Order By RazonSocial"

        Session("Sql") = Sql
        ' Reset because the new result may have fewer pages than the page being shown.
        DatosEmpresa.CurrentPageIndex = 0
        DoDataBind(Sql)
    End Sub
#End Region

#Region "Boton Seleccionar"
    Private Sub DatosEmpresa_ItemCommand(ByVal source As Object, ByVal e As System.Web.UI.WebControls.DataGridCommandEventArgs) Handles DatosEmpresa.ItemCommand
        ' The first cell is compared as text, not as a number. '0' and an empty cell fail, while
        ' '5' or '12' pass because they sort after '0'. The same text is sent as NumEmpresa.
        If e.Item.Cells(0).Text > "0" Then
            ' Clears the stored driver search term before leaving for the driver pages.
            Session("CBusqueda2") = ""
            Select Case Request("opcion")
                Case "31"
                    Response.Redirect("/centro/conductores/listar_conductores.aspx?opcion=31&NumEmpresa=" & e.Item.Cells(0).Text & "&idenvalidar=" & idenvalidar.Value.ToString())
                Case "34"
                    Response.Redirect("/centro/conductores/listar_conductores.aspx?opcion=34&NumEmpresa=" & e.Item.Cells(0).Text & "&idenvalidar=" & idenvalidar.Value.ToString())
                Case "32"
                    ' With M equal to 1, option 32 goes to the bulk-edit page instead of the
                    ' driver list.
                    If Request("M") = 1 Then
                        Response.Redirect("/centro/conductores/modifica_conductores.aspx?opcion=32&NumEmpresa=" & e.Item.Cells(0).Text & "&idenvalidar=" & idenvalidar.Value.ToString())
                    Else
                        Response.Redirect("/centro/conductores/listar_conductores.aspx?opcion=32&NumEmpresa=" & e.Item.Cells(0).Text & "&idenvalidar=" & idenvalidar.Value.ToString())
                    End If
                Case "93"
                    Response.Redirect("/centro/conductores/listar_conductores.aspx?opcion=93&NumEmpresa=" & e.Item.Cells(0).Text & "&idenvalidar=" & idenvalidar.Value.ToString())
                Case "33"
                    Response.Redirect("/centro/conductores/listar_conductores.aspx?opcion=33&NumEmpresa=" & e.Item.Cells(0).Text & "&idenvalidar=" & idenvalidar.Value.ToString())
            End Select

        End If
    End Sub
#End Region

#Region "Boton Buscar Conductor"
    Private Sub BtnBuscarConductor_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BtnBuscarConductor.Click
        ' Runs the same lookup that follows a card read, using whatever is typed in CBusqueda2.
        BuscarConductor()
    End Sub

#End Region

#Region "Boton Leer Tarjeta"
    Private Sub BtnLeer_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BtnLeer.Click
        Try
            ' Mode 2 is requested with the posted idenvalidar value, and the result becomes the
            ' driver search text. A card read therefore ends in the same lookup as typing.
            CBusqueda2.Text = Identificador.ObtenerIdentificador(CType(Application("Conexion"), String), CType(Session("IDSession"), String), Request("idenvalidar"), Request("idenvalidar2"), 2)
        Catch
            Response.Redirect(Application("PaginaError") + "?back=-1&err=1100&error=" + Err.Description())
        End Try
        BuscarConductor()
    End Sub
#End Region

#Region "Buscar Conductor"
    Protected Sub BuscarConductor()
        Dim Sql As String
        Dim Cmd As Data.SqlClient.SqlCommand = New Data.SqlClient.SqlCommand
        Dim ObjConn As Data.SqlClient.SqlConnection
        Dim Dr As Data.SqlClient.SqlDataReader
        Dim Conexion As String = CType(Application("Conexion"), String)

        Session("CBusqueda2") = CBusqueda2.Text
        Try
            ObjConn = New Data.SqlClient.SqlConnection(Conexion)
            ObjConn.Open()
            Cmd.Connection = ObjConn
        Catch
            Response.Redirect(Application("PaginaError") + "?back=-1&err=0&ref=Base Datos: " + Application("BD") + ", Servidor: " + Application("Servidor") + "&error=" + Err.Description() + "&sql=" + Sql)
        End Try

        ' Drivers named 'BORRADO.' are skipped. Depto and Siglas are looked up from the department
        ' and company tables for each driver.
        Sql = "Select NumConductor, NumEmpresa, EstadoOper, SobreNombre, Nombre, CreditoMax, Depto=(Select Descripcion From TDeptos Where NumDepto = TConductores.NumDepto), Siglas=(Select Siglas From TEmpresas Where NumEmpresa = TConductores.NumEmpresa) " & _
              "From TConductores " & _
              "Where Nombre <> 'BORRADO.' and (Identificador Like '%' + @Busqueda + '%' or SobreNombre like '%' + @Busqueda + '%' or Nombre like '%' + @Busqueda + '%') " & _
              "Order by Nombre"

        Try
            Cmd.CommandText = Sql
            Cmd.Parameters.AddWithValue("@Busqueda", CStr(Session("CBusqueda2")) & "")
            Dr = Cmd.ExecuteReader
            ' Only the first row is read, so with several matches the driver whose Nombre sorts
            ' first is used. With no match, the not-found alert is shown.
            If Not Dr.Read() Then
                Mensaje.alert("No se Encontro Ningun Conductor")
                ' Exit Try jumps to Finally, so the connection is closed and the page is shown
                ' again with the alert.
                Exit Try
            End If
            ' The redirect target depends only on opcion. For any other opcion, no redirect
            ' happens and the page renders normally.
            Select Case Request("opcion")
                Case "31"
                    Response.Redirect("/centro/conductores/listar_solo_conductores.aspx?opcion=31&idenvalidar=" & idenvalidar.Value.ToString() & "&NumEmpresa=" & Dr("NumEmpresa").ToString & "&NumConductor=" & Dr("NumConductor").ToString)
                Case "34"
                    Response.Redirect("/centro/conductores/listar_solo_conductores.aspx?opcion=34&idenvalidar=" & idenvalidar.Value.ToString() & "&NumEmpresa=" & Dr("NumEmpresa").ToString & "&NumConductor=" & Dr("NumConductor").ToString)
                Case "32"
                    Response.Redirect("/centro/conductores/listar_solo_conductores.aspx?opcion=32&idenvalidar=" & idenvalidar.Value.ToString() & "&NumEmpresa=" & Dr("NumEmpresa").ToString & "&NumConductor=" & Dr("NumConductor").ToString)
                Case "93"
                    Response.Redirect("/centro/conductores/listar_solo_conductores.aspx?opcion=93&idenvalidar=" & idenvalidar.Value.ToString() & "&NumEmpresa=" & Dr("NumEmpresa").ToString & "&NumConductor=" & Dr("NumConductor").ToString)
                Case "33"
                    Response.Redirect("/centro/conductores/listar_solo_conductores.aspx?opcion=33&idenvalidar=" & idenvalidar.Value.ToString() & "&NumEmpresa=" & Dr("NumEmpresa").ToString & "&NumConductor=" & Dr("NumConductor").ToString)
            End Select

        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch
            Response.Redirect(Application("PaginaError") + "?back=-1&err=-1&error=" + Err.Description() + "&sql=" + Sql)
        Finally
            ' The connection is closed whether the request ends in a redirect, an alert or an
            ' error.
            ObjConn.Close()
        End Try
    End Sub
#End Region

End Class
