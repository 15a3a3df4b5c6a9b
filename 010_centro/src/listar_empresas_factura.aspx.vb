Option Strict Off
Option Explicit On

Imports System.Data.SqlClient

''' <summary>
''' Lists the companies that can be billed under the billing option passed in the "opcion" request
''' value, and sends the user on to that option's billing page or to the add and edit pages.
''' Page_Load refreshes the session identifier and checks the permission for the option. It then
''' sets the title, the allowed TipoEmpresa list and the button visibility. On first load it builds
''' a parameterized search query, stores it in Session("Sql") and binds it through DoDataBind;
''' paging and searching rebind from Session("Sql") and Session("CBusqueda"). DoDataBind and
''' VerificarSerieElectronica both write folio-mismatch warnings to lblMensaje. Grid commands
''' redirect using the number in the row's first cell.
''' </summary>
Public Class listar_empresas_factura
    Inherits System.Web.UI.Page

#Region " Código generado por el Diseñador de Web Forms "

    'El Diseñador de Web Forms requiere esta llamada.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
    End Sub

    'NOTA: el Diseñador de Web Forms requiere la siguiente declaración del marcador de posición.
    'No se debe eliminar o mover.
    Private Sub Page_Init(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Init
        'CODEGEN: el Diseñador de Web Forms requiere esta llamada de método
        'No la modifique con el editor de código.
        InitializeComponent()
    End Sub

#End Region

    ''' <summary>
    ''' Only the result script and the query binding are limited to first load; the identifier
    ''' refresh and the permission check run on every request, postbacks included, so a suspended or
    ''' denied user is redirected even in the middle of paging or searching.
    ''' </summary>
    Private Sub Page_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'Introducir aquí el código de usuario para inicializar la página
        Dim SCampo As String
        Dim Opcion As Integer
        Dim PermisoEspecial As ClassSelvoto
        Dim NumFacturaE As String

        ' When a billing page returns here with an electronic invoice file name, a script placed
        ' in lblEjecutar opens either a message window or the invoice PDF in the browser.
        If Not Page.IsPostBack Then
            If Request("NombreArchivoFacturaElectronica") <> "" Then
                ' Encoded "%0d" sequences become spaces before the prefix test, so "MENSAJE x%0dy"
                ' is shown as the message text "MENSAJE x y" rather than treated as a file name.
                NumFacturaE = Request("NombreArchivoFacturaElectronica").Trim().Replace("%0d", " ")
                If Left(NumFacturaE, 7) = "MENSAJE" Then
                    lblEjecutar.Text = "<script>window.open('/centro/comunes/mensajes.asp?mensaje1=Mensaje Facturacion Electronica&Mensaje2=" & System.Web.HttpUtility.JavaScriptStringEncode(NumFacturaE) & "','Mensaje','scrollbars=yes,resizable=no,width=350,height=290,left=150,top=150;');</script>"
                Else
                    lblEjecutar.Text = "<script>window.open('/FE-PDF/" + System.Web.HttpUtility.JavaScriptStringEncode(("" & Request("CarpetaEnFE_PDF")).Trim()) + "/" + System.Web.HttpUtility.JavaScriptStringEncode(Request("NombreArchivoFacturaElectronica").Trim()) + "','FacturaElectronica','" + Session("VentanaFE") + "');</script>"
                    ' A non-empty EC value adds a second script after the PDF one, so both windows
                    ' open.
                    If Request("EC") <> "" Then
                        lblEjecutar.Text = lblEjecutar.Text & "<script>window.open('/radecred/comunes/mensajes.asp?mensaje1=Mensaje Facturacion Electronica&Mensaje2=" & System.Web.HttpUtility.JavaScriptStringEncode(Request("EC").Trim()) & "','Mensaje','scrollbars=yes,resizable=no,width=350,height=290,left=150,top=150;');</script>"
                    End If
                End If
            Else
                ' With no file name the label is emptied, so no script is rendered on a plain
                ' first visit.
                lblEjecutar.Text = ""
            End If
        End If

        ' A failure getting either identifier redirects to the error page with code 1100 and the
        ' error description in the query string.
        Try
            Session("CadenaLID") = Identificador.ObtenerCadenaLID(Request.ServerVariables("REMOTE_ADDR"))
            ' The previous session identifier and the posted idenvalidar2 go in, and the result is
            ' kept both in session and in the hidden field that BtnAlta_Click and
            ' DatosEmpresa_DeleteCommand forward in their URLs.
            Session("idenvalidar") = Identificador.ObtenerIdentificador(Application("Conexion"), Session("IDSession"), Session("idenvalidar"), Request("idenvalidar2"), 1)
            idenvalidar.Value = Session("idenvalidar")
        Catch
            Response.Redirect(Application("PaginaError") + "?back=-1&err=1100&error=" + Err.Description)
        End Try

        PermisoEspecial = New ClassSelvoto
        ' Several billing options share one permission code; an opcion value not listed here
        ' leaves Opcion at its default of 0.
        Select Case Request("opcion")
            Case 1 : Opcion = 73  ' Facturacion de Materiales Contado
            Case 2, 7 : Opcion = 75  ' Facturacion de Materiales Deposito
            Case 3, 6, 10 : Opcion = 77  ' Facturacion de Materiales Credito
            Case 4, 5, 8 : Opcion = 79
        End Select

        ' Permiso's result picks the outcome: 0 goes to the error page with database and server
        ' names, -1 means denied, 1 means allowed, and 2 means suspended. Response.Redirect ends
        ' the response, so none of the later code runs after a redirect.
        Select Case PermisoEspecial.Permiso(Application("Conexion"), Session("idenvalidar"), Opcion)
            Case 0
                Response.Redirect(Application("PaginaError") + "?back=-1&err=0&ref=Base Datos: " + Application("BD") + ", Servidor: " + Application("Servidor") + "&error=" + Err.Description)
            ' mensaje1 and mensaje4 are shared and mensaje2 and mensaje3 name the option; option
            ' 10 alone goes to selvoto_operacion.aspx instead of selvoto.asp.
            Case -1
                Session("mensaje1") = "Usuario no tiene Privilegios"
                Session("mensaje4") = ""
                Select Case Request("opcion")
                    Case 1
                        Session("mensaje2") = "Privilegio Denegado: Factura Contado"
                        Session("mensaje3") = "Opcion: Facturacion Contado"
                        Response.Redirect("/centro/selvoto.asp?mensaje=1")
                    Case 2
                        Session("mensaje2") = "Privilegio Denegado: Factura Deposito"
                        Session("mensaje3") = "Opcion: Facturacion Total"
                        Response.Redirect("/centro/selvoto.asp?mensaje=1")
                    Case 3
                        Session("mensaje2") = "Privilegio Denegado: Factura Credito"
                        Session("mensaje3") = "Opcion: Facturacion Total"
                        Response.Redirect("/centro/selvoto.asp?mensaje=1")
                    Case 4
                        Session("mensaje2") = "Privilegio Denegado: Factura Rapida"
                        Session("mensaje3") = "Opcion: Facturacion Contado"
                        Response.Redirect("/centro/selvoto.asp?mensaje=1")
                    Case 5
                        Session("mensaje2") = "Privilegio Denegado: Factura Tickets"
                        Session("mensaje3") = "Opcion: Facturacion Contado"
                        Response.Redirect("/centro/selvoto.asp?mensaje=1")
                    Case 6
                        Session("mensaje2") = "Privilegio Denegado: Factura Credito Tickets"
                        Session("mensaje3") = "Opcion: Facturacion Credito"
                        Response.Redirect("/centro/selvoto.asp?mensaje=1")
                    Case 7
                        Session("mensaje2") = "Privilegio Denegado: Factura Debito"
                        Session("mensaje3") = "Opcion: Facturacion Debito"
                        Response.Redirect("/centro/selvoto.asp?mensaje=1")
                    Case 10
                        Session("mensaje2") = "Privilegio Denegado: Factura Credito + 1%"
                        Session("mensaje3") = "Opcion: Facturacion Credito"
                        Response.Redirect("/centro/selvoto_operacion.aspx?mensaje=1")
                End Select
            ' SCampo holds the comma-separated TipoEmpresa values placed directly into the query's
            ' IN clause.
            Case 1
                LUsuario.Text = PermisoEspecial.SobreNombre

                Select Case Request("opcion")
                    Case 1
                        Titulo.Text = "Selecci&oacute;n de Empresas para Facturacion Contado"
                        SCampo = "0,1,2"
                        BtnAlta.Visible = False
                        Esporadicos.Visible = False
                    Case 2
                        Titulo.Text = "Selecci&oacute;n de Empresas para Facturacion Deposito"
                        SCampo = "1"
                        BtnAlta.Visible = False
                        Esporadicos.Visible = False
                    Case 3
                        Titulo.Text = "Selecci&oacute;n de Empresas para Facturacion Credito"
                        SCampo = "2"
                        BtnAlta.Visible = False
                        Esporadicos.Visible = False
                    Case 4
                        Titulo.Text = "Selecci&oacute;n de Empresas para Facturacion Rapida"
                        SCampo = "0,1,2,3"
                        ' Only options 4 and 5 show BtnAlta and the Esporadicos box. The box is
                        ' checked by default only on first load, so a user's choice survives
                        ' postbacks. The first-load list always includes type 3; BtnBuscar_Click
                        ' drops it when the box is unchecked.
                        BtnAlta.Visible = True
                        Esporadicos.Visible = True
                        If Not Page.IsPostBack Then Esporadicos.Checked = True
                    Case 5
                        Titulo.Text = "Selecci&oacute;n de Empresas para Facturacion Tickets"
                        SCampo = "0,1,2,3"
                        BtnAlta.Visible = True
                        Esporadicos.Visible = True
                        If Not Page.IsPostBack Then Esporadicos.Checked = True
                    Case 6
                        Titulo.Text = "Selecci&oacute;n de Empresas para Facturacion Credito Tickets"
                        SCampo = "2"
                        BtnAlta.Visible = False
                        Esporadicos.Visible = False
                    Case 7
                        Titulo.Text = "Selecci&oacute;n de Empresas para Facturacion Debito PrePagada"
                        SCampo = "1"
                        BtnAlta.Visible = False
                        Esporadicos.Visible = False
                    Case 10
                        Titulo.Text = "Selecci&oacute;n de Empresas para Facturacion Credito + 1%"
                        SCampo = "2"
                        BtnAlta.Visible = False
                        Esporadicos.Visible = False
                End Select
            Case 2 ' Usuario Suspendido
                Session("mensaje1") = "Usuario Suspendido"
                Session("mensaje2") = "Pongase en Contacto con"
                Session("mensaje3") = "el Administrador del Sistema"
                Response.Redirect("/centro/selvoto.asp?mensaje=1")
        End Select

        If Not Page.IsPostBack Then
            Dim SqlSentence As String

            ' The query keeps companies whose type is in SCampo, with NumEmpresa above 0 and
            ' RazonSocial not 'BORRADO.'. The search text must appear anywhere in RazonSocial,
            ' Siglas or RFC, and an empty @Busqueda gives '%%', which matches every row. Direccion
            ' is cut to 12 characters and TipoEmpresa is replaced by the first two characters of
            ' its description.
            SqlSentence = "Set DateFormat dmy " & _
                          "Select NumEmpresa, Siglas, RazonSocial, RFC, Direccion=Left(Direccion,12), EstadoOper, " & _
                                 "TipoEmpresa=(Select left(Descripcion,2) From TTipoEmpresa Where TipoEmpresa = TEmpresas.TipoEmpresa) " & _
                          "From TEmpresas " & _
                          "Where TipoEmpresa in (" & SCampo & ") and " & _
                                "NumEmpresa > 0 and " & _
                                "RazonSocial <> 'BORRADO.' and " & _
                                "(RazonSocial Like '%' + @Busqueda + '%' or Siglas Like '%' + @Busqueda + '%' or RFC Like '%' + @Busqueda + '%') " & _
                          "Order By RazonSocial"

            ' Stored so the paging handler can rebind the same query without working out SCampo
            ' again.
            Session("Sql") = SqlSentence
            DoDataBind(SqlSentence)

            ' Shows the previous search text again; DoDataBind reads the same session value for
            ' @Busqueda, so the box and the listed rows agree.
            If Session("CBusqueda") <> "" Then CBusqueda.Text = Session("CBusqueda")
            ' Each key press calls the page's client function submitbuscar with the search
            ' button's id.
            CBusqueda.Attributes.Add("onkeypress", "javascript: submitbuscar('BtnBuscar');")

            VerificarSerieElectronica()
        End If
    End Sub


    ''' <summary>
    ''' Reads the row for Session("NumSerie1") flagged SerieElectronica = 1. It compares the series
    ''' counter NumFacturaSerie with the next electronic folio, which is MAX(NumFacturaE)+1 for the
    ''' same series, or 1 when there is none. Example: counter 120 and highest folio 118 give 119 ≠
    ''' 120, so the warning shows "RefID:&lt;Descripcion&gt;120 Folio
    ''' Electronico:&lt;SerieBF&gt;119". Because it runs after DoDataBind, it replaces that method's
    ''' lblMensaje text.
    ''' </summary>
    Protected Sub VerificarSerieElectronica()
        Dim conn As SqlConnection = Nothing
        Dim Cmd As New SqlCommand
        Dim reader As SqlDataReader = Nothing
        Dim CadenaEstado As String = ""
        Dim ConexionActual As String

        ConexionActual = Application("Conexion")
        Try
            conn = New System.Data.SqlClient.SqlConnection(ConexionActual)
            conn.Open()
            Cmd.Connection = conn
        Catch
            ' Line breaks are removed from the error text before it goes into the redirect URL.
            Response.Redirect(Application("PaginaError") + "?back=-1&err=0&ref=Base Datos: " + Application("BD") + ", Servidor: " + Application("Servidor") + "&error=" + Codificar.QuitarCambioDeLinea(Err.Description, ""))
        End Try

        Try
            ' T-SQL STR right-justifies numbers in 10 characters, so the LTrim/RTrim pairs are
            ' what make FacturaE and Factura read as series text directly followed by the number.
            CadenaEstado = "Select FacturaE = LTrim(RTrim(SerieBF)) + LTrim(RTrim(str(isnull((Select MAX(NumFacturaE) From TFoliosFacturasElectronicas Where SerieE = LTRIM(RTRIM(TSeriesFact.SerieBF))), 0) + 1))), " & _
                           "NumFacturaE = isnull((Select MAX(NumFacturaE) From TFoliosFacturasElectronicas Where SerieE = LTRIM(RTRIM(TSeriesFact.SerieBF))), 0) + 1, " & _
                           "Factura = LTrim(RTrim(Descripcion)) + LTrim(RTrim(Str(NumFacturaSerie))), NumFactura = NumFacturaSerie From TSeriesFact Where SerieElectronica = 1 and NumSerie = " & Session("NumSerie1").ToString()
            Cmd.CommandText = CadenaEstado
            reader = Cmd.ExecuteReader()
            If reader.Read Then
                If reader("NumFactura") <> reader("NumFacturaE") Then
                    lblMensaje.Text = "Esta Facturando Electronicamente y el RefID es diferente a el Folio Electronico.<br>" & _
                        "Verifique que se este Ejecutando el Programa de Facturacion Electronica en el Servidor<br>" & _
                        "Si este en Ejecucion, le Recomendamos Sincronizarlo en el Programa de Facturacion Electronica<br>" & _
                        "RefID:" + reader("Factura") + " Folio Electronico:" + reader("FacturaE")
                Else
                    lblMensaje.Text = ""
                End If
            Else
                ' No matching series row means electronic billing is not active for this series,
                ' so there is nothing to warn about.
                lblMensaje.Text = ""
            End If
        Catch ex As Exception
        Finally
            ' The connection is closed whether or not the query succeeded; a query error leaves
            ' lblMensaje unchanged.
            conn.Close()
            conn = Nothing
        End Try
    End Sub


    ''' <summary>
    ''' Works in two phases on one connection: it first runs FE_CargarIgualarFoliosConRefID and
    ''' reports folio mismatches, then fills and binds the grid with the given SQL. The caller sets
    ''' CurrentPageIndex beforehand to choose which page is shown.
    ''' </summary>
    Protected Sub DoDataBind(ByVal Sql As String)
        Dim ConexionActual As String
        Dim conn As SqlConnection
        Dim cmd As New SqlCommand
        Dim da As SqlDataAdapter
        Dim ds As DataSet
        Dim i As Integer


        ConexionActual = Application("Conexion")
        Dim reader As SqlDataReader = Nothing
        Try
            conn = New System.Data.SqlClient.SqlConnection(ConexionActual)
            conn.Open()

            cmd.Connection = conn
        Catch
            Response.Redirect(Application("PaginaError") + "?back=-1&err=0&ref=Base Datos: " + Application("BD") + ", Servidor: " + Application("Servidor") + "&error=" + Err.Description)
        End Try

        ' Cleared first so the message lists only the mismatches found by this call.
        lblMensaje.Text = ""
        Try
            cmd.CommandText = "EXEC FE_CargarIgualarFoliosConRefID "
            reader = cmd.ExecuteReader()

            While reader.Read
                ' Each row where the electronic folio differs from the RefID number hides grid
                ' column 7 and appends one line to the message; nothing in this page sets that
                ' column visible again.
                If reader("NumFacturaE") <> reader("NumFactura") Then
                    DatosEmpresa.Columns(7).Visible = False
                    lblMensaje.Text = lblMensaje.Text + "Los Folios estan diferentes, Folio: " + reader("FacturaE") + " RefID:" + reader("RefID") + "<br>"
                End If
            End While
        Catch oex As Exception
        Finally
            ' The reader has to be closed before the adapter runs its command, because a
            ' SqlConnection without multiple active result sets allows only one open reader.
            reader.Close()
        End Try

        Try
            da = New System.Data.SqlClient.SqlDataAdapter(Sql, conn)
            ' "" & turns a missing session value into an empty string, which lists all allowed
            ' companies.
            da.SelectCommand.Parameters.AddWithValue("@Busqueda", "" & Session("CBusqueda"))

            ds = New DataSet()

            da.Fill(ds, "TEmpresas")

            DatosEmpresa.DataSource = ds.Tables("TEmpresas").DefaultView
            DatosEmpresa.DataBind()


            ' DataGrid Items holds only the rows of the current page, so only those are colored. A
            ' cell 1 text of "0" gives red background with white text, "2" gives white background
            ' with red text, and any other value keeps the default style.
            For i = 0 To DatosEmpresa.Items.Count - 1
                If DatosEmpresa.Items(i).Cells(1).Text = "0" Then
                    DatosEmpresa.Items(i).BackColor = System.Drawing.Color.Red
                    DatosEmpresa.Items(i).ForeColor = System.Drawing.Color.White
                ElseIf DatosEmpresa.Items(i).Cells(1).Text = "2" Then
                    DatosEmpresa.Items(i).BackColor = System.Drawing.Color.White
                    DatosEmpresa.Items(i).ForeColor = System.Drawing.Color.Red
                End If
            Next
        Catch
            ' The error redirect uses back=-2 and carries the failing SQL text in the URL.
            Response.Redirect(Application("PaginaError") + "?back=-2&err=-1&error=" + Err.Description + "&sql=" + Sql)
        Finally
            conn.Close()
        End Try

    End Sub
    Private Sub DatosEmpresa_PageIndexChanged(ByVal source As Object, ByVal e As System.Web.UI.WebControls.DataGridPageChangedEventArgs) Handles DatosEmpresa.PageIndexChanged
        DatosEmpresa.CurrentPageIndex = e.NewPageIndex
        ' The new page comes from the stored query plus Session("CBusqueda"), not from the text
        ' currently in the search box.
        DoDataBind(Session("Sql"))
    End Sub

    ''' <summary>
    ''' Rebuilds the query from the current search text. It uses the same option-to-type mapping as
    ''' Page_Load, except that for options 4, 5 and 8 type 3 is included only while Esporadicos is
    ''' checked. For example, option 5 unchecked gives "0, 1, 2". The query text is a copy of the
    ''' one in Page_Load, so a change to one must be made in both.
    ''' </summary>
    Private Sub BtnBuscar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnBuscar.Click
        Dim SCampo As String
        Dim SqlSentence As String

        Session("CBusqueda") = CBusqueda.Text

        Select Case Request("opcion")
            Case 1
                SCampo = "0,1,2"
            Case 2, 7
                SCampo = "1"
            Case 3, 6, 10
                SCampo = "2"
            Case 4, 5, 8 'Rapida y Tickets
                If Esporadicos.Checked Then
                    SCampo = "0, 1, 2, 3"
                Else
                    SCampo = "0, 1, 2"
                End If
        End Select

        SqlSentence = "Set DateFormat dmy " & _
                          "Select NumEmpresa, Siglas, RazonSocial, RFC, Direccion=Left(Direccion,12), EstadoOper, " & _
                                 "TipoEmpresa=(Select left(Descripcion,2) From TTipoEmpresa Where TipoEmpresa = TEmpresas.TipoEmpresa) " & _
                          "From TEmpresas " & _
                          "Where TipoEmpresa in (" & SCampo & ") and " & _
                                "NumEmpresa > 0 and " & _
                                "RazonSocial <> 'BORRADO.' and " & _
                                "(RazonSocial Like '%' + @Busqueda + '%' or Siglas Like '%' + @Busqueda + '%' or RFC Like '%' + @Busqueda + '%') " & _
                          "Order By RazonSocial"

        Session("Sql") = SqlSentence

        ' Back to the first page, since the new result may have fewer pages than the current
        ' index.
        DatosEmpresa.CurrentPageIndex = 0
        DoDataBind(SqlSentence)
    End Sub

    Private Sub DatosEmpresa_EditCommand(ByVal source As Object, ByVal e As System.Web.UI.WebControls.DataGridCommandEventArgs) Handles DatosEmpresa.EditCommand
        ' The comparison is between strings, so "12" > "0" passes, while an empty cell or text
        ' starting with "-" is ignored.
        If e.Item.Cells(0).Text > "0" Then
            ' Each option opens its own billing page with the option and company number; options 5
            ' and 8 have no case here, so for them the command does nothing.
            Select Case Request("opcion")
                Case 1
                    Response.Redirect("/centro/facturacion/factura_contado/factura_contado.aspx?opcion=" & Request("opcion") & "&NumEmpresa=" & e.Item.Cells(0).Text)
                Case 2
                    Response.Redirect("/centro/facturacion/factura_deposito/factura_deposito.aspx?opcion=" & Request("opcion") & "&NumEmpresa=" & e.Item.Cells(0).Text)
                Case 3
                    Response.Redirect("/centro/facturacion/factura_credito/factura_credito.aspx?opcion=" & Request("opcion") & "&NumEmpresa=" & e.Item.Cells(0).Text)
                Case 4
                    Response.Redirect("/centro/facturacion/factura_rapida/factura_rapida.aspx?opcion=" & Request("opcion") & "&NumEmpresa=" & e.Item.Cells(0).Text)
                Case 6
                    Response.Redirect("/centro/facturacion/factura_credito/factura_credito_tickets.aspx?opcion=" & Request("opcion") & "&NumEmpresa=" & e.Item.Cells(0).Text)
                Case 7
                    Response.Redirect("/centro/facturacion/factura_deposito/factura_debito.aspx?opcion=" & Request("opcion") & "&NumEmpresa=" & e.Item.Cells(0).Text)
                Case 10
                    Response.Redirect("/centro/facturacion/factura_credito/factura_credito1.aspx?opcion=" & Request("opcion") & "&NumEmpresa=" & e.Item.Cells(0).Text)
            End Select
        End If
    End Sub

    Private Sub BtnAlta_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnAlta.Click
        ' The hidden identifier field is passed on so the add page receives the same validated
        ' session identifier.
        Response.Redirect("/centro/facturacion/alta_empresa_facturacion.aspx?opcion=" & Request("opcion") & "&idenvalidar=" & idenvalidar.Value)
    End Sub

    Private Sub DatosEmpresa_DeleteCommand(ByVal source As Object, ByVal e As System.Web.UI.WebControls.DataGridCommandEventArgs) Handles DatosEmpresa.DeleteCommand
        If e.Item.Cells(0).Text > "0" Then
            ' The grid's delete command opens the company edit page, not a deletion, under the
            ' same first-cell check as the edit command.
            Response.Redirect("/centro/facturacion/ed_empresa_facturacion.aspx?opcion=" & Request("opcion") & "&NumEmpresa=" & e.Item.Cells(0).Text & "&idenvalidar=" & idenvalidar.Value.ToString())
        End If
    End Sub

End Class
