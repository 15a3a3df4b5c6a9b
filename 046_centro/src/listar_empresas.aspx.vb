Imports System.Data.SqlClient
Imports System.Web
Imports System.Web.UI
Imports System.Web.UI.WebControls

''' <summary>
''' Lists companies in a paged grid and lets the signed-in user pick one for the action named by the
''' opcion request value: delete, view, edit, suspend/activate, or charge/credit. Page_Load
''' validates the session identifier and checks the user's privilege for that opcion. It then sets
''' the title and the allowed company types, and on first load builds the filter query, stores it in
''' Session("Sql") and binds it through DoDataBind. Paging, searching and both write operations all
''' rebind from that stored query. Choosing a row either redirects to another page or, for delete
''' and suspend/activate, stores the company in CNumEmpresa and CRazonSocial and raises a
''' confirmation tied to the hid_f field. The confirmed postback reaches Page_Load, which runs
''' BajaEmpresa or CambiaModo; each writes its change and a TBitacora row in one transaction.
''' </summary>
Public Class listar_empresas
    Inherits System.Web.UI.Page

    Protected WithEvents Mensaje As Global.BunnyBear.msgBox
    Protected WithEvents idenvalidar As Global.System.Web.UI.HtmlControls.HtmlInputHidden
    Protected WithEvents idenvalidar2 As Global.System.Web.UI.HtmlControls.HtmlInputHidden
    Protected WithEvents ad As Global.System.Web.UI.HtmlControls.HtmlInputHidden
    Protected WithEvents na As Global.System.Web.UI.HtmlControls.HtmlInputHidden
    Protected WithEvents ur As Global.System.Web.UI.HtmlControls.HtmlInputHidden
    Protected WithEvents adaptador As Global.System.Web.UI.HtmlControls.HtmlInputHidden
    Protected WithEvents opcion As Global.System.Web.UI.HtmlControls.HtmlInputHidden
    Protected WithEvents Titulo As Global.System.Web.UI.WebControls.Label
    ''' <summary>
    ''' Holds the key of the row last chosen in DatosEmpresa_EditCommand. BajaEmpresa and CambiaModo
    ''' read it on the confirmation postback to know which company to change.
    ''' </summary>
    Protected WithEvents CNumEmpresa As Global.System.Web.UI.WebControls.TextBox
    Protected WithEvents CRazonSocial As Global.System.Web.UI.WebControls.TextBox
    ''' <summary>
    ''' Filled in Page_Load with the permission check's user number. BajaEmpresa and CambiaModo
    ''' write it as NumUsuario in the TBitacora log row.
    ''' </summary>
    Protected WithEvents CNumUsuario As Global.System.Web.UI.WebControls.TextBox
    ''' <summary>
    ''' Set to "1" after a delete or state change completes. A client-side click on the action cell
    ''' resets it to 0, as wired in DoDataBind.
    ''' </summary>
    Protected WithEvents Avance As Global.System.Web.UI.HtmlControls.HtmlInputHidden
    Protected WithEvents LUsuario As Global.System.Web.UI.WebControls.Label
    Protected WithEvents CBusqueda As Global.System.Web.UI.WebControls.TextBox
    Protected WithEvents VBusqueda As Global.System.Web.UI.WebControls.RegularExpressionValidator
    Protected WithEvents Esporadicos As Global.System.Web.UI.WebControls.CheckBox
    Protected WithEvents BtnBuscar As Global.System.Web.UI.WebControls.Button
    Protected WithEvents BtnAlta As Global.System.Web.UI.WebControls.Button
    ''' <summary>
    ''' Marks which confirmed operation the next postback should run: "B" is set for opcion 11 and
    ''' "O" for opcion 14, and Page_Load checks it together with opcion.
    ''' </summary>
    Protected WithEvents hdnOperacion As Global.System.Web.UI.WebControls.HiddenField
    Protected WithEvents DatosEmpresa As Global.System.Web.UI.WebControls.DataGrid
    Protected WithEvents forma As Global.System.Web.UI.HtmlControls.HtmlForm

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


        Try


            ' Refreshes the session identifier on every request and mirrors it into the
            ' idenvalidar hidden field. The redirect links in DatosEmpresa_EditCommand and
            ' BtnAlta_Click carry it forward from that field.
            Session("CadenaLID") = Identificador.ObtenerCadenaLID(Request.ServerVariables("REMOTE_ADDR"))
            Session("idenvalidar") = Identificador.ObtenerIdentificador(Application("Conexion"), Session("IDSession"), Session("idenvalidar"), Request("idenvalidar2"), 1)

            idenvalidar.Value = Session("idenvalidar")

        Catch

            ' Any failure while obtaining the identifier sends the user to the configured error
            ' page with the error text, so nothing below runs for that request.
            Response.Redirect(Application("PaginaError") + "?back=-1&err=1100&error=" + Err.Description)

        End Try


        Dim Permisos As String

        Dim SelvoTo As New ClassSelvoto
        ' Permiso returns a status code, and each case is handled as follows: 0 goes to the error
        ' page, -1 sets denial messages for the requested opcion, 1 fills the user fields and page
        ' setup, and 2 reports a suspended user. Request("opcion") is a string, compared
        ' numerically against each Case.
        Select Case SelvoTo.Permiso(Application("Conexion"), Session("idenvalidar"), Request("opcion"))
            Case 0
                Response.Redirect(Application("PaginaError") + "?back=-1&err=0&ref=Base Datos: " + Application("BD") + ", Servidor: " + Application("Servidor") + "&error=" + Err.Description)

            Case -1
                Session("mensaje1") = "Usuario no tiene Privilegios"
                Select Case Request("opcion")
                    Case 11
                        Session("mensaje2") = "Privilegio Denegado: Baja Empresa"
                        Session("mensaje3") = "Opcion: Eliminar Empresa"
                        Response.Redirect("/centro/selvoto.asp?mensaje=1")
                    Case 15
                        Session("mensaje2") = "Privilegio Denegado: Consulta Empresa"
                        Session("mensaje3") = "Opcion: Consultar Empresa"
                        Response.Redirect("/centro/selvoto.asp?mensaje=1")
                    Case 12
                        Session("mensaje2") = "Privilegio Denegado: Modificar Empresa"
                        Session("mensaje3") = "Opcion: Editar Empresa"
                        Response.Redirect("/centro/selvoto.asp?mensaje=1")
                    Case 14
                        Session("mensaje2") = "Privilegio Denegado: Suspender/Activar Empresa"
                        Session("mensaje3") = "Opcion: Suspender Empresa"
                        Response.Redirect("/centro/selvoto.asp?mensaje=1")
                    Case 13
                        Session("mensaje2") = "Privilegio Denegado: Abono/Cargo Empresa"
                        Session("mensaje3") = "Opcion: Cargo y Abono a Empresa"
                        Response.Redirect("/centro/selvoto.asp?mensaje=1")
                End Select

            ' Permisos becomes the list of TipoEmpresa values inside the query's IN clause. For
            ' example, opcion 13 gives "1,2", so type 0 companies are not listed for
            ' charge/credit, while the other options give "0,1,2".
            Case 1
                LUsuario.Text = SelvoTo.SobreNombre
                CNumUsuario.Text = CStr(SelvoTo.NumUsuario)

                Select Case Request("opcion")
                    Case 11 'Baja_Empresa
                        Titulo.Text = "Selecci&oacute;n de Empresas para Baja"
                        Permisos = "0,1,2"
                        hdnOperacion.Value = "B"
                    Case 15 'Consulta_Empresa
                        Titulo.Text = "Selecci&oacute;n de Empresas para Consulta"
                        Permisos = "0,1,2"
                    Case 12 'Modifica_Empresa
                        Titulo.Text = "Selecci&oacute;n de Empresas para Modificacion"
                        Permisos = "0,1,2"
                    Case 14 'Estado_Empresa
                        Titulo.Text = "Selecci&oacute;n de Empresas para Susp/Activar"
                        Permisos = "0,1,2"
                        hdnOperacion.Value = "O"
                    Case 13 'Abono_Cargo_Empresa
                        Titulo.Text = "Selecci&oacute;n de Empresas para Cargo/Abono"
                        Permisos = "1,2"
                End Select

            Case 2 'suspendido
                Session("mensaje1") = "Usuario Suspendido"
                Session("mensaje2") = "Pongase en Contacto con"
                Session("mensaje3") = "el Administrador del Sistema"
                Response.Redirect("/centro/selvoto.asp?mensaje=1")
        End Select

        ' Only the first GET builds and binds the list. It reuses the last search text kept in
        ' Session("CBusqueda"), so a search survives leaving and returning to the page in the same
        ' session.
        If Not Page.IsPostBack Then
            Dim Sql As String

            'Carga datos
            Dim Busqueda As String = Replace(CStr(Session("CBusqueda")), "'", "''")

            ' Set DateFormat dmy makes the server read the day-month-year default date literal
            ' correctly. Null last charge/credit dates are replaced by that fixed date, so the
            ' one-month test in DoDataBind can always convert them. The Count subqueries give each
            ' company's vehicle and driver totals for the same test.
            Sql = "Set DateFormat dmy " _
            & "Select NumEmpresa, Siglas, RazonSocial, RFC, Round(Saldo,2) as Saldo, EstadoOper, " _
            & "FechaUltCargo=isnull(FechaUltCargo,'01-01-2003'), FechaUltAbono=isnull(FechaUltAbono,'01-01-2003'), " _
            & "TipoEmpresa=(Select left(Descripcion,2) From TTipoEmpresa Where TipoEmpresa = TEmpresas.TipoEmpresa), " _
            & "NumVehiculos=(Select Count(*) From TVehiculos Where NumEmpresa = TEmpresas.NumEmpresa), " _
            & "NumConductores=(Select Count(*) From TConductores Where NumEmpresa = TEmpresas.NumEmpresa) " _
            & "From TEmpresas " _
            & "Where TipoEmpresa in (" + Permisos + ") and " _
            & "NumEmpresa > 0 and " _
            & "RazonSocial <> 'BORRADO.' and " _
            & "(RazonSocial Like '%" + Busqueda + "%' or Siglas Like '%" + Busqueda + "%' or RFC Like '%" + Busqueda + "%') " _
            & "Order By RazonSocial"


            ' The query is kept in session so paging and the post-operation rebinds show the same
            ' filtered list without rebuilding it.
            Session("Sql") = Sql
            DoDataBind(Sql)

            ' Puts the remembered search back into the box so the visible filter matches the
            ' listed rows.
            If Session("CBusqueda") <> "" Then CBusqueda.Text = Session("CBusqueda")

            ' Wires each keypress in the search box to the client-side submitbuscar function,
            ' passing the search button's id.
            CBusqueda.Attributes.Add("onkeypress", "javascript: submitbuscar('BtnBuscar');")
        ElseIf Request.Form("hid_f") = "1" Then
            Request.Form("hid_f").Replace("1", "0")

            ' A confirmed postback runs a write only when the hidden operation and the opcion
            ' agree. "B" with opcion 11 deletes, and "O" with opcion 14 toggles the state; any
            ' other combination does nothing.
            If hdnOperacion.Value = "B" AndAlso Request("opcion") = "11" Then
                BajaEmpresa()
            ElseIf hdnOperacion.Value = "O" AndAlso Request("opcion") = "14" Then
                CambiaModo()
            End If

        End If


        If Avance.Value = "1" Then
        End If

    End Sub


    ''' <summary>
    ''' Runs the given query into a DataSet table, binds it to DatosEmpresa, then styles and
    ''' restricts each displayed row. A failed open or query goes to the error page, and the
    ''' connection is closed in Finally.
    ''' </summary>
    Protected Sub DoDataBind(ByVal Sql As String)

        Dim MyConnection As SqlConnection
        Dim DBCommand As SqlDataAdapter
        Dim CNomina As String = Application("Conexion")

        Try
            MyConnection = New SqlConnection(CNomina)
            MyConnection.Open()
        Catch
            Response.Redirect(Application("PaginaError") + "?back=-1&err=0&ref=Base Datos: " + Application("BD") + ", Servidor: " + Application("Servidor") + "&error=" + Err.Description)
        End Try

        Try


            DBCommand = New SqlDataAdapter(Sql, MyConnection)

            Dim DBDataSet As New DataSet()
            DBCommand.Fill(DBDataSet, "TEmpresas")

            DatosEmpresa.DataSource = DBDataSet.Tables("TEmpresas").DefaultView
            DatosEmpresa.DataBind()

            'Colorear Renglones
            Dim i As Integer
            ' DataGrid.Items holds only the rows rendered on the current page, so the styling and
            ' restrictions apply to that page. A second-cell value of "0" shows a row in red with
            ' white text, and "2" shows red text on white.
            For i = 0 To DatosEmpresa.Items.Count - 1

                If DatosEmpresa.Items(i).Cells(1).Text = "0" Then
                    DatosEmpresa.Items(i).BackColor = Drawing.Color.Red
                    DatosEmpresa.Items(i).ForeColor = Drawing.Color.White
                ElseIf DatosEmpresa.Items(i).Cells(1).Text = "2" Then
                    DatosEmpresa.Items(i).BackColor = Drawing.Color.White
                    DatosEmpresa.Items(i).ForeColor = Drawing.Color.Red
                End If

                ' For deletion (opcion 11), a row's action cell is disabled unless the company is
                ' empty and idle. That means no vehicles (cell 9), no drivers (cell 10), a balance
                ' shown exactly as "$0.00" (cell 6), and neither the last charge nor the last
                ' credit date (cells 11 and 12) inside the past month. For example, a company with
                ' 2 vehicles cannot be selected for deletion.
                If Request("opcion") = 11 And _
                (CInt(DatosEmpresa.Items(i).Cells(9).Text) > 0 _
                Or CInt(DatosEmpresa.Items(i).Cells(10).Text) > 0 _
                Or DatosEmpresa.Items(i).Cells(6).Text <> "$0.00" _
                Or CDate(DatosEmpresa.Items(i).Cells(11).Text) > DateAdd(DateInterval.Month, -1, Now) _
                Or CDate(DatosEmpresa.Items(i).Cells(12).Text) > DateAdd(DateInterval.Month, -1, Now)) _
                Then
                    DatosEmpresa.Items(i).Cells(8).Enabled = False
                End If

                If Request("opcion") = 11 Or Request("opcion") = 14 Then
                    ' For delete and suspend/activate, clicking the action cell resets Avance to 0
                    ' on the client before the confirmation round trip.
                    DatosEmpresa.Items(i).Cells(8).Attributes("onclick") = "document.forma.Avance.value=0"
                End If

            Next

        Catch
            Response.Redirect(Application("PaginaError") + "?back=-2&err=-1&error=" + Err.Description + "&sql=" + Sql)
        Finally
            MyConnection.Close()
        End Try

    End Sub

    Private Sub DatosEmpresa_PageIndexChanged(ByVal source As Object, ByVal e As System.Web.UI.WebControls.DataGridPageChangedEventArgs) Handles DatosEmpresa.PageIndexChanged
        ' Moves to the requested page and rebinds from the stored query, so the current search
        ' filter is kept across pages.
        DatosEmpresa.CurrentPageIndex = e.NewPageIndex
        DoDataBind(Session("Sql"))
    End Sub

    Private Sub BtnBuscar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnBuscar.Click
        Call BuscarEmpresas()
    End Sub

    ''' <summary>
    ''' Rebuilds the list query from the search box, stores both the text and the query in session,
    ''' and rebinds from the first page.
    ''' </summary>
    Protected Sub BuscarEmpresas()

        Dim Permisos As String = "0, 1, 2"
        Dim Sql As String

        'Carga datos
        Session("CBusqueda") = CBusqueda.Text

        ' Company types: opcion 13 always uses "1,2". Other options add type 3 when Esporadicos is
        ' checked, giving "0, 1, 2, 3", and otherwise use "0, 1, 2".
        If Request("opcion") <> "13" Then
            If Esporadicos.Checked Then
                Permisos = "0, 1, 2, 3"
            End If
        Else
            Permisos = "1,2"
        End If

        ' Doubles each single quote so the text stays inside the quoted LIKE literal. For example,
        ' O'Hara becomes O''Hara and still matches the name containing O'Hara.
        Dim Busqueda As String = Replace(CStr(Session("CBusqueda")), "'", "''")

        Sql = "Set DateFormat dmy " _
        & "Select NumEmpresa, Siglas, RazonSocial, RFC, Round(Saldo,2) as Saldo, EstadoOper, " _
        & "FechaUltCargo=isnull(FechaUltCargo,'01-01-2003'), FechaUltAbono=isnull(FechaUltAbono,'01-01-2003'), " _
        & "TipoEmpresa=(Select left(Descripcion,2) From TTipoEmpresa Where TipoEmpresa = TEmpresas.TipoEmpresa), " _
        & "NumVehiculos=(Select Count(*) From TVehiculos Where NumEmpresa = TEmpresas.NumEmpresa), " _
        & "NumConductores=(Select Count(*) From TConductores Where NumEmpresa = TEmpresas.NumEmpresa) " _
        & "From TEmpresas " _
        & "Where TipoEmpresa in (" + Permisos + ") and " _
        & "NumEmpresa > 0 and " _
        & "RazonSocial <> 'BORRADO.' and " _
        & "(RazonSocial Like '%" + Busqueda + "%' or Siglas Like '%" + Busqueda + "%' or RFC Like '%" + Busqueda + "%') " _
        & "Order By RazonSocial"


        Session("Sql") = Sql
        ' Resets the page index so a smaller new result set is not shown at a page number it no
        ' longer has.
        DatosEmpresa.CurrentPageIndex = 0
        DoDataBind(Sql)

    End Sub

    Private Sub DatosEmpresa_EditCommand(ByVal source As Object, ByVal e As System.Web.UI.WebControls.DataGridCommandEventArgs) Handles DatosEmpresa.EditCommand

        ' Copies the chosen key and name into the text boxes before any confirmation. These text
        ' boxes are the only way the company reaches BajaEmpresa or CambiaModo on the next
        ' postback.
        If e.Item.Cells(0).Text > "0" Then
            CNumEmpresa.Text = e.Item.Cells(0).Text
            CRazonSocial.Text = e.Item.Cells(3).Text
            Select Case Request("opcion")
                Case 11 'Baja_Empresa
                    Mensaje.confirm("La eliminación de este registro, incluye eliminar todos los movimientos que dependen de él. Esta seguro que desea eliminarlo ?", "hid_f")
                Case 15 'Consulta_Empresa
                    Response.Redirect("/centro/empresas/consulta_empresa.aspx?NumEmpresa=" & e.Item.Cells(0).Text & "&idenvalidar=" & idenvalidar.Value.ToString)
                Case 12 'Modifica_Empresa
                    Response.Redirect("/centro/empresas/modifica_empresa.aspx?NumEmpresa=" & e.Item.Cells(0).Text & "&idenvalidar=" & idenvalidar.Value.ToString)
                Case 14 'Estado_Empresa
                    ' A second-cell state of 1 is suspended, and any other value is activated.
                    ' Session("hdnEstadoOper") carries that choice to CambiaModo, which picks the
                    ' matching UPDATE.
                    If e.Item.Cells(1).Text = 1 Then
                        Session("hdnEstadoOper") = "suspender"
                        Mensaje.confirm("Seguro que quiere Suspender a " + Trim(e.Item.Cells(3).Text), "hid_f")
                    Else
                        Session("hdnEstadoOper") = "activar"
                        Mensaje.confirm("Seguro que quiere Activar a " + Trim(e.Item.Cells(3).Text), "hid_f")
                    End If

                Case 13 'Abono_Cargo_Empresa
                    Response.Redirect("/centro/empresas/abono_cargo_empresa.aspx?NumEmpresa=" & e.Item.Cells(0).Text & "&idenvalidar=" & idenvalidar.Value.ToString)
            End Select
        End If
    End Sub

    ''' <summary>
    ''' The grid's delete command does not delete; it opens the company report page for the selected
    ''' key.
    ''' </summary>
    Private Sub DatosEmpresa_DeleteCommand(ByVal source As Object, ByVal e As System.Web.UI.WebControls.DataGridCommandEventArgs) Handles DatosEmpresa.DeleteCommand
        If e.Item.Cells(0).Text > "0" Then
            Response.Redirect("/centro/reportes/repempresas/reportes_empresa.aspx?RM=1&NumEmpresa=" + e.Item.Cells(0).Text)
        End If
    End Sub

    ''' <summary>
    ''' Deletes the company in CNumEmpresa and logs it, all inside one named transaction. It reads
    ''' the name, deletes the row, inserts the TBitacora entry, then commits and rebinds the list.
    ''' Each failed step rolls back and redirects to the error page.
    ''' </summary>
    Protected Sub BajaEmpresa()
        Dim MyConnection As SqlConnection
        Dim DBCommand As New SqlCommand()
        Dim DBTransaction As SqlTransaction
        Dim Sql As String
        Dim NombreEmpresa As String
        Dim Siglas As String
        Dim RFC As String
        Dim DBReader As SqlDataReader
        Dim CNomina As String = Application("Conexion")

        Try
            MyConnection = New SqlConnection(CNomina)

            MyConnection.Open()
            DBTransaction = MyConnection.BeginTransaction("BajaEmpresa")

            DBCommand.Connection = MyConnection
            DBCommand.Transaction = DBTransaction
        Catch
            Response.Redirect(Application("PaginaError") + "?back=-1&err=0&ref=Base Datos: " + Application("BD") + ", Servidor: " + Application("Servidor") + "&error=" + Err.Description)
        End Try


        Try
            Sql = "Select RazonSocial, Siglas, RFC From TEmpresas " _
            & "Where NumEmpresa = @NumEmpresa"

            DBCommand.CommandText = Sql
            ' This @NumEmpresa parameter stays on the shared command, so the later DELETE and
            ' INSERT reuse it without adding it again.
            DBCommand.Parameters.AddWithValue("@NumEmpresa", CNumEmpresa.Text.ToString)
            DBReader = DBCommand.ExecuteReader()
            DBReader.Read()
            ' The name is read before the DELETE because the log description needs it once the row
            ' is gone.
            NombreEmpresa = DBReader("RazonSocial")
            Siglas = DBReader("Siglas")
            RFC = DBReader("RFC")
            DBReader.Close()

        Catch
            DBTransaction.Rollback()
            Response.Redirect(Application("PaginaError") + "?err=160&ref=" + CNumEmpresa.Text.ToString)

        End Try

        Try
            Sql = "Delete From TEmpresas Where NumEmpresa = @NumEmpresa"
            DBCommand.CommandText = Sql
            DBCommand.ExecuteNonQuery()

        Catch
            DBTransaction.Rollback()
            Response.Redirect(Application("PaginaError") + "?back=-2&err=200&ref=" + CNumEmpresa.Text.ToString)
        End Try

        Try
            Sql = "Insert Into TBitacora (NumUsuario, NumEmpresa, Descripcion) " _
            & "Values (@NumUsuario, @NumEmpresa, @Descripcion)"

            DBCommand.CommandText = Sql
            DBCommand.Parameters.AddWithValue("@NumUsuario", CNumUsuario.Text)
            ' The name is cut to 43 characters, so with the 17-character prefix the description is
            ' at most 60 characters.
            DBCommand.Parameters.AddWithValue("@Descripcion", "Baja de Empresa: " & Left(NombreEmpresa, 43))
            DBCommand.ExecuteNonQuery()

        Catch
            DBTransaction.Rollback()
            Response.Redirect(Application("PaginaError") + "?back=-2&err=118&ref=Baja de Empresa: " + NombreEmpresa + "&error=" + Err.Description + "&sql" + Sql)

        End Try

        Try
            DBTransaction.Commit()
        Catch
            DBTransaction.Rollback()
            Response.Redirect(Application("PaginaError") + "?back=-2&err=220&ref=" + CNumEmpresa.Text.ToString + "&error=" + Err.Description + "&sql=" + Sql)
        Finally
            MyConnection.Close()
        End Try

        ' Rebinds from the stored query so the deleted company leaves the list. Avance is then set
        ' to "1" to mark completion.
        DoDataBind(Session("Sql"))
        Avance.Value = "1"

    End Sub

    ''' <summary>
    ''' Sets EstadoOper to 0 (suspend) or 1 (activate) for the company in CNumEmpresa and logs it,
    ''' all in one transaction. Both statements share one command whose parameters are added up
    ''' front.
    ''' </summary>
    Protected Sub CambiaModo()

        Dim MyConnection As SqlConnection
        Dim DBCommand As New SqlCommand()
        Dim Error_number As Integer
        Dim Sql, SqlB As String
        Dim DBTransaction As SqlTransaction
        Dim CNomina As String = Application("Conexion")
        Dim Msgnumber As String

        Try
            MyConnection = New SqlConnection(CNomina)
            MyConnection.Open()
            DBTransaction = MyConnection.BeginTransaction()
            DBCommand.Connection = MyConnection
            DBCommand.Transaction = DBTransaction
        Catch
            Response.Redirect(Application("PaginaError") + "?back=-1&err=0&ref=Base Datos: " + Application("BD") + ", Servidor: " + Application("Servidor") + "&error=" + Err.Description)
        End Try

        DBCommand.Parameters.AddWithValue("@NumEmpresa", CNumEmpresa.Text)
        DBCommand.Parameters.AddWithValue("@NumUsuario", CNumUsuario.Text)

        ' The choice saved in DatosEmpresa_EditCommand selects the UPDATE, the log text, the error
        ' number (270 or 271) and the alert text. The 17-character prefix plus a 43-character name
        ' keeps the description at most 60 characters.
        Select Case Session("hdnEstadoOper").ToString
            Case "suspender"

                Sql = "Update TEmpresas Set EstadoOper = 0 Where NumEmpresa = @NumEmpresa"
                SqlB = "Insert Into TBitacora (NumUsuario, NumEmpresa, Descripcion) " _
                & "Values (@NumUsuario, @NumEmpresa, @Descripcion)"
                DBCommand.Parameters.AddWithValue("@Descripcion", "Susp de Empresa: " & Left(CRazonSocial.Text, 43))
                Error_number = 270
                Msgnumber = "Empresa Suspendida"
            Case "activar"

                Sql = "Update TEmpresas Set EstadoOper = 1 Where NumEmpresa = @NumEmpresa"
                SqlB = "Insert Into TBitacora (NumUsuario, NumEmpresa, Descripcion) " _
                & "Values (@NumUsuario, @NumEmpresa, @Descripcion)"
                DBCommand.Parameters.AddWithValue("@Descripcion", "Activar Empresa: " & Left(CRazonSocial.Text, 43))
                Error_number = 271
                Msgnumber = "Empresa Activada"
        End Select


        Try
            DBCommand.CommandText = Sql
            DBCommand.ExecuteNonQuery()
            ' The alert is registered as soon as the UPDATE succeeds, before the log insert and
            ' the commit.
            Mensaje.alert(Msgnumber)
        Catch
            DBTransaction.Rollback()
            Response.Redirect(Application("PaginaError") + "?back=-1&err=" + Error_number.ToString + "&ref=" + CNumEmpresa.Text + "&error=" + Err.Description + "&sql=" + Sql)
        End Try


        Try
            DBCommand.CommandText = SqlB
            DBCommand.ExecuteNonQuery()
        Catch
            DBTransaction.Rollback()
            Response.Redirect(Application("PaginaError") + "?back=-1&err=118&ref=Suspender o Activar de Empresa: " + CRazonSocial.Text + "&error=" + Err.Description + "&sql=" + SqlB)
        End Try


        Try
            DBTransaction.Commit()
        Catch
            DBTransaction.Rollback()
            ' A commit failure reports the operation's error number plus 2. For example, 270
            ' becomes 272 for suspension and 271 becomes 273 for activation.
            Response.Redirect(Application("PaginaError") + "?back=-1&err=" + (Error_number + 2).ToString + "&ref=" + CNumEmpresa.Text + "&error=" + Err.Description + "&sql=" + Sql)

        Finally
            MyConnection.Close()
            ' Rebinding in Finally refreshes the list from the stored query whether or not the
            ' commit succeeded.
            DoDataBind(Session("sql"))
        End Try

        Avance.Value = "1"

    End Sub

    Private Sub BtnAlta_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnAlta.Click
        ' Creating a company happens on its own page, which receives the current identifier in the
        ' query string.
        Response.Redirect("/centro/empresas/alta_empresa.aspx?idenvalidar=" + idenvalidar.Value)
    End Sub
End Class
