Imports System.Data
Imports System.Drawing
Imports System.Web
Imports System.Web.mail
Imports System.Security
Imports System.Web.UI
Imports System.Web.UI.HtmlControls
Imports System.Web.UI.WebControls
Public Class listar_conductores
    Inherits System.Web.UI.Page


    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()

    End Sub
    Private Sub Page_Init(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Init
        'CODEGEN: El Diseñador de Web Forms requiere esta llamada de método
        'No la modifique con el editor de código.
        InitializeComponent()
    End Sub

    Private Function EscaparSql(ByVal Valor As Object) As String
        Return Replace(CStr(Valor), "'", "''")
    End Function

    Private Sub Page_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        'Verificar Identificador
        Dim Server_IP As String
        Dim CadenaId As String
        ' The identifier is resolved first because the permission check below reads
        ' Session("idenvalidar"), which is set here. Any failure sends the user to the error page
        ' with code 1100.
        Try
            Server_IP = Request.ServerVariables("REMOTE_ADDR")
            CadenaId = Identificador.ObtenerCadenaLID(Server_IP)
            Session("CadenaLID") = CadenaId
            ' The value is kept in the session and copied into the hidden idenvalidar field, so
            ' the redirects in DatosConductor_ItemCommand and BtnAlta_Click can pass it on to the
            ' next page.
            Session("idenvalidar") = Identificador.ObtenerIdentificador(Application("Conexion"), Session("IDSession"), Session("idenvalidar"), Request("idenvalidar2"), 1)
            idenvalidar.Value = Session("idenvalidar")
        Catch
            Response.Redirect(Application("PaginaError") + "?back=-1&err=1100&error=" + Err.Description)
        End Try

        Dim Permiso As New ClassSelvoto
        ' Permiso returns 0 when the check itself failed, -1 when the user lacks the privilege, 1
        ' when access is granted and 2 when the user is suspended. The option being checked is the
        ' "opcion" request value.
        Select Case Permiso.Permiso(Application("Conexion"), Session("idenvalidar"), CInt(Request("opcion")))
            Case 0 'No se pudo verificar el permiso
                Response.Redirect(Application("PaginaError") + "?back=-1&err=0&ref=Base Datos: " + Application("BD") + ", Servidor: " + Application("Servidor") + "&error=" + Err.Description)
            Case -1 'Usuario NO tiene privilegios
                Session("mensaje1") = "Usuario no tiene Privilegios"
                Session("mensaje4") = ""
                ' Each denied option fills the four session messages and redirects to the shared
                ' message page. The option number only picks the wording.
                Select Case Request("opcion")
                    Case 31
                        Session("mensaje2") = "Privilegio Denegado: Baja Conductor"
                        Session("mensaje3") = "Opcion: Eliminar Conductor/Vehiculo"
                        Response.Redirect("/centro/selvoto.asp?mensaje=1")
                    Case 34
                        Session("mensaje2") = "Privilegio Denegado: Consulta Conductor"
                        Session("mensaje3") = "Opcion: Consultar Conductor/Vehiculo"
                        Response.Redirect("/centro/selvoto.asp?mensaje=1")
                    Case 32
                        Session("mensaje2") = "Privilegio Denegado: Modificar Conductor"
                        Session("mensaje3") = "Opcion: Editar Conductor/Vehiculo"
                        Response.Redirect("/centro/selvoto.asp?mensaje=1")
                    Case 93
                        Session("mensaje2") = "Privilegio Denegado: Presupuesto a Conductores"
                        Session("mensaje3") = "Opcion: Cambiar Presupuesto Disponible"
                        Response.Redirect("/centro/selvoto.asp?mensaje=1")
                    Case 33
                        Session("mensaje2") = "Privilegio Denegado: Suspender/Activar Conductor"
                        Session("mensaje3") = "Opcion: Suspender Conductor/Vehiculo"
                        Response.Redirect("/centro/selvoto.asp?mensaje=1")
                End Select
            Case 1 'Usuario tiene privilegios
                LUsuario.Text = Permiso.SobreNombre
                CNumUsuario.Text = Permiso.NumUsuario
                ' Options 31 (delete), 34 (query), 32 (modify), 93 (budget) and 33
                ' (suspend/activate) set the title and point the change-company button back to the
                ' company list with the same option. Only 31 and 33 set hdnOperacion. That field
                ' is what the confirmation postback uses to choose between BajaConductor ("B") and
                ' CambiaModo ("O").
                Select Case Request("opcion")
                    Case 31
                        Titulo.Text = "Baja de Conductores"
                        BtnCambiarEmpresa.Attributes.Item("onclick") = "location='/centro/conductores/listar_empresas_conductor.aspx?opcion=31';"
                        hdnOperacion.Value = "B"
                    Case 34
                        Titulo.Text = "Consulta de Conductores"
                        BtnCambiarEmpresa.Attributes.Item("onclick") = "location='/centro/conductores/listar_empresas_conductor.aspx?opcion=34';"
                    Case 32
                        Titulo.Text = "Modificacion de Conductores"
                        BtnCambiarEmpresa.Attributes.Item("onclick") = "location='/centro/conductores/listar_empresas_conductor.aspx?opcion=32';"
                    Case 93
                        Titulo.Text = "Presupuesto Disponible de Conductores"
                        BtnCambiarEmpresa.Attributes.Item("onclick") = "location='/centro/conductores/listar_empresas_conductor.aspx?opcion=93';"
                    Case 33
                        Titulo.Text = "Suspender/Activar Conductores"
                        BtnCambiarEmpresa.Attributes.Item("onclick") = "location='/centro/conductores/listar_empresas_conductor.aspx?opcion=33';"
                        hdnOperacion.Value = "O"
                End Select
            Case 2 'El usuario esta suspendido
                Session("mensaje1") = "Usuario Suspendido"
                Session("mensaje2") = "Pongase en Contacto con"
                Session("mensaje3") = "el Administrador del Sistema"
                Session("mensaje4") = ""
                Response.Redirect("/centro/selvoto.asp?mensaje=1")
        End Select

        '----MANEJO DE CONDUCTORES----------------------------'
        '-----DATA GRID------------------------------------'

        'Llamada al Procedimiento que llenará el datagrid
        Dim Sql As String

        'para mostrar todos los choferes de la empresa banco
        If IsPostBack = False Then
            ' Lists the drivers of the requested company, leaving out rows whose Nombre is
            ' 'BORRADO.'. The saved search text is matched as a substring of Identificador,
            ' SobreNombre or Nombre. With an empty search the pattern becomes '%%', so every
            ' driver of the company is listed. Depto is looked up with a subquery on TDeptos.
            Sql = "Select NumConductor, Identificador, EstadoOper, SobreNombre, Nombre, CreditoMax, UnidadDeSaldo, TipoSaldo, Depto=(Select Descripcion From TDeptos Where NumDepto = TConductores.NumDepto) From TConductores " _
                & "Where NumEmpresa = '" + EscaparSql(Request("NumEmpresa")) + "'" _
                & " and Nombre <> 'BORRADO.' " _
                & " and (Identificador like '%" + EscaparSql(Session("CBusqueda2")) + "%' or SobreNombre like '%" + EscaparSql(Session("CBusqueda2")) + "%' or Nombre like '%" + EscaparSql(Session("CBusqueda2")) + "%') " _
                & "Order by Nombre"
            ' The last query is kept in the session so that paging, delete and suspend can rebind
            ' the grid with the same filter without rebuilding it.
            Session("Sql") = Sql

            'Llamada al Procedimiento que llenará el datagrid
            DoDataBind(Sql)

            ' Restores the previous search text into the search box on a fresh load.
            If Session("CBusqueda2") <> "" Then
                CBusqueda2.Text = Session("CBusqueda2")
            End If

            Dim Command As New SqlClient.SqlCommand 'command activo
            Dim MyConnection As SqlClient.SqlConnection 'conexion activa
            Dim Reader As SqlClient.SqlDataReader 'Datareader
            Dim ConexionBase As String 'string de conexion

            'checa si existe la conexion activa
            'si no existe crea una conexion
            ConexionBase = Application("Conexion")
            Try
                MyConnection = New SqlClient.SqlConnection(ConexionBase)
                MyConnection.Open()
                Command.Connection = MyConnection
            Catch
                Response.Redirect(Application("PaginaError") + "?back=-1&err=0&ref=Base Datos: " + Application("BD") + ", Servidor: " + Application("Servidor") + "&error=" + Err.Description + "&sql=" + Sql)
            End Try

            'Checa que exista el registro en la base de datos
            Try
                ' If the company number matches no row, Read returns False and reading the first
                ' field throws. The catch then redirects with code 160 and the requested company
                ' number.
                Sql = "Select NumEmpresa, RazonSocial, Siglas, RFC From TEmpresas Where NumEmpresa = @NumEmpresa"
                Command.CommandText = Sql
                Command.Parameters.AddWithValue("@NumEmpresa", Request("NumEmpresa"))
                Reader = Command.ExecuteReader()
                Reader.Read()
                CNumEmpresa.Text = Reader("NumEmpresa")
                CRazonSocial.Text = Reader("RazonSocial")
                CSiglas.Text = Reader("Siglas")
                CRFC.Text = Reader("RFC")
            Catch
                Response.Redirect(Application("PaginaError") + "?back=-1&err=160&ref=" + Request("NumEmpresa") + "&error=" + Err.Description + "&sql=" + Sql)
            End Try

            Reader.Close()
            MyConnection.Close()

            ' Every keypress in the search box calls the client function submitbuscar with the
            ' search button's id.
            CBusqueda2.Attributes.Add("onkeypress", "javascript: submitbuscar('BtnBuscarConductor');")
        Else
            ' hid_f is the hidden field named in the Mensaje.confirm calls of
            ' DatosConductor_ItemCommand. A value of "1" on postback starts the confirmed
            ' operation, chosen by hdnOperacion.
            If Request.Form("hid_f") = "1" Then
                Request.Form("hid_f").Replace("1", "0")
                If hdnOperacion.Value = "B" Then
                    BajaConductor()
                ElseIf hdnOperacion.Value = "O" Then
                    CambiaModo()
                End If
            End If
        End If

        ' BajaConductor and CambiaModo set Avance to "1", so focus returns to the search box after
        ' an operation. Clicking cell 6 in the grid sets it to 0.
        If Avance.Value = "1" Then
            Javascript.SetFocusControl("CBusqueda2", Page)
        End If

    End Sub

    ''' <summary>
    ''' Runs the given query into a DataSet table named TConductores and binds it to DatosConductor.
    ''' It then decorates each row shown. A failure to open or read redirects to the error page
    ''' along with the query text, and the connection is closed in every case through Finally.
    ''' </summary>
    Protected Sub DoDataBind(ByVal Sql As String)
        Dim DA As SqlClient.SqlDataAdapter
        Dim MyConnection As SqlClient.SqlConnection
        Dim DS As DataSet
        Dim ConexionBase As String

        'rutina para abrir la conexion
        'a la base de datos
        ConexionBase = Application("Conexion")
        Try
            MyConnection = New SqlClient.SqlConnection(ConexionBase)
            MyConnection.Open()
        Catch
            Response.Redirect(Application("PaginaError") + "?back=-1&err=0&ref=Base Datos: " + Application("BD") + ", Servidor: " + Application("Servidor") + "&error=" + Err.Description + "&sql=" + Sql)
        End Try

        Try
            DA = New SqlClient.SqlDataAdapter(Sql, MyConnection)
            'se genera el dataset    
            DS = New DataSet    'Definiendo y Creando el DataSet
            DA.Fill(DS, "TConductores")

            'enlazar el dataset con el datgrid
            DatosConductor.DataSource = DS.Tables("TConductores").DefaultView
            DatosConductor.DataBind()

            'diferentes opcioines para colorear datagrid
            Dim intRecord As Integer
            ' DataGrid.Items holds only the rows of the current page, so the decoration is redone
            ' after every bind, including after a page change.
            For intRecord = 0 To DatosConductor.Items.Count - 1
                ' For deletion (31), a click on cell 6 resets Avance and calls the client
                ' cambio_identificador with cell 7's text and the CLocalizacion field. For option
                ' 33 the click only resets Avance.
                If Request("opcion") = 31 Then
                    DatosConductor.Items(intRecord).Cells(6).Attributes.Item("onclick") = "document.forma.Avance.value=0;cambio_identificador('','" & DatosConductor.Items(intRecord).Cells(7).Text & "',document.forma.CLocalizacion);"
                End If
                If Request("opcion") = 33 Then
                    DatosConductor.Items(intRecord).Cells(6).Attributes.Item("onclick") = "document.forma.Avance.value=0"
                End If
                ' Crear permisos para las imagenes y radiobuttons
                If Request("Opcion") = 93 And DatosConductor.Items(intRecord).Cells(9).Text = "2" Then
                    ' With option 93, cell 6 is disabled on rows whose cell 9 text is "2".
                    DatosConductor.Items(intRecord).Cells(6).Enabled = False
                End If

                ' When cell 8 is "0", cell 4 is shown as currency. Otherwise it is shown as a
                ' plain number followed by " lt". The -1 asks for the regional default number of
                ' decimals, so with two decimals and comma grouping, 1500 becomes "1,500.00 lt".
                If DatosConductor.Items(intRecord).Cells(8).Text = "0" Then
                    DatosConductor.Items(intRecord).Cells(4).Text = FormatCurrency(DatosConductor.Items(intRecord).Cells(4).Text, -1)
                Else
                    DatosConductor.Items(intRecord).Cells(4).Text = FormatNumber(DatosConductor.Items(intRecord).Cells(4).Text, -1) & " lt"
                End If

                ' Rows whose cell 1 is "0" are painted red with white text.
                ' DatosConductor_ItemCommand treats a cell 1 of 1 as an active driver to suspend.
                If DatosConductor.Items(intRecord).Cells(1).Text = "0" Then
                    DatosConductor.Items(intRecord).BackColor = Color.Red
                    DatosConductor.Items(intRecord).ForeColor = Color.White
                End If

            Next

        Catch
            Response.Redirect(Application("PaginaError") + "?back=-1&err=-1&error=" + Err.Description + "&sql=" + Sql)
        Finally
            MyConnection.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Moves to the requested page and rebinds with the query saved in Session("Sql"), so the
    ''' current search filter is kept.
    ''' </summary>
    Private Sub DatosConductor_PageIndexChanged(ByVal source As Object, ByVal e As System.Web.UI.WebControls.DataGridPageChangedEventArgs) Handles DatosConductor.PageIndexChanged
        DatosConductor.CurrentPageIndex = e.NewPageIndex
        DoDataBind(Session("Sql"))
    End Sub

    Private Sub DatosConductor_ItemCommand(ByVal source As Object, ByVal e As System.Web.UI.WebControls.DataGridCommandEventArgs) Handles DatosConductor.ItemCommand
        ' This is a text comparison, so any cell text sorting after "0" passes (for example "10"),
        ' while an empty cell does not. The selected driver's number is stored in CNumConductor
        ' for the operations that follow.
        If e.Item.Cells(0).Text > "0" Then
            CNumConductor.Text = e.Item.Cells(0).Text
            Select Case Request("opcion")
                Case 31
                    CNombre.Text = e.Item.Cells(3).Text
                    ' Deletion does not happen here. The name is kept in CNombre, and the
                    ' confirmation writes its answer into hid_f. The next postback then runs
                    ' BajaConductor from Page_Load, which reads CNumConductor and CNombre.
                    Mensaje.confirm("La eliminación de este registro, incluye eliminar todos los movimientos que dependen de &eacute;l. Esta seguro que desea eliminarlo ?", "hid_f")
                Case 34
                    ' Query, modify and budget each redirect to their own page with the company,
                    ' the driver and the current identifier.
                    Response.Redirect("/centro/conductores/consulta_conductor.aspx?tipo=1&NumEmpresa=" & CNumEmpresa.Text & "&NumConductor=" & e.Item.Cells(0).Text & "&idenvalidar=" & idenvalidar.Value.ToString)
                Case 32
                    Response.Redirect("/centro/conductores/modifica_conductor.aspx?tipo=1&NumEmpresa=" & CNumEmpresa.Text & "&NumConductor=" & e.Item.Cells(0).Text & "&idenvalidar=" & idenvalidar.Value.ToString)
                Case 93
                    Response.Redirect("/centro/conductores/presupuesto_conductor.aspx?tipo=1&NumEmpresa=" & CNumEmpresa.Text & "&NumConductor=" & e.Item.Cells(0).Text & "&idenvalidar=" & idenvalidar.Value.ToString)
                Case 33
                    CNumConductor.Text = e.Item.Cells(0).Text
                    CNombre.Text = e.Item.Cells(3).Text
                    ' A driver whose cell 1 equals 1 is offered suspension, and any other value is
                    ' offered activation. The choice is left in Session("hdnEstadoOper") for
                    ' CambiaModo to read after the confirmation postback.
                    If e.Item.Cells(1).Text = 1 Then
                        Session("hdnEstadoOper") = "suspender"
                        Mensaje.confirm("Seguro que quiere Suspender a " + Trim(e.Item.Cells(3).Text), "hid_f")
                    Else
                        Session("hdnEstadoOper") = "activar"
                        Mensaje.confirm("Seguro que quiere Activar a " + Trim(e.Item.Cells(3).Text), "hid_f")
                    End If
            End Select
        End If
    End Sub

    Private Sub BtnBuscarConductor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnBuscarConductor.Click
        BuscarConductor()
    End Sub

    ''' <summary>
    ''' Fills the search box with the value that ObtenerIdentificador returns when called with 2 as
    ''' its last argument (Page_Load passes 1), then runs the same search as the search button.
    ''' </summary>
    Private Sub BtnLeer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnLeer.Click
        Try
            CBusqueda2.Text = Identificador.ObtenerIdentificador(Application("Conexion"), Session("IDSession"), Request("idenvalidar"), Request("idenvalidar2"), 2)
        Catch
            Response.Redirect(Application("PaginaError") + "?back=-1&err=1100&error=" + Err.Description)
        End Try

        BuscarConductor()
    End Sub

    ''' <summary>
    ''' Builds the same query as the first load, but takes the company from the CNumEmpresa label
    ''' instead of the request. Single quotes in the search text and company are doubled by
    ''' EscaparSql. The query is saved for later rebinds and the grid is reset to page 0, so a
    ''' shorter result is not shown at a page index it no longer has.
    ''' </summary>
    Protected Sub BuscarConductor()
        'rutina dentro del botón buscar, entre todos los usuarios
        Dim Sql As String
        Session("CBusqueda2") = CBusqueda2.Text

        'compone la sentencia sql para filtrar por cierto campo
        Sql = "Select NumConductor, Identificador, EstadoOper, SobreNombre, Nombre, CreditoMax, UnidadDeSaldo, TipoSaldo, Depto=(Select Descripcion From TDeptos Where NumDepto = TConductores.NumDepto) From TConductores " _
            & "Where  Nombre <> 'BORRADO.' and " _
            & "(Identificador like '%" + EscaparSql(Session("CBusqueda2")) + "%' or SobreNombre Like '%" + EscaparSql(Session("CBusqueda2")) + "%' or Nombre Like '%" + EscaparSql(Session("CBusqueda2")) + "%') and NumEmpresa = '" + EscaparSql(CNumEmpresa.Text) + "' " _
            & "Order by Nombre"
        Session("Sql") = Sql

        'pone el valor del datagrid al primer registro
        DatosConductor.CurrentPageIndex = 0
        'hace de nuevo el bind en la pagina
        DoDataBind(Sql)

    End Sub

    ''' <summary>
    ''' Runs three statements in one transaction named BajaConductor: delete the driver, release its
    ''' identifiers, and write a log entry. It then commits, rebinds the grid with the saved query
    ''' and sets Avance so focus returns to the search box. A failure at any step redirects to the
    ''' error page with a step-specific code (201, 374, 118, 221).
    ''' </summary>
    Protected Sub BajaConductor()

        Dim Command As New SqlClient.SqlCommand
        Dim Sql As String
        Dim MyConnection As SqlClient.SqlConnection
        Dim MyTrans As SqlClient.SqlTransaction
        Dim ConexionBase As String

        'rutina dentro del boton borrar usuario, para eliminar registro
        'abrir la base de datos

        ConexionBase = Application("Conexion")
        Try
            MyConnection = New SqlClient.SqlConnection(ConexionBase)
            MyConnection.Open()
            MyTrans = MyConnection.BeginTransaction("BajaConductor")
            Command.Connection = MyConnection
            Command.Transaction = MyTrans
        Catch
            Response.Redirect(Application("PaginaError") + "?back=-1&err=0&ref=Base Datos: " + Application("BD") + ", Servidor: " + Application("Servidor") + "&error=" + Err.Description + "&sql=" + Sql)
        End Try

        'borra el registro de la base de datos
        Try
            Sql = "Delete From TConductores Where NumConductor = @NumConductor"
            Command.CommandText = Sql
            ' @NumConductor is added once and stays on the shared Command. The identifier update
            ' and the log insert below reuse it without adding it again.
            Command.Parameters.AddWithValue("@NumConductor", CNumConductor.Text.ToString)
            Command.ExecuteNonQuery()
        Catch
            Response.Redirect(Application("PaginaError") + "?back=-2&err=201&ref=" + CNumConductor.Text.ToString + "&error=" + Err.Description + "&sql=" + Sql)
        End Try

        Try
            ' Identifiers held by this driver (NumProp equal to the driver and TLocalizacionId 5)
            ' get both columns set back to 0.
            Sql = "Update TIdentificadores set TLocalizacionId = 0, NumProp = 0 Where NumProp = @NumConductor and TLocalizacionId = 5"
            Command.CommandText = Sql
            Command.ExecuteNonQuery()
        Catch
            Response.Redirect(Application("PaginaError") + "?back=-2&err=374&ref2=" + CLocalizacion.Value + "&error=" + Err.Description + "&sql=" + Sql)
        End Try

        'Grabar sobre la bitacora
        Try
            Sql = "Insert Into TBitacora (NumUsuario, NumEmpresa, NumConductor, Descripcion) " _
                & "Values (@NumUsuario, @NumEmpresa, @NumConductor, @Descripcion)"
            Command.CommandText = Sql
            Command.Parameters.AddWithValue("@NumUsuario", CNumUsuario.Text)
            Command.Parameters.AddWithValue("@NumEmpresa", CNumEmpresa.Text)
            ' The name is cut to 41 characters, so with the 19-character prefix "Baja de
            ' Conductor: " the description is at most 60 characters.
            Command.Parameters.AddWithValue("@Descripcion", "Baja de Conductor: " & Left(CNombre.Text, 41))
            Command.ExecuteNonQuery()

        Catch
            Response.Redirect(Application("PaginaError") + "?back=-2&err=118&ref=Baja de Conductor: " + CNombre.Text + "&error=" + Err.Description + "&sql=" + Sql)
        End Try

        Try
            MyTrans.Commit()
        Catch
            ' Rollback is attempted only when Commit itself fails. The Finally block still closes
            ' the connection and rebinds the grid.
            MyTrans.Rollback()
            Response.Redirect(Application("PaginaError") + "?back=-2&err=221&ref=" + CNumConductor.Text.ToString + "&error=" + Err.Description + "&sql=" + Sql)
        Finally
            'borrar el registro del datagrid
            MyConnection.Close()
            ' Rebinding with Session("Sql") removes the deleted driver from the grid while keeping
            ' the current filter and page.
            DoDataBind(Session("Sql"))
        End Try

        Avance.Value = "1"

    End Sub
    ''' <summary>
    ''' Suspends or reactivates the driver stored in CNumConductor inside one transaction. The
    ''' direction comes from Session("hdnEstadoOper"), which DatosConductor_ItemCommand sets to
    ''' "suspender" or "activar" before asking for confirmation. The state update and the log insert
    ''' run in order, then the transaction is committed, the grid is rebound and Avance is set to
    ''' "1".
    ''' </summary>
    Protected Sub CambiaModo()

        Dim Command As New SqlClient.SqlCommand
        Dim ConexionBase As String
        Dim MyConnection As SqlClient.SqlConnection
        Dim Sql As String
        Dim CodigoError As Integer
        Dim mensajeBitacora As String
        Dim mensajeAlert As String
        Dim myTrans As SqlClient.SqlTransaction

        'rutina dentro del botón Baja / Reactivación
        'abrir la base de datos
        ConexionBase = Application("Conexion")

        Try
            MyConnection = New SqlClient.SqlConnection(ConexionBase)
            MyConnection.Open()
            myTrans = MyConnection.BeginTransaction("suspenderConductor")
            Command.Connection = MyConnection
            Command.Transaction = myTrans
        Catch
            Response.Redirect(Application("PaginaError") + "?back=-1&err=0&ref=Base Datos: " + Application("BD") + ", Servidor: " + Application("Servidor") + "&error=" + Err.Description + "&sql=" + Sql)
        End Try

        Dim operacion As String
        ' This requires DatosConductor_ItemCommand to have set the session value on the request
        ' that showed the confirmation.
        operacion = Session("hdnEstadoOper").ToString

        ' All four parameters live on the one Command, so both the update and the log insert below
        ' can use them.
        Command.Parameters.AddWithValue("@NumConductor", CNumConductor.Text)
        Command.Parameters.AddWithValue("@NumEmpresa", CNumEmpresa.Text)
        Command.Parameters.AddWithValue("@NumUsuario", CNumUsuario.Text)

        If operacion = "suspender" Then
            Sql = "Update TConductores Set EstadoOper = 0 Where NumConductor = @NumConductor and NumEmpresa = @NumEmpresa"
            mensajeBitacora = "Insert Into TBitacora (NumUsuario, NumEmpresa, NumConductor, Descripcion) " _
                & "Values (@NumUsuario, @NumEmpresa, @NumConductor, @Descripcion)"
            ' Suspension writes EstadoOper 0 and uses error code 274. The name is cut to 41
            ' characters after the 19-character prefix, giving at most 60.
            Command.Parameters.AddWithValue("@Descripcion", "Susp de Conductor: " & Left(CNombre.Text, 41))
            CodigoError = 274
            mensajeAlert = "Conductor Suspendido"
        ElseIf operacion = "activar" Then
            Sql = "Update TConductores Set EstadoOper = 1 Where NumConductor = @NumConductor and NumEmpresa = @NumEmpresa"

            '--------- BITACORA ----------'
            mensajeBitacora = "Insert Into TBitacora (NumUsuario, NumEmpresa, NumConductor, Descripcion) " _
                & "Values (@NumUsuario, @NumEmpresa, @NumConductor, @Descripcion)"
            ' Activation writes EstadoOper 1 and uses error code 275. The longer 22-character
            ' prefix gets 38 name characters, which again caps the description at 60.
            Command.Parameters.AddWithValue("@Descripcion", "Activar de Conductor: " & Left(CNombre.Text, 38))
            CodigoError = 275
            mensajeAlert = "Conductor Activado"
        End If

        Try
            Command.CommandText = Sql
            Command.ExecuteNonQuery()
            ' The alert is issued as soon as the update succeeds, before the log insert and the
            ' commit.
            Mensaje.alert(mensajeAlert)
        Catch
            myTrans.Rollback()
            Response.Redirect(Application("PaginaError") + "?back=-1&err=" + CodigoError.ToString + "&ref=" + CNumConductor.Text + "&error=" + Err.Description + "&sql=" + Sql)
        End Try

        Try
            Command.CommandText = mensajeBitacora
            Command.ExecuteNonQuery()
        Catch
            myTrans.Rollback()
            Response.Redirect(Application("PaginaError") + "?back=-1&err=118&ref=Suspender o Activar de Conductor: " + CNombre.Text + "&error=" + Err.Description + "&sql=" + mensajeBitacora)
        End Try

        Try
            myTrans.Commit()
        Catch
            myTrans.Rollback()
            ' A failed commit reports the step's code plus 2, so suspension gives 276 and
            ' activation gives 277.
            Response.Redirect(Application("PaginaError") + "?back=-1&err=" + (CodigoError + 2).ToString + "&ref=" + CNumConductor.Text + "&error=" + Err.Description + "&sql=" + Sql)
        Finally
            'borrar el registro del datagrid
            MyConnection.Close()
            ' Rebinding with the saved query refreshes the grid, so the changed driver shows its
            ' new state and row color.
            DoDataBind(Session("Sql"))
        End Try
        Avance.Value = "1"

    End Sub

    ''' <summary>
    ''' Opens the new-driver page for the company shown in CNumEmpresa, passing the current
    ''' identifier along.
    ''' </summary>
    Private Sub BtnAlta_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnAlta.Click
        Response.Redirect("/centro/conductores/alta_conductor.aspx?idenvalidar=" & idenvalidar.Value & "&NumEmpresa=" & CNumEmpresa.Text)
    End Sub

End Class
