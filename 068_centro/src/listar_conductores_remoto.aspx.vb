Imports System.Web.UI.WebControls
Imports System.Data.SqlClient
Imports BunnyBear

Partial Class listar_conductores_remoto
    Inherits System.Web.UI.Page

    'El Diseñador de Web Forms requiere esta llamada.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()

    End Sub

    Private Sub Page_Init(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Init
        'CODEGEN: El Diseñador de Web Forms requiere esta llamada de método
        'No la modifique con el editor de código.
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Records the return URL, validates the company or department access data sent with the
    ''' request when asked, and stops early if the session lacks a numeric company (or department
    ''' for options 32, 33 and 93). It then sets the title from opcion and binds the driver list on
    ''' first load, or runs the pending status change on postback. Finally it fills the company
    ''' header from TEmpresas.
    ''' </summary>
    Private Sub Page_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Session("Action") keeps this page's URL with the current opcion, so the same mode can be
        ' reopened.
        Session("Action") = "/centro/remoto/conductoresremoto/listar_conductores_remoto.aspx?opcion=" & Request("opcion")
        
        CNumEmpresa.Text = Session("Empresa_Remoto")
        CNumDepto.Text = Session("Depto_Remoto")


        Dim Cmd As SqlCommand
        Dim Conn As SqlConnection
        Dim DR As SqlDataReader
        Dim Sql, Conexion As String

        Dim oRemoto As New Remoto
        'comprobacion de seguridad para acceso a empresa.
        If Request("Bandera") = "1" Then
            ' With Bandera "1", NumEmpresa and RazonSocial are read from the validator after
            ' ValidarEmpresa runs and are copied into the session, replacing any earlier remote
            ' company.
            oRemoto.ValidarEmpresa(Application("Conexion"), Request("CRFC"), Request("CCodAccesoRem"))
            Session("Empresa_Remoto") = oRemoto.NumEmpresa

            Session("RazonSocial") = oRemoto.RazonSocial
        End If

        ' Options 32 (modify), 33 (suspend/activate) and 93 (budget) work per department, so with
        ' Bandera "2" the department code is checked and the result is stored as Depto_Remoto.
        If (Request("opcion") = 32 Or Request("opcion") = 33 Or Request("opcion") = 93) And Request("Bandera") = "2" Then
            Session("Depto_Remoto") = oRemoto.ValidarDepto(Application("Conexion"), Request("CDepto"), Request("CCodAccesoRemDepto"))
        End If
        ' Without a numeric company number the page ends here, leaving the title, list and header
        ' unfilled.
        If Not IsNumeric(Session("Empresa_Remoto")) Then Exit Sub
        CNumEmpresa.Text = Session("Empresa_Remoto")
        CNumDepto.Text = Session("Depto_Remoto")

        
        ' The department-scoped options also need a numeric department; option 34 (consult) lists
        ' the whole company.
        If (Request("opcion") = 32 Or Request("opcion") = 33 Or Request("opcion") = 93) And Not IsNumeric(Session("Depto_Remoto")) Then Exit Sub

        Me.BtnCambiarEmpresa.Visible = False
        Me.LUsuario.Text = "REMOTO"
        ' opcion is compared as a number; a value outside 32, 33, 34 and 93 leaves the title
        ' unchanged.
        Select Case Request("opcion")
            Case 34
                Titulo.Text = "Consulta de Conductores"
            Case 32
                Titulo.Text = "Modificacion de Conductores"
            Case 93
                Titulo.Text = "Presupuesto Disponible de Conductores"
            Case 33
                Titulo.Text = "Suspender/Activar Conductores"
        End Select

        If Not IsPostBack Then
            ' Single quotes are doubled so the saved search text can sit inside the LIKE literals;
            ' an empty search gives '%%', which keeps every row where one of the three columns is
            ' not null.
            Dim Busqueda As String = Replace(CStr(Session("CBusqueda2")), "'", "''")
            ' Rows named 'BORRADO.' are left out, and Depto is a subquery that returns the
            ' department description.
            Sql = ("Select NumConductor, Identificador, EstadoOper, SobreNombre, Nombre, CreditoMax, UnidadDeSaldo, TipoSaldo, Depto=(Select Descripcion From TDeptos Where NumDepto = TConductores.NumDepto) " _
                        & "From TConductores " _
                        & "Where NumEmpresa = " & CNumEmpresa.Text _
                        & " and Nombre <> 'BORRADO.' " _
                        & " and (Identificador like '%" & Busqueda & "%' or SobreNombre like '%" & Busqueda & "%' or Nombre like '%" & Busqueda & "%') ")
            If Request("opcion") = 32 Or Request("opcion") = 33 Or Request("opcion") = 93 Then
                ' Example: opcion 93 with Depto_Remoto 5 appends " and NumDepto = 5" before the
                ' ordering clause.
                Sql = Sql & " and NumDepto = " & Session("Depto_Remoto").ToString

            End If
            Sql = Sql & " Order by Nombre"

            ' Session("Sql") keeps the query so paging and the refresh after a status change
            ' rebind the same list without rebuilding it.
            Session("Sql") = Sql

            ' Pagina=1 in the request restores the page the grid showed last; if the stored index
            ' can't be applied, it resets to 0.
            If Not IsNumeric(Session("IndexDataGridConductores")) Then Session("IndexDataGridConductores") = 0
            Try
                If Request("Pagina") = "1" Then Me.DatosConductor.CurrentPageIndex = Session("IndexDataGridConductores")
            Catch
                Session("IndexDataGridConductores") = 0
            End Try

            DoDataBind(Sql)

            ' Puts the last search back into the search box.
            If Session("CBusqueda2") <> "" Then
                CBusqueda2.Text = Session("CBusqueda2")
            End If
        Else
            ' hid_f is the field named in the confirm prompt from DatosConductor_DeleteCommand;
            ' when it arrives as "1" on postback, CambiaModo runs with the driver and action
            ' stored at that time.
            If Request.Form("hid_f") = "1" Then
                Request.Form("hid_f").Replace("1", "0")

                CambiaModo()
            End If
        End If

        ' The header query runs on every request that passed the company check, postbacks
        ' included.
        Cmd = New SqlCommand
        Conexion = Application("Conexion")

        Try
            Conn = New SqlConnection(Conexion)
            Conn.Open()
            Cmd.Connection = Conn
        Catch
            ' A connection failure redirects to the error page with the database and server names
            ' as reference.
            Response.Redirect(Application("PaginaError") & "?back=-1&err=0&ref=Base Datos: " & Application("BD") & ", Servidor: " & Application("Servidor") & "&error=" & Codificar.QuitarCambioDeLinea(Err.Description, ""))
        End Try
        Try
            Sql = "Select NumEmpresa, RazonSocial, Siglas, RFC From TEmpresas Where NumEmpresa = " & CNumEmpresa.Text
            Cmd.CommandText = Sql
            DR = Cmd.ExecuteReader
            ' If no company row exists, reading the fields throws and the Catch redirects with
            ' error 160.
            DR.Read()
            CRazonSocial.Text = DR.Item("RazonSocial")
            CSiglas.Text = DR.Item("Siglas")
            CRFC.Text = DR.Item("RFC")
        Catch
            If DR IsNot Nothing Then DR.Close()
            Conn.Close()
            Response.Redirect(Application("PaginaError") & "?back=-1&err=160&ref=" & Request("NumEmpresa") & "&error=" & Codificar.QuitarCambioDeLinea(Err.Description, Sql))
        End Try
        DR.Close()
        Conn.Close()

    End Sub

    ''' <summary>
    ''' Fills a DataSet from the given query and binds it to DatosConductor, then formats each bound
    ''' row: credit as currency or liters, "Carga Libre" for TipoSaldo 2, red rows for EstadoOper 0,
    ''' and cell 6 disabled in budget mode for TipoSaldo 2. Errors redirect to the error page, and
    ''' Finally closes the connection.
    ''' </summary>
    Protected Sub DoDataBind(ByVal Sql As String)
        Dim Conexion As String
        Dim Cmd As SqlDataAdapter
        Dim Conn As SqlConnection
        Dim ds As Data.DataSet

        Conexion = Application("Conexion")

        Try
            Conn = New SqlConnection(Conexion)
            Conn.Open()
        Catch
            Response.Redirect(Application("PaginaError") & "?back=-1&err=0&ref=Base Datos: " & Application("BD") & ", Servidor: " & Application("Servidor") & "&error=" & Codificar.QuitarCambioDeLinea(Err.Description, Sql))
        End Try
        Try
            Cmd = New SqlDataAdapter(Sql, Conn)
            ds = New Data.DataSet
            Cmd.Fill(ds, "TConductores")
            Me.DatosConductor.DataSource = ds.Tables("TConductores").DefaultView
            Me.DatosConductor.DataBind()

            Dim r As Integer

            ' Items holds only the rows of the current grid page, so the formatting covers the
            ' displayed rows.
            For r = 0 To Me.DatosConductor.Items.Count - 1
                ' In budget mode (93), drivers with TipoSaldo 2 get cell 6 disabled.
                If Request("Opcion") = 93 And CType(Me.DatosConductor.Items(r).FindControl("LTipoSaldo"), Label).Text = "2" Then
                    Me.DatosConductor.Items(r).Cells(6).Enabled = False
                End If

                ' UnidadDeSaldo "0" means money, so 1500 shows in the regional currency format;
                ' otherwise it shows as a number plus " lt", e.g. "1,500.00 lt" with two regional
                ' decimals.
                If Trim(CType(Me.DatosConductor.Items(r).FindControl("LUnidadDeSaldo"), Label).Text) = "0" Then
                    CType(Me.DatosConductor.Items(r).FindControl("LCreditoMax"), Label).Text = FormatCurrency(CType(Me.DatosConductor.Items(r).FindControl("LCreditoMax"), Label).Text, -1, , , )
                Else
                    CType(Me.DatosConductor.Items(r).FindControl("LCreditoMax"), Label).Text = FormatNumber(CType(Me.DatosConductor.Items(r).FindControl("LCreditoMax"), Label).Text, -1, , , ) & " lt"
                End If

                ' TipoSaldo 2 replaces the formatted amount with a bold "Carga Libre".
                If Trim(CType(Me.DatosConductor.Items(r).FindControl("LTipoSaldo"), Label).Text) = "2" Then
                    CType(Me.DatosConductor.Items(r).FindControl("LCreditoMax"), Label).Text = "Carga Libre"
                    CType(Me.DatosConductor.Items(r).FindControl("LCreditoMax"), Label).Font.Bold = True
                End If

                ' EstadoOper 0 is the state CambiaModo writes on suspend; those rows get a red
                ' background with white text.
                If Trim(CType(Me.DatosConductor.Items(r).FindControl("LEstadoOper"), Label).Text) = "0" Then
                    Me.DatosConductor.Items(r).BackColor = Drawing.Color.Red
                    Me.DatosConductor.Items(r).ForeColor = Drawing.Color.White
                End If

            Next
        Catch
            Response.Redirect(Application("PaginaError") & "?back=-1&err=-1&error=" & Codificar.QuitarCambioDeLinea(Err.Description, Sql))
        Finally
            Conn.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Keeps the new page index in session so a later request with Pagina=1 returns to it, then
    ''' rebinds with the saved query.
    ''' </summary>
    Private Sub DatosConductor_PageIndexChanged(ByVal source As Object, ByVal e As System.Web.UI.WebControls.DataGridPageChangedEventArgs) Handles DatosConductor.PageIndexChanged
        Me.DatosConductor.CurrentPageIndex = e.NewPageIndex
        Session("IndexDataGridConductores") = e.NewPageIndex
        DoDataBind(Session("Sql"))

    End Sub

    ''' <summary>
    ''' The grid's Delete command serves as the row action: options 34, 32 and 93 redirect to their
    ''' detail page with the driver number, while option 33 asks for confirmation instead.
    ''' </summary>
    Private Sub DatosConductor_DeleteCommand(ByVal source As Object, ByVal e As System.Web.UI.WebControls.DataGridCommandEventArgs) Handles DatosConductor.DeleteCommand
        If CType(e.Item.FindControl("LNumConductor"), Label).Text > "0" Then
            Select Case Request("opcion")
                Case 34
                    Response.Redirect("/centro/remoto/conductoresremoto/consulta_conductor_remoto.aspx?NumConductor=" & CType(e.Item.FindControl("LNumConductor"), Label).Text)
                Case 32
                    Response.Redirect("/centro/remoto/conductoresremoto/modifica_conductor_remoto.aspx?NumConductor=" & CType(e.Item.FindControl("LNumConductor"), Label).Text)
                Case 93
                    Response.Redirect("/centro/remoto/conductoresremoto/presupuesto_conductor_remoto.aspx?NumConductor=" & CType(e.Item.FindControl("LNumConductor"), Label).Text)
                Case 33
                    CNumConductor.Text = CType(e.Item.FindControl("LNumConductor"), Label).Text

                    ' EstadoOper 1 leads to a suspend prompt and any other value to an activate
                    ' prompt; the chosen action is kept in session for CambiaModo, which Page_Load
                    ' calls when hid_f comes back as "1".
                    If CType(e.Item.FindControl("LEstadoOper"), Label).Text = 1 Then
                        Session("hdnEstadoOper") = "suspender"
                        Mensaje.confirm("Seguro que quiere Suspender a este Conductor", "hid_f")
                    Else
                        Session("hdnEstadoOper") = "activar"
                        Mensaje.confirm("Seguro que quiere Activar a este Conductor", "hid_f")
                    End If
            End Select
        End If
    End Sub


    Private Sub BtnBuscarConductor_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BtnBuscarConductor.Click
        BuscarConductor()
    End Sub

    ''' <summary>
    ''' Saves the search text, builds the same filtered query as the first load, stores it for
    ''' paging and rebinds from the first page.
    ''' </summary>
    Protected Sub BuscarConductor()
        Session("CBusqueda2") = Me.CBusqueda2.Text
        Dim Busqueda As String = Replace(CStr(Session("CBusqueda2")), "'", "''")
        Dim Sql As String = "Select NumConductor, Identificador, EstadoOper, SobreNombre, Nombre, CreditoMax, UnidadDeSaldo, TipoSaldo, Depto=(Select Descripcion From TDeptos Where NumDepto = TConductores.NumDepto) " _
                    & "From TConductores " _
                    & "Where  Nombre <> 'BORRADO.' and " _
                    & "(Identificador like '%" & Busqueda & "%' or SobreNombre Like '%" & Busqueda & "%' or Nombre Like '%" & Busqueda & "%') and NumEmpresa = " & Me.CNumEmpresa.Text & " "

        If Request("opcion") = 32 Or Request("opcion") = 33 Or Request("opcion") = 93 Then
            Sql = Sql & " and NumDepto = " & Session("Depto_Remoto").ToString
        End If

        Sql = Sql & " Order by Nombre"

        Session("Sql") = Sql
        ' A new search starts at page 0; the session index for the vehicles grid is reset as well.
        Me.DatosConductor.CurrentPageIndex = 0
        Session("IndexDataGridConductores") = 0
        Session("IndexDataGridVehiculos") = 0


        DoDataBind(Sql)
    End Sub
    ''' <summary>
    ''' In one transaction, sets EstadoOper of the driver in CNumConductor to 0 (suspend) or 1
    ''' (activate), limited to the current company, then writes a TBitacora entry with user -1. It
    ''' then commits and rebinds the list.
    ''' </summary>
    Protected Sub CambiaModo()
        Dim Cmd As New SqlCommand

        Dim Conn As SqlConnection
        Dim Conexion As String = Application("Conexion")
        Dim Tran As SqlTransaction
        Dim Sql, sqlBitacora As String
        Try
            Conn = New SqlConnection(Conexion)
            Conn.Open()
            Tran = Conn.BeginTransaction("suspenderConductor")
            Cmd.Connection = Conn
            Cmd.Transaction = Tran
        Catch
            Response.Redirect(Application("PaginaError") & "?back=-1&err=0&ref=Base Datos: " & Application("BD") & ", Servidor: " & Application("Servidor") & "&error=" & Codificar.QuitarCambioDeLinea(Err.Description, Sql))
        End Try
        Dim numError As Integer
        Dim msg As String

        ' Session("hdnEstadoOper") from DatosConductor_DeleteCommand chooses the statements; 274
        ' or 275 is the error code sent on update failure, and that code plus 2 on commit failure.
        Select Case Session("hdnEstadoOper").ToString()
            Case "suspender"
                Sql = "Update TConductores Set EstadoOper = 0 Where NumConductor = @NumConductor and NumEmpresa = @NumEmpresa"
                sqlBitacora = "Insert Into TBitacora (NumUsuario, NumEmpresa, NumConductor, Descripcion) " _
                & "Values (-1,@NumEmpresa,@NumConductor,'Susp de Conductor')"
                numError = 274
                msg = "Conductor Suspendido"
            Case "activar"
                Sql = "Update TConductores Set EstadoOper = 1 Where NumConductor = @NumConductor and NumEmpresa = @NumEmpresa"
                sqlBitacora = "Insert Into TBitacora (NumUsuario, NumEmpresa, NumConductor, Descripcion) " _
                & "Values (-1,@NumEmpresa,@NumConductor,'Activar de Conductor')"
                numError = 275
                msg = "Conductor Activado"
        End Select
        ' Driver and company numbers are parameters shared by both the update and the log insert.
        Cmd.Parameters.AddWithValue("@NumConductor", Me.CNumConductor.Text)
        Cmd.Parameters.AddWithValue("@NumEmpresa", Me.CNumEmpresa.Text)

        Try

            Cmd.CommandText = Sql
            Cmd.ExecuteNonQuery()
            ' The message is issued before the log insert and the commit run.
            Mensaje.alert(msg)
        Catch
            Tran.Rollback()
            Conn.Close()
            Response.Redirect(Application("PaginaError") & "?back=-1&err=" & numError.ToString & "&ref=" & Me.CNumConductor.Text & "&error=" & Codificar.QuitarCambioDeLinea(Err.Description, Sql))
        End Try
        ' Both statements share Cmd and Tran, so a failed log insert also rolls back the status
        ' update.
        Try
            Cmd.CommandText = sqlBitacora
            Cmd.ExecuteNonQuery()
        Catch
            Tran.Rollback()
            Conn.Close()
            Response.Redirect(Application("PaginaError") & "?back=-1&err=118&ref=Suspender o Activar de Conductor&error=" & Codificar.QuitarCambioDeLinea(Err.Description, sqlBitacora))
        End Try
        ' Finally closes the connection and rebinds with the saved query so the row shows its new
        ' state.
        Try
            Tran.Commit()
        Catch
            Tran.Rollback()
            Response.Redirect(Application("PaginaError") & "?back=-1&err=" & (numError + 2).ToString & "&ref=" & Me.CNumConductor.Text & "&error=" & Codificar.QuitarCambioDeLinea(Err.Description, Sql))
        Finally
            Conn.Close()

            DoDataBind(Session("Sql"))
        End Try
    End Sub

End Class
