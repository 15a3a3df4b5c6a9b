' Shows the TCuentasContables accounting accounts in the DatosCuentas DataGrid and lets the user
' page through them, edit one row, cancel or save it, writing a TBitacora entry after each save.
' Page_Load runs on every request: it refreshes session identifiers, checks permission 91, and
' fills the user and collection-centre labels for the current workstation. The grid is bound only
' on the first request. Every grid handler changes CurrentPageIndex or EditItemIndex and then
' calls DoDataBind, which opens its own connection and reloads the whole table. The update handler
' depends on CNumUsuario, which Page_Load fills beforehand on the same postback.
Imports System.Data.SqlClient
Imports System.Web.UI.WebControls
Public Class cuentas_contables : Inherits System.Web.UI.Page

    Private Sub Page_Init(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Init
        'CODEGEN: El Diseñador de Web Forms requiere esta llamada de método
        'No la modifique con el editor de código.
        InitializeComponent()
    End Sub

#Region " C o d i g o    G e n e r a d o   p o r    e l    D i s e ñ a d o r   W e b   F o r m s "

    'El Diseñador de Web Forms requiere esta llamada.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()

    End Sub

#End Region


    Private Sub Page_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim XCon2 As SqlConnection
        Try
            Session("CadenaLID") = Identificador.ObtenerCadenaLID(Request.ServerVariables("REMOTE_ADDR"))
            ' The returned value overwrites Session("idenvalidar") and is copied into the
            ' idenvalidar control, and the permission check below reads that session value.
            Session("idenvalidar") = Identificador.ObtenerIdentificador(Application("Conexion"), Session("IDSession"), Session("idenvalidar"), Request("idenvalidar2"), 1)
            idenvalidar.Value = Session("idenvalidar")
        Catch
            Response.Redirect(Application("PaginaError") & "?back=-1&err=1100&error=" & Err.Description)
        End Try

        Try
            ' Session("adaptador") holds the session ID, which the centre lookup below uses as the
            ' workstation @Identificador.
            Session("adaptador") = Session("IDSession")
            adaptador.Value = Session("adaptador")
        Catch
            Response.Redirect(Application("PaginaError") & "?back=-1&err=1100&error=" & Err.Description)
        End Try

        ' PERMISOS DEL USUARIO ACTUAL
        Dim ComandoCenRad As New SqlCommand
        Dim strConexion As String = Application("Conexion")
        Try
            XCon2 = New SqlConnection(strConexion)
            XCon2.Open()

            ComandoCenRad.Connection = XCon2

        Catch
            Response.Redirect(Application("PaginaError") & "?back=-1&err=0&ref=Base Datos: " & Application("BD") & ", Servidor: " & Application("Servidor") & "&error=" & Err.Description)
        End Try

        Dim CSelvoto As New ClassSelvoto
        ' Each non-granted case closes XCon2 before redirecting, because Response.Redirect ends
        ' the request. Any return value other than 0, -1, 1 or 2 matches no case, so the page
        ' continues with the user labels left unfilled.
        Select Case CSelvoto.Permiso(Application("Conexion"), Session("idenvalidar"), 91)
            Case 0
                XCon2.Close()
                Response.Redirect(Application("PaginaError") & "?back=-1&err=0&ref=Base Datos: " & Application("BD") & ", Servidor: " & Application("Servidor") & "&error=" & Codificar.QuitarCambioDeLinea(Err.Description, ""))
            Case -1
                Session("mensaje1") = "Usuario no tiene Privilegios"
                Session("mensaje2") = "Privilegio Denegado: Cuentas Contables"
                Session("mensaje3") = "Opcion: Configuracion de Centro Selvoto "
                Session("mensaje4") = ""
                XCon2.Close()
                ' The -1 and 2 cases redirect to the same page and differ only in the four session
                ' messages left for it.
                Response.Redirect("/centro/selvoto.asp?mensaje=1")
            Case 1
                LUsuario.Text = CSelvoto.SobreNombre
                ' The update handler reads this label as the @NumUsuario of the log entry.
                CNumUsuario.Text = CSelvoto.NumUsuario
            Case 2
                Session("mensaje1") = "Usuario Suspendido"
                Session("mensaje2") = "Pongase en Contacto con"
                Session("mensaje3") = "el Administrador del Sistema"
                Session("mensaje4") = ""
                XCon2.Close()
                Response.Redirect("/centro/selvoto.asp?mensaje=1")
        End Select

        ' INFORMACION SOBRE EL CENTRO DE COBRANZA ACTUAL
        Dim XConsultaSQL2 As String
        Dim XLeer2 As SqlDataReader
        Try
            ' The subquery finds the workstation row whose Identificador matches and then picks
            ' its centre. If no workstation matches, Read returns False and Item throws, so the
            ' Catch sends the user to the workstation creation page. The same happens if the
            ' subquery returns more than one row.
            XConsultaSQL2 = "Select NumCentro, RazonSocial From TCentrosSelvoto " & _
            "Where NumCentro = (Select NumCentro From TEstacionesTrabajo Where Identificador = @Identificador )"

            ComandoCenRad.CommandText = XConsultaSQL2
            ComandoCenRad.Parameters.AddWithValue("@Identificador", Session("adaptador").ToString)
            XLeer2 = ComandoCenRad.ExecuteReader
            XLeer2.Read()
            CNumCentro.Text = XLeer2.Item("NumCentro")
            LRazonSocialCentro.Text = XLeer2.Item("RazonSocial")
            XLeer2.Close()
        Catch
            Response.Redirect("/centro/jalvero/configuracion/estaciontrabajo/alta_estacion_trabajo.aspx")
        Finally
            ' Finally closes the connection whether the lookup succeeded or redirected.
            XCon2.Close()
        End Try

        ' en el evento load solo se ponen las neuvas peticione y el data bind
        If Not Page.IsPostBack Then
            DoDataBind()

        End If


    End Sub
    'Carga Todos los datos en el DataGrid
    Protected Sub DoDataBind()
        Dim ComandoCenRad As New SqlCommand
        Dim adaptador As SqlDataAdapter
        Dim XCon As SqlConnection
        Dim strConexion As String = Application("Conexion")
        Try
            XCon = New SqlConnection(strConexion)
            XCon.Open()

            ComandoCenRad.Connection = XCon
        Catch
            Response.Redirect(Application("PaginaError") & "?back=-1&err=0&ref=Base Datos: " & Application("BD") & ", Servidor: " & Application("Servidor") & "&error=" & Err.Description)
        End Try

        Dim XSQLStr As String
        Dim Fuente As DataSet
        Try
            ' The whole table is read on every bind, sorted by Descripcion, and the grid takes the
            ' page given by CurrentPageIndex from that full view.
            XSQLStr = "Select * From TCuentasContables  Order by Descripcion"

            adaptador = New SqlDataAdapter(XSQLStr, XCon)
            Fuente = New DataSet
            adaptador.Fill(Fuente, "TCuentasContables")

            DatosCuentas.DataSource = Fuente.Tables("TCuentasContables").DefaultView
            DatosCuentas.DataBind()

        Catch
            Response.Redirect(Application("PaginaError") & "?back=-2&err=-1&error=" & Err.Description & "&sql=" & XSQLStr)
        Finally
            XCon.Close()
        End Try
    End Sub

    'Procesamiento de selecion de Paginas
    Private Sub DatosCuentas_PageIndexChanged(ByVal source As Object, ByVal e As System.Web.UI.WebControls.DataGridPageChangedEventArgs) Handles DatosCuentas.PageIndexChanged
        ' NewPageIndex is zero-based, so clicking page 3 sets index 2 before the rebind.
        DatosCuentas.CurrentPageIndex = e.NewPageIndex
        DoDataBind()
    End Sub

    'Procesa el comando ITEMEditCOmmand lanzado por el DataGrid
    Private Sub DatosCuentas_EditCommand(ByVal source As Object, ByVal e As System.Web.UI.WebControls.DataGridCommandEventArgs) Handles DatosCuentas.EditCommand
        ' ItemIndex counts rows within the page being shown, so the third row of any page gives 2.
        DatosCuentas.EditItemIndex = CType(e.Item.ItemIndex, Integer)
        DoDataBind()
    End Sub

    Private Sub DatosCuentas_CancelCommand(ByVal sender As Object, ByVal e As System.Web.UI.WebControls.DataGridCommandEventArgs) Handles DatosCuentas.CancelCommand
        ' -1 leaves no row in edit mode, and the rebind shows the stored values again.
        DatosCuentas.EditItemIndex = -1
        DoDataBind()
    End Sub

    'Realiza la Actualizacion
    Private Sub DatosCuentas_UpdateCommand(ByVal sender As Object, ByVal e As System.Web.UI.WebControls.DataGridCommandEventArgs) Handles DatosCuentas.UpdateCommand
        Dim ComandoCenRad As New SqlCommand
        Dim XConsultaSQL As String
        Dim XCon As SqlConnection
        Dim strConexion As String = Application("Conexion")
        Try
            XCon = New SqlConnection(strConexion)
            XCon.Open()

            ComandoCenRad.Connection = XCon
        Catch
            Response.Redirect(Application("PaginaError") & "?back=-1&err=0&ref=Base Datos: " & Application("BD") & ", Servidor: " & Application("Servidor") & "&error=" & Err.Description)
        End Try

        Try
            ' The row is matched on NumNumeroCuenta, while NumeroCuenta, Descripcion and Concepto
            ' take the values typed into the edit row's text boxes.
            XConsultaSQL = "Update TCuentasContables Set NumeroCuenta = @NumeroCuenta,Descripcion  = @Descripcion,Concepto = @Concepto Where NumNumeroCuenta = @NumNumeroCuenta"
            ComandoCenRad.CommandText = XConsultaSQL
            ComandoCenRad.Parameters.Clear()
            ' NumeroCuenta and Descripcion are trimmed, but Concepto is saved exactly as typed.
            ComandoCenRad.Parameters.AddWithValue("@NumeroCuenta", Trim(CType(e.Item.FindControl("CNumeroCuenta"), TextBox).Text))
            ComandoCenRad.Parameters.AddWithValue("@Descripcion", Trim(CType(e.Item.FindControl("CDescripcion"), TextBox).Text))
            ComandoCenRad.Parameters.AddWithValue("@Concepto", CType(e.Item.FindControl("CConcepto"), TextBox).Text)
            ' The key is the rendered text of the row's first cell, so the grid's first column
            ' must show NumNumeroCuenta.
            ComandoCenRad.Parameters.AddWithValue("@NumNumeroCuenta", e.Item.Cells(0).Text)
            ComandoCenRad.ExecuteNonQuery()

        Catch
            Response.Redirect(Application("PaginaError") & "?back=-1&err=118&ref=&error=" & Err.Description & "&sql=" & XConsultaSQL)
        End Try


        'Escribr en la BITACORA el cambio
        Try
            ' The prefix is joined in SQL, so a description of "Caja" is logged as "Actualizacion
            ' de Cuenta: Caja". The untrimmed description is used here.
            XConsultaSQL = "Insert Into TBitacora (NumUsuario, Descripcion) Values (@NumUsuario,'Actualizacion de Cuenta: ' + @Descripcion)"
            ComandoCenRad.CommandText = XConsultaSQL
            ' The command is reused, so the four update parameters must be removed before the two
            ' log parameters are added.
            ComandoCenRad.Parameters.Clear()
            ComandoCenRad.Parameters.AddWithValue("@NumUsuario", CNumUsuario.Text)
            ComandoCenRad.Parameters.AddWithValue("@Descripcion", CType(e.Item.FindControl("CDescripcion"), TextBox).Text)
            ComandoCenRad.ExecuteNonQuery()
        Catch
            Response.Redirect(Application("PaginaError") & "?back=-1&err=118&ref=Actualizacion de Serie: " & CType(e.Item.FindControl("CDescripcion"), TextBox).Text & CType(e.Item.FindControl("CNumFacturaSerie"), TextBox).Text & "&error=" & Err.Description & "&sql=" & XConsultaSQL)
        End Try
        ' After saving, the connection is closed and edit mode is left. The rebind then reloads
        ' the table so the row shows the saved values.
        XCon.Close()
        DatosCuentas.EditItemIndex = -1
        DoDataBind()
    End Sub

End Class
