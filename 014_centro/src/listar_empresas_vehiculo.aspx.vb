Imports System.Data.SqlClient


Imports System.Drawing
Imports System.Drawing.Color
Imports System.Web.UI
Imports System.Web.UI.WebControls


Public Class listar_empresas_vehiculo
    Inherits System.Web.UI.Page

    ''' <summary>
    ''' Used only by BuscarVehiculo, to show the not-found alert when the vehicle lookup fails.
    ''' </summary>
    Protected WithEvents Mensaje As BunnyBear.msgBox
    ''' <summary>
    ''' Holds the per-request identifier that is also kept in Session("idenvalidar"); every outgoing
    ''' redirect to a vehicle page appends this value.
    ''' </summary>
    Protected WithEvents idenvalidar As System.Web.UI.HtmlControls.HtmlInputHidden
    Protected WithEvents idenvalidar2 As System.Web.UI.HtmlControls.HtmlInputHidden
    Protected WithEvents ad As System.Web.UI.HtmlControls.HtmlInputHidden
    Protected WithEvents na As System.Web.UI.HtmlControls.HtmlInputHidden
    Protected WithEvents ur As System.Web.UI.HtmlControls.HtmlInputHidden
    Protected WithEvents adaptador As System.Web.UI.HtmlControls.HtmlInputHidden
    Protected WithEvents opcion As System.Web.UI.HtmlControls.HtmlInputHidden
    Protected WithEvents Titulo As System.Web.UI.WebControls.Label
    ''' <summary>
    ''' When the posted value is "1", Page_Load puts the focus back on CBusqueda; the client onclick
    ''' of BtnLeer sets it to 0 before posting.
    ''' </summary>
    Protected WithEvents Avance As System.Web.UI.HtmlControls.HtmlInputHidden
    Protected WithEvents LUsuario As System.Web.UI.WebControls.Label
    Protected WithEvents CBusqueda As System.Web.UI.WebControls.TextBox
    ''' <summary>
    ''' When checked, BtnBuscar_Click widens the company type filter from 0, 1, 2 to 0, 1, 2, 3.
    ''' </summary>
    Protected WithEvents Esporadicos As System.Web.UI.WebControls.CheckBox
    Protected WithEvents BtnBuscar As System.Web.UI.WebControls.Button
    Protected WithEvents CBusqueda2 As System.Web.UI.WebControls.TextBox
    Protected WithEvents BtnLeer As System.Web.UI.WebControls.Button
    Protected WithEvents BtnBuscarVehiculo As System.Web.UI.WebControls.Button
    ''' <summary>
    ''' Cell 0 of each row is read as NumEmpresa in DatosEmpresa_ItemCommand, and cell 1 is compared
    ''' with "0" and "2" in DoDataBind, so the column order in the markup must stay aligned with
    ''' that code.
    ''' </summary>
    Protected WithEvents DatosEmpresa As System.Web.UI.WebControls.DataGrid
    Protected WithEvents forma As System.Web.UI.HtmlControls.HtmlForm

    Private Sub Page_Init(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Init
        '
        InitializeComponent()
        '
    End Sub

    'NOTA: el Diseñador de Web Forms requiere el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Web Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()

    End Sub

    ''' <summary>
    ''' Runs on every request, postbacks included, and before the button and grid handlers, so the
    ''' identifier refresh and the permission check happen each time; the initial grid load happens
    ''' only on the first request.
    ''' </summary>
    Private Sub Page_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Try
            ' The identifier is computed from the previous session value and the posted
            ' idenvalidar2 in mode 1; it is copied into the hidden field so the next postback and
            ' the redirects carry it.
            Session("CadenaLID") = Identificador.ObtenerCadenaLID(Request.ServerVariables("REMOTE_ADDR"))
            Session("idenvalidar") = Identificador.ObtenerIdentificador(Application("Conexion"), Session("IDSession"), Session("idenvalidar"), Request("idenvalidar2"), 1)
            idenvalidar.Value = Session("idenvalidar")

        Catch
            ' Any failure in the two identifier steps sends the user to the error page with code
            ' 1100 and the exception text.
            Response.Redirect(Application("PaginaError") + "?back=-1&err=1100&error=" + Err.Description)

        End Try

        Dim Permiso As New ClassSelvoto
        ' Results handled: 0 sends to the database error page, -1 denies, 1 grants, 2 means the
        ' user is suspended; any other value falls through with no title or user label set. CInt
        ' raises if opcion is missing or not numeric, and this call is outside the Try.
        Select Case Permiso.Permiso(Application("Conexion"), Session("idenvalidar"), CInt(Request("opcion")))
            Case 0
                Response.Redirect(Application("PaginaError") + "?back=-1&err=0&ref=Base Datos: " + Application("BD") + ", Servidor: " + Application("Servidor") + "&error=" + Err.Description)

            Case -1
                Session("mensaje1") = "Usuario no tiene Privilegios"
                ' Each known option gets its own denial text; an option not listed reaches the
                ' generic redirect below with only mensaje1 set, leaving mensaje2 and mensaje3
                ' unchanged.
                Select Case (Request("opcion"))
                    Case 31
                        Session("mensaje2") = "Privilegio Denegado: Baja Vehiculo"
                        Session("mensaje3") = "Opcion: Eliminar Conductor/Vehiculo"
                        Response.Redirect("/centro/selvoto.asp?mensaje=1")

                    Case 34
                        Session("mensaje2") = "Privilegio Denegado: Consulta Vehiculo"
                        Session("mensaje3") = "Opcion: Consultar Conductor/Vehiculo"
                        Response.Redirect("/centro/selvoto.asp?mensaje=1")

                    Case 32
                        Session("mensaje2") = "Privilegio Denegado: Modificar Vehiculo"
                        Session("mensaje3") = "Opcion: Editar Conductor/Vehiculo"
                        Response.Redirect("/centro/selvoto.asp?mensaje=1")

                    Case 93
                        Session("mensaje2") = "Privilegio Denegado: Presupuesto Vehiculo"
                        Session("mensaje3") = "Opcion: Cambiar Presupuesto Disponible"
                        Response.Redirect("/centro/selvoto.asp?mensaje=1")

                    Case 33
                        Session("mensaje2") = "Privilegio Denegado: Suspender/Activar Vehiculo"
                        Session("mensaje3") = "Opcion: Suspender Conductor/Vehiculo"
                        Response.Redirect("/centro/selvoto.asp?mensaje=1")


                End Select
                Response.Redirect("/centro/selvoto.asp?mensaje=1")

            Case 1


                ' SobreNombre is read after the Permiso call, which is the source of the user name
                ' shown in the label.
                LUsuario.Text = Permiso.SobreNombre


                ' The title follows the option; for 32, M=1 selects mass modification, which
                ' matches the redirect to modifica_vehiculos.aspx in DatosEmpresa_ItemCommand.
                Select Case (Request("opcion"))
                    Case 31
                        Titulo.Text = "Selecci&oacute;n de Empresas para Baja de Vehiculos"

                    Case 34
                        Titulo.Text = "Selecci&oacute;n de Empresas para Consulta de Vehiculos"

                    Case 32
                        If Request("M") = 1 Then
                            Titulo.Text = "Selecci&oacute;n de Empresas para Modificacion Masiva de Vehiculos"
                        Else
                            Titulo.Text = "Selecci&oacute;n de Empresas para Modificacion de Vehiculos"
                        End If


                    Case 93
                        Titulo.Text = "Selecci&oacute;n de Empresas para Presupuesto Disponible de Vehiculos"

                    Case 33
                        Titulo.Text = "Selecci&oacute;n de Empresas para Susp/Activar Vehiculos"

                End Select


            Case 2
                Session("mensaje1") = "Usuario Suspendido"
                Session("mensaje2") = "Pongase en Contacto con"
                Session("mensaje3") = "el Administrador del Sistema"
                Response.Redirect("/centro/selvoto.asp?mensaje=1")

        End Select

        ' First request only: the default query uses types 0, 1, 2 and is stored in Session("Sql")
        ' so paging can rebind the same query later.
        If Page.IsPostBack = False Then
            Dim Sql As String

            ' Excludes NumEmpresa 0 or below and rows whose RazonSocial is 'BORRADO.'; the search
            ' term is a parameter matched as a substring of RazonSocial, Siglas or RFC, so a term
            ' "AB" becomes '%AB%', and an empty term becomes '%', matching every non-null value.
            ' TipoEmpresa is replaced by the first two characters of its description.
            Sql = "Select NumEmpresa, Siglas, RazonSocial, RFC, Round(Saldo,2) as Saldo, EstadoOper, TipoEmpresa=(Select left(Descripcion,2) From TTipoEmpresa Where TipoEmpresa = TEmpresas.TipoEmpresa) From TEmpresas Where TipoEmpresa in (0, 1, 2) and NumEmpresa > 0 and RazonSocial <> 'BORRADO.' and " & _
            "(RazonSocial Like '%' + @Busqueda + '%' or Siglas Like '%' + @Busqueda + '%' or RFC Like '%' + @Busqueda + '%') " & "Order By RazonSocial"


            Session("Sql") = Sql


            DoDataBind(Sql)

            ' Restores the last search text so the box shows the same term that DoDataBind reads
            ' from Session("CBusqueda").
            If Session("CBusqueda") <> "" Then
                CBusqueda.Text = Session("CBusqueda")
            End If

            ' Key presses in each box call the client function submitbuscar with the id of the
            ' button it should trigger.
            CBusqueda.Attributes.Add("onkeypress", "javascript: submitbuscar('BtnBuscar');")
            CBusqueda2.Attributes.Add("onkeypress", "javascript: submitbuscar('BtnBuscarVehiculo');")
            BtnLeer.Attributes.Add("onclick", "document.forma.Avance.value=0")
        End If

        If Avance.Value = "1" Then
            Javascript.SetFocusControl("CBusqueda", Me.Page)
        End If

    End Sub
    Protected Sub DoDataBind(ByVal Sql As String)


        Dim SQLConn As SqlConnection
        Dim DsDatosEmpresa As DataSet
        Dim DaDatos As SqlDataAdapter

        Dim Conexion As String


        Conexion = Application("Conexion")
        Try
            SQLConn = New SqlConnection(Conexion)

            SQLConn.Open()

        Catch
            Response.Redirect(Application("PaginaError") + "?back=-1&err=0&ref=Base Datos: " + Application("BD") + ", Servidor: " + Application("Servidor") + "&error=" + Err.Description)
        End Try

        Try
            DaDatos = New SqlDataAdapter(Sql, SQLConn)
            ' Convert.ToString turns a missing session value into an empty string, so a first
            ' visit with no stored search lists all matching companies.
            DaDatos.SelectCommand.Parameters.AddWithValue("@Busqueda", Convert.ToString(Session("CBusqueda")))
            DsDatosEmpresa = New DataSet()
            DaDatos.Fill(DsDatosEmpresa, "TEmpresas")
            DatosEmpresa.DataSource = DsDatosEmpresa.Tables("TEmpresas").DefaultView

            'pasa los cambios

            DatosEmpresa.DataBind()

            Dim x As Integer
            ' Items holds only the rows of the current page, so the coloring is redone after each
            ' bind. A row whose cell 1 reads "0" gets a red background with white text, "2" gets
            ' white with red text, and any other value keeps the default style.
            For x = 0 To DatosEmpresa.Items.Count - 1
                Select Case DatosEmpresa.Items(x).Cells(1).Text
                    Case "0"
                        DatosEmpresa.Items(x).BackColor = Color.Red
                        DatosEmpresa.Items(x).ForeColor = Color.White

                    Case "2"
                        DatosEmpresa.Items(x).BackColor = Color.White
                        DatosEmpresa.Items(x).ForeColor = Color.Red

                End Select


            Next x


        Catch
            Response.Redirect(Application("PaginaError") + "?back=-1&err=-1&error=" + Err.Description + "&sql=" + Sql)

        Finally
            ' Closes the connection on both the success and the error path.
            SQLConn.Close()
        End Try

    End Sub


    ''' <summary>
    ''' Sets the new page before rebinding with the stored query, so the type filter and search term
    ''' chosen earlier survive page changes.
    ''' </summary>
    Private Sub DatosEmpresa_PageIndexChanged(ByVal source As System.Object, ByVal e As System.Web.UI.WebControls.DataGridPageChangedEventArgs) Handles DatosEmpresa.PageIndexChanged

        DatosEmpresa.CurrentPageIndex = e.NewPageIndex
        DoDataBind(Session("Sql"))
    End Sub

    Private Sub BtnBuscar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnBuscar.Click
        Dim Sql As String

        Dim Catalogo As String


        ' Catalogo is built only from these two literals and is placed inside the IN list; with
        ' the box checked the filter reads TipoEmpresa in (0, 1, 2, 3).
        Catalogo = "0, 1, 2"


        ' Must be stored before DoDataBind runs, because the query parameter is read from the
        ' session.
        Session("CBusqueda") = CBusqueda.Text

        If Esporadicos.Checked = True Then
            Catalogo = "0, 1, 2, 3"
        End If

        Sql = "Select NumEmpresa, Siglas, RazonSocial, RFC, Round(Saldo,2) as Saldo, EstadoOper, TipoEmpresa=(Select left(Descripcion,2) From TTipoEmpresa Where TipoEmpresa = TEmpresas.TipoEmpresa) From TEmpresas " & _
        "Where TipoEmpresa in (" & Catalogo & ") and " & _
        "NumEmpresa > 0 and " & _
        "RazonSocial <> 'BORRADO.' and " & _
        "(RazonSocial Like '%' + @Busqueda + '%' or Siglas Like '%' + @Busqueda + '%' or RFC Like '%' + @Busqueda + '%') " & _
        "Order By RazonSocial"

        Session("Sql") = Sql

        'Cambio la pagina actual, porque no tiene necesariamente 5 paginas de datos

        DatosEmpresa.CurrentPageIndex = 0

        DoDataBind(Sql)


    End Sub

    ''' <summary>
    ''' Cell 0 is compared as text, so "15" passes while "" or "-1" fail. On a pass, the vehicle
    ''' search is cleared and the user is redirected to the page for the current option with
    ''' NumEmpresa and the identifier. An option not listed does nothing.
    ''' </summary>
    Private Sub DatosEmpresa_ItemCommand(ByVal source As System.Object, ByVal e As System.Web.UI.WebControls.DataGridCommandEventArgs) Handles DatosEmpresa.ItemCommand
        If e.Item.Cells(0).Text > "0" Then
            Session("CBusqueda2") = ""

            Select Case Request("opcion")
                Case 31
                    Response.Redirect("/centro/vehiculos/listar_vehiculos.aspx?opcion=31&NumEmpresa=" & e.Item.Cells(0).Text & "&idenvalidar=" & idenvalidar.Value.ToString())


                Case 34
                    Response.Redirect("/centro/vehiculos/listar_vehiculos.aspx?opcion=34&NumEmpresa=" & e.Item.Cells(0).Text & "&idenvalidar=" & idenvalidar.Value.ToString())


                Case 32
                    If Request("M") = 1 Then
                        Response.Redirect("/centro/vehiculos/modifica_vehiculos.aspx?opcion=32&NumEmpresa=" & e.Item.Cells(0).Text & "&idenvalidar=" & idenvalidar.Value.ToString())
                    Else
                        Response.Redirect("/centro/vehiculos/listar_vehiculos.aspx?opcion=32&NumEmpresa=" & e.Item.Cells(0).Text & "&idenvalidar=" & idenvalidar.Value.ToString())

                    End If

                Case 93
                    Response.Redirect("/centro/vehiculos/listar_vehiculos.aspx?opcion=93&NumEmpresa=" & e.Item.Cells(0).Text & "&idenvalidar=" & idenvalidar.Value.ToString())

                Case 33
                    Response.Redirect("/centro/vehiculos/listar_vehiculos.aspx?opcion=33&NumEmpresa=" & e.Item.Cells(0).Text & "&idenvalidar=" & idenvalidar.Value.ToString())

            End Select
        End If
    End Sub
    ''' <summary>
    ''' Both vehicle buttons end in BuscarVehiculo; BtnLeer first fills CBusqueda2 itself.
    ''' </summary>
    Private Sub BtnBuscarVehiculo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnBuscarVehiculo.Click
        BuscarVehiculo()
    End Sub

    Private Sub BtnLeer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnLeer.Click
        Try
            ' Mode 2 is used here, with the posted idenvalidar field rather than the session
            ' value, and the result becomes the vehicle search term.
            CBusqueda2.Text = Identificador.ObtenerIdentificador(Application("Conexion"), Session("IDSession"), Request("idenvalidar"), Request("idenvalidar2"), 2)
        Catch
            Response.Redirect(Application("PaginaError") + "?back=-1&err=1100&error=" + Err.Description)
        End Try
        BuscarVehiculo()
    End Sub
    ''' <summary>
    ''' Stores the term in the session, then looks for vehicles whose Identificador, Placas or
    ''' Descripcion contains it, skipping 'BORRADO.' rows and ordering by Descripcion. Only the
    ''' first row is read, and its NumEmpresa and NumVehiculo go to listar_solo_vehiculos.aspx for
    ''' the current option. With an empty term, the first vehicle by description is chosen.
    ''' </summary>
    Protected Sub BuscarVehiculo()

        Dim CommandoBV As New SqlCommand
        Dim SQCBV As SqlConnection
        Dim SQDRBV As SqlDataReader

        Dim SQLBV As String
        Dim Conexion As String


        Conexion = Application("Conexion")

        Session("CBusqueda2") = CBusqueda2.Text
        Try
            SQCBV = New SqlConnection(Conexion)
            SQCBV.Open()
            CommandoBV.Connection = SQCBV

        Catch
            Response.Redirect(Application("PaginaError") + "?back=-1&err=0&ref=Base Datos: " + Application("BD") + ", Servidor: " + Application("Servidor") + "&error=" + Err.Description)
        End Try

        ' The parameter is added before the command text is set; this order is allowed because the
        ' parameter is bound only when the command runs.
        CommandoBV.Parameters.AddWithValue("@Busqueda2", Convert.ToString(Session("CBusqueda2")))

        SQLBV = "Select NumVehiculo, NumEmpresa, EstadoOper, Placas, Descripcion, CreditoMax, " & _
        "Depto=(Select Descripcion From TDeptos Where NumDepto = TVehiculos.NumDepto), " & _
        "Siglas=(Select Siglas From TEmpresas Where NumEmpresa = TVehiculos.NumEmpresa) " & _
        "From TVehiculos " & _
        "Where Descripcion <> 'BORRADO.' and " & _
        "(Identificador Like '%' + @Busqueda2 + '%' or Placas like '%' + @Busqueda2 + " & _
        "'%' or Descripcion like '%' + @Busqueda2 + " & _
        "'%') " & _
        "Order by Descripcion"

        Try


            CommandoBV.CommandText = SQLBV

            SQDRBV = CommandoBV.ExecuteReader()
            SQDRBV.Read()
            ' When Read finds no row, reading the column here raises, which sends control to the
            ' Catch and its not-found alert.
            SQLBV = SQDRBV("NumVehiculo")
            Select Case Request("opcion")
                Case 31
                    Response.Redirect("/centro/vehiculos/listar_solo_vehiculos.aspx?opcion=31&idenvalidar=" & idenvalidar.Value.ToString() & "&NumEmpresa=" & SQDRBV("NumEmpresa").ToString() & "&NumVehiculo=" & SQDRBV("NumVehiculo").ToString())

                Case 34
                    Response.Redirect("/centro/vehiculos/listar_solo_vehiculos.aspx?opcion=34&idenvalidar=" & idenvalidar.Value.ToString() & "&NumEmpresa=" & SQDRBV("NumEmpresa").ToString() & "&NumVehiculo=" & SQDRBV("NumVehiculo").ToString())

                Case 32
                    Response.Redirect("/centro/vehiculos/listar_solo_vehiculos.aspx?opcion=32&idenvalidar=" & idenvalidar.Value.ToString() & "&NumEmpresa=" & SQDRBV("NumEmpresa").ToString() & "&NumVehiculo=" & SQDRBV("NumVehiculo").ToString())

                Case 93
                    Response.Redirect("/centro/vehiculos/listar_solo_vehiculos.aspx?opcion=93&idenvalidar=" & idenvalidar.Value.ToString() & "&NumEmpresa=" & SQDRBV("NumEmpresa").ToString() & "&NumVehiculo=" & SQDRBV("NumVehiculo").ToString())


                Case 33
                    Response.Redirect("/centro/vehiculos/listar_solo_vehiculos.aspx?opcion=33&idenvalidar=" & idenvalidar.Value.ToString() & "&NumEmpresa=" & SQDRBV("NumEmpresa").ToString() & "&NumVehiculo=" & SQDRBV("NumVehiculo").ToString())


            End Select


        Catch

            Mensaje.alert("No se Encontro Ningun Vehiculo")

        Finally
            ' Closes the vehicle search connection whether a row was found or not.
            SQCBV.Close()
        End Try


    End Sub


End Class
