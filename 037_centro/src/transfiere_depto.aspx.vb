Imports System.Web.UI
Imports System.Data.SqlClient

Public Class transfiere_depto
    Inherits System.Web.UI.Page

    Protected WithEvents idenvalidar As System.Web.UI.HtmlControls.HtmlInputHidden
    Protected WithEvents idenvalidar2 As System.Web.UI.HtmlControls.HtmlInputHidden
    Protected WithEvents ad As System.Web.UI.HtmlControls.HtmlInputHidden
    Protected WithEvents na As System.Web.UI.HtmlControls.HtmlInputHidden
    Protected WithEvents ur As System.Web.UI.HtmlControls.HtmlInputHidden
    Protected WithEvents adaptador As System.Web.UI.HtmlControls.HtmlInputHidden
    Protected WithEvents opcion As System.Web.UI.HtmlControls.HtmlInputHidden
    Protected WithEvents Titulo As System.Web.UI.WebControls.Label
    Protected WithEvents CProducto As System.Web.UI.WebControls.TextBox
    Protected WithEvents CNumUsuario As System.Web.UI.WebControls.TextBox
    Protected WithEvents LUsuario As System.Web.UI.WebControls.Label
    Protected WithEvents EmpresaOrigen As System.Web.UI.WebControls.DropDownList
    Protected WithEvents VEmpresaOrigen As System.Web.UI.WebControls.RequiredFieldValidator
    Protected WithEvents DeptoOrigen As System.Web.UI.WebControls.DropDownList
    Protected WithEvents VDeptoOrigen As System.Web.UI.WebControls.RequiredFieldValidator
    Protected WithEvents DatosConductores As System.Web.UI.WebControls.DataGrid
    Protected WithEvents DatosVehiculos As System.Web.UI.WebControls.DataGrid
    Protected WithEvents EmpresaDestino As System.Web.UI.WebControls.DropDownList
    Protected WithEvents VEmpresaDestino As System.Web.UI.WebControls.RequiredFieldValidator
    Protected WithEvents BtnAceptar As System.Web.UI.WebControls.Button
    Protected WithEvents forma As System.Web.UI.HtmlControls.HtmlForm

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()

    End Sub

    Private Sub Page_Init(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Init
        'CODEGEN: el Diseñador de Web Forms requiere esta llamada de método
        'No la modifique con el editor de código.
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Runs on every request, postbacks included, before any control event handler. It refreshes
    ''' the session identifier, checks the user's permission, and fills the company lists only on
    ''' the first load, because the lists keep their items across postbacks in view state.
    ''' </summary>
    Private Sub Page_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' The identifier is computed again on each request. It is passed the session's current
            ' value and the value posted back in the idenvalidar2 field. The result is stored in
            ' the session and written to the hidden idenvalidar field so the next postback carries
            ' it.
            Session("CadenaLID") = Identificador.ObtenerCadenaLID(Request.ServerVariables("REMOTE_ADDR"))
            Session("idenvalidar") = Identificador.ObtenerIdentificador(Application("Conexion"), Session("IDSession"), Session("idenvalidar"), Request("idenvalidar2"), 1)
            idenvalidar.Value = Session("idenvalidar")
        Catch
            ' Response.Redirect ends the request by default, so none of the code below runs when
            ' identification fails.
            Response.Redirect(Application("PaginaError") & "?back=-1&err=1100&error=" & Err.Description)
        End Try

        Dim command As New SqlCommand
        Dim conexion As SqlConnection
        Dim sql As String
        Dim stConexion As String = Application("Conexion")

        Try
            ' This connection is only used for the company lists on the first load. It is closed
            ' at the end of this method whether or not that fill ran.
            conexion = New SqlConnection(stConexion)
            conexion.Open()
            command.Connection = conexion
        Catch
            Response.Redirect(Application("PaginaError") & "?back=-1&err=0&ref=Base Datos: " & Application("BD") & ", Servidor: " & Application("Servidor") & "&error=" & Err.Description)
        End Try

        Dim Selvoto As New centro.ClassSelvoto
        ' The result selects the outcome. On 0 the user goes to the error page. On -1 (no
        ' privilege) and 2 (suspended) the session message lines are set and the user goes to
        ' selvoto.asp. On 1 the page continues. Any other value falls through and the page
        ' continues without filling the user fields.
        Select Case Selvoto.Permiso(Application("Conexion"),Session("idenvalidar"),95) 
            Case 0 : Response.Redirect(Application("PaginaError") & "?back=-1&err=0&ref=Base Datos: " & Application("BD") & ", Servidor: " & Application("Servidor") & "&error=" & Err.Description)
            Case -1 : Session("mensaje1") = "Usuario no tiene Privilegios" : Session("mensaje2") = "Privilegio Denegado: Transferir Deptos a otra Empresa" : Session("mensaje3") = "Opcion: Transferir Deptos  / empresas " : response.redirect("/centro/selvoto.asp?mensaje=1")
            ' CNumUsuario is filled on every request because BtnAceptar_Click later reads it as
            ' the user number written to TBitacora.
            Case 1 : LUsuario.text = Selvoto.SobreNombre : CNumUsuario.text = CStr(Selvoto.NumUsuario)
            Case 2 : Session("mensaje1") = "Usuario Suspendido" : Session("mensaje2") = "Pongase en Contacto con" : Session("mensaje3") = "el Administrador del Sistema" : Response.Redirect("/centro/selvoto.asp?mensaje=1")
        End Select

        If Not Page.IsPostBack Then
            Try
                ' Lists companies numbered above 0 that are not named 'BORRADO.' and own at least
                ' one department. Both lists are bound from this one table, so the destination
                ' list is limited to companies that already have departments.
                sql = "Select NumEmpresa, RazonSocial From TEmpresas Where NumEmpresa > 0 and  RazonSocial <> 'BORRADO.' and (Select Count (*) From TDeptos Where NumEmpresa = TEmpresas.NumEmpresa) > 0"
                Dim DataAdapter As New SqlDataAdapter(sql, conexion)
                Dim DataSet As New DataSet
                DataAdapter.Fill(DataSet, "TEmpresas")
                EmpresaOrigen.DataTextField = "RazonSocial"
                EmpresaOrigen.DataValueField = "NumEmpresa"
                EmpresaOrigen.DataSource = DataSet.Tables("TEmpresas").DefaultView
                EmpresaOrigen.DataBind()
                ' The blank first item is the "nothing chosen" state. AutoPostBack changes start
                ' from it, and choosing it again would query departments for an empty company
                ' number.
                EmpresaOrigen.Items.Insert(0, "")
                EmpresaDestino.DataTextField = "RazonSocial"
                EmpresaDestino.DataValueField = "NumEmpresa"
                EmpresaDestino.DataSource = DataSet.Tables("TEmpresas").DefaultView
                EmpresaDestino.DataBind()
                EmpresaDestino.Items.Insert(0, "")
            Catch
                Response.Redirect(Application("PaginaError") & "?back=-1&err=30&error=" & Err.Description & "&sql=" & sql)
            End Try
        End If

        conexion.Close()
    End Sub

    ''' <summary>
    ''' Reloads the departments whenever the origin company changes. The previous department
    ''' selection and its grids no longer apply, so the grids are hidden until a new department is
    ''' picked.
    ''' </summary>
    Private Sub EmpresaOrigen_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles EmpresaOrigen.SelectedIndexChanged
        Dim DataAdapter As SqlDataAdapter
        Dim DataSet As DataSet
        Dim sql As String
        Dim conexion As SqlConnection
        Dim stConexion As String = Application("Conexion")

        Try
            conexion = New SqlConnection(stConexion)
            conexion.Open()
        Catch
            Response.Redirect(Application("PaginaError") & "?back=-1&err=0&ref=Base Datos: " & Application("BD") & ", Servidor: " & Application("Servidor") & "&error=" & Err.Description)
        End Try

        Try
            ' Keeps only departments of the chosen company that have at least one driver or at
            ' least one vehicle. Empty departments are not offered for transfer.
            sql = "Select NumDepto, Descripcion From TDeptos Where NumEmpresa = @NumEmpresa and ((Select Count (*) From TConductores Where NumDepto = TDeptos.NumDepto)>0 or (Select Count (*) From TVehiculos Where NumDepto = TDeptos.NumDepto)>0)"
            DataAdapter = New SqlDataAdapter(sql, conexion)
            DataAdapter.SelectCommand.Parameters.AddWithValue("@NumEmpresa", EmpresaOrigen.SelectedItem.Value)
            DataSet = New DataSet
            DataAdapter.Fill(DataSet, "TDeptos")
            DeptoOrigen.DataTextField = "Descripcion"
            DeptoOrigen.DataValueField = "NumDepto"
            DeptoOrigen.DataSource = DataSet.Tables("TDeptos").DefaultView
            DeptoOrigen.DataBind()
            ' Blank first item, so picking a real department always raises
            ' DeptoOrigen_SelectedIndexChanged.
            DeptoOrigen.Items.Insert(0, "")
        Catch
            Response.Redirect(Application("PaginaError") & "?back=-1&err=31&error=" & Err.Description & "&sql=" & sql)
        End Try
        conexion.Close()
        ' The grids still show the drivers and vehicles of the department chosen under the
        ' previous company, so they are hidden here.
        DatosConductores.Visible = False
        DatosVehiculos.Visible = False
    End Sub

    Private Sub DeptoOrigen_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles DeptoOrigen.SelectedIndexChanged
        ' The page index is reset before rebinding. A page number left over from a larger
        ' department could be past the last page of the new one, and the DataGrid rejects an
        ' out-of-range CurrentPageIndex on DataBind.
        DatosConductores.currentpageindex = 0
        DatosVehiculos.currentpageindex = 0
        DoDataBindCond()
        DoDataBindVehi()
        DatosConductores.Visible = True
        DatosVehiculos.Visible = True
    End Sub

    ''' <summary>
    ''' Queries the drivers of the department currently selected in DeptoOrigen and binds them to
    ''' the grid. It is called again on every page change, because the grid keeps no rows between
    ''' postbacks and must be rebound to show another page.
    ''' </summary>
    Protected Sub DoDataBindCond()
        Dim DataAdapter As SqlDataAdapter
        Dim DataSet As DataSet
        Dim sql As String
        Dim conexion As SqlConnection
        Dim stConexion As String = Application("Conexion")

        Try
            conexion = New SqlConnection(stConexion)
            conexion.Open()
        Catch
            Response.Redirect(Application("PaginaError") & "?back=-1&err=0&ref=Base Datos: " & Application("BD") & ", Servidor: " & Application("Servidor") & "&error=" & Err.Description)
        End Try

        Try
            sql = "Select Nombre, SobreNombre From TConductores Where NumDepto = @NumDepto Order By Nombre"
            DataAdapter = New SqlDataAdapter(sql, conexion)
            ' The department comes from the dropdown at call time, so both grids always follow the
            ' current DeptoOrigen selection.
            DataAdapter.SelectCommand.Parameters.AddWithValue("@NumDepto", DeptoOrigen.SelectedItem.Value)
            DataSet = New DataSet
            DataAdapter.Fill(DataSet, "TConductores")
            DatosConductores.DataSource = DataSet.Tables("TConductores").DefaultView
            DatosConductores.DataBind()
        Catch
            Response.Redirect(Application("PaginaError") & "?back=-1&err=32&error=" & Err.Description & "&sql=" & sql)
        End Try

        conexion.Close()
    End Sub

    ''' <summary>
    ''' Same pattern as DoDataBindCond, for the vehicles of the selected department, ordered by
    ''' description.
    ''' </summary>
    Protected Sub DoDataBindVehi()
        Dim DataAdapter As SqlDataAdapter
        Dim DataSet As DataSet
        Dim sql As String
        Dim conexion As SqlConnection
        Dim stConexion As String = Application("Conexion")

        Try
            conexion = New SqlConnection(stConexion)
            conexion.Open()
        Catch
            Response.Redirect(Application("PaginaError") & "?back=-1&err=0&ref=Base Datos: " & Application("BD") & ", Servidor: " & Application("Servidor") & "&error=" & Err.Description)
        End Try

        Try
            sql = "Select Descripcion, Placas From TVehiculos Where NumDepto = @NumDepto Order By Descripcion"
            DataAdapter = New SqlDataAdapter(sql, conexion)
            DataAdapter.SelectCommand.Parameters.AddWithValue("@NumDepto", DeptoOrigen.SelectedItem.Value)
            DataSet = New DataSet
            DataAdapter.Fill(DataSet, "TVehiculos")
            DatosVehiculos.DataSource = DataSet.Tables("TVehiculos").DefaultView
            DatosVehiculos.DataBind()
        Catch
            Response.Redirect(Application("PaginaError") & "?back=-1&err=33&error=" & Err.Description & "&sql=" & sql)
        End Try

        conexion.Close()
    End Sub

    Private Sub DatosConductores_PageIndexChanged(ByVal source As Object, ByVal e As  System.Web.UI.WebControls.DataGridPageChangedEventArgs) Handles DatosConductores.PageIndexChanged
        ' The new index is stored before rebinding, because DataBind renders whatever page
        ' CurrentPageIndex points to.
        DatosConductores.currentpageindex = e.NewPageIndex
        DoDataBindCond()
    End Sub

    Private Sub DatosVehiculos_PageIndexChanged(ByVal source As Object, ByVal e As  System.Web.UI.WebControls.DataGridPageChangedEventArgs) Handles DatosVehiculos.PageIndexChanged
        DatosVehiculos.currentpageindex = e.NewPageIndex
        DoDataBindVehi()
    End Sub

    ''' <summary>
    ''' Moves the selected department to the destination company as a single transaction. The
    ''' department, its drivers and its vehicles are reassigned. Movements the origin company
    ''' recorded for that department are detached. A log row is written. Any failing step rolls back
    ''' everything and redirects, which ends the request so no later step runs.
    ''' </summary>
    Private Sub BtnAceptar_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BtnAceptar.Click
        ' Stops when the page validators report a missing company or department selection.
        If Not Page.IsValid Then Exit Sub
        Dim command As New SqlCommand
        Dim conexion As SqlConnection
        Dim sql As String
        Dim stConexion As String = Application("Conexion")
        Dim transaction As SqlTransaction

        Try
            conexion = New SqlConnection(stConexion)
            conexion.Open()
            transaction = conexion.BeginTransaction("BajaProducto")
            command.Connection = conexion
            ' Every statement below runs through this one command and transaction, so a rollback
            ' in any step also undoes the steps before it.
            command.Transaction = transaction
        Catch
            Response.Redirect(Application("PaginaError") & "?back=-1&err=0&ref=Base Datos: " & Application("BD") & ", Servidor: " & Application("Servidor") & "&error=" & Err.Description)
        End Try

        Try
            sql = "Update TDeptos set NumEmpresa=@NumEmpresaDestino Where NumDepto=@NumDeptoOrigen"
            command.CommandText = sql
            ' Each step uses a different parameter set, so the parameters from the previous
            ' statement are cleared first.
            command.Parameters.Clear()
            command.Parameters.AddWithValue("@NumEmpresaDestino", EmpresaDestino.SelectedItem.Value)
            command.Parameters.AddWithValue("@NumDeptoOrigen", DeptoOrigen.SelectedItem.Value)
            command.ExecuteNonQuery()
        Catch
            transaction.Rollback()
            Response.Redirect(Application("PaginaError") & "?back=-1&err=401&error=" & Codificar.QuitarCambioDeLinea(Err.Description, sql))
        End Try

        Try
            ' Drivers and vehicles carry their own company number, and it is aligned with the
            ' department's new company.
            sql = "Update TConductores set NumEmpresa=@NumEmpresaDestino Where NumDepto=@NumDeptoOrigen"
            command.CommandText = sql
            command.Parameters.Clear()
            command.Parameters.AddWithValue("@NumEmpresaDestino", EmpresaDestino.SelectedItem.Value)
            command.Parameters.AddWithValue("@NumDeptoOrigen", DeptoOrigen.SelectedItem.Value)
            command.ExecuteNonQuery()
        Catch
            transaction.Rollback()
            Response.Redirect(Application("PaginaError") & "?back=-1&err=402&error=" & Codificar.QuitarCambioDeLinea(Err.Description, sql))
        End Try

        Try
            sql = "Update TVehiculos set NumEmpresa=@NumEmpresaDestino Where NumDepto=@NumDeptoOrigen"
            command.CommandText = sql
            command.Parameters.Clear()
            command.Parameters.AddWithValue("@NumEmpresaDestino", EmpresaDestino.SelectedItem.Value)
            command.Parameters.AddWithValue("@NumDeptoOrigen", DeptoOrigen.SelectedItem.Value)
            command.ExecuteNonQuery()
        Catch
            transaction.Rollback()
            Response.Redirect(Application("PaginaError") & "?back=-1&err=403&error=" & Codificar.QuitarCambioDeLinea(Err.Description, sql))
        End Try

        Try
            ' This must run after the TDeptos update. The last condition matches only movements
            ' whose company now differs from the department's owner. Example: department 7 moves
            ' from company 3 to 5. Movements with NumEmpresa 3 and NumDepto 7 now differ from 5,
            ' so their driver becomes the one named 'borrado.'. When origin and destination are
            ' the same company, no movement matches.
            sql = "Update TMovs set NumConductor = (Select NumConductor From TConductores Where SobreNombre = 'borrado.') Where NumConductor > 0 and NumEmpresa=@NumEmpresaOrigen and NumDepto=@NumDeptoOrigen and NumEmpresa<>(Select NumEmpresa From TDeptos Where NumDepto=@NumDeptoOrigen)"
            command.CommandText = sql
            command.Parameters.Clear()
            command.Parameters.AddWithValue("@NumEmpresaOrigen", EmpresaOrigen.SelectedItem.Value)
            command.Parameters.AddWithValue("@NumDeptoOrigen", DeptoOrigen.SelectedItem.Value)
            command.ExecuteNonQuery()
        Catch
            transaction.Rollback()
            Response.Redirect(Application("PaginaError") & "?back=-1&err=400&ref=Movimientos de los Conductores del Departamento&error=" & Codificar.QuitarCambioDeLinea(Err.Description, sql))
        End Try

        Try
            ' Same rule for vehicles: matching movements point to the vehicle whose plates are
            ' 'borrado.'. Rows with NumVehiculo 0 or less are left alone.
            sql = "Update TMovs set NumVehiculo = (Select NumVehiculo From TVehiculos Where Placas = 'borrado.') Where NumVehiculo > 0 and NumEmpresa=@NumEmpresaOrigen and NumDepto=@NumDeptoOrigen and NumEmpresa<>(Select NumEmpresa From TDeptos Where NumDepto=@NumDeptoOrigen)"
            command.CommandText = sql
            command.Parameters.Clear()
            command.Parameters.AddWithValue("@NumEmpresaOrigen", EmpresaOrigen.SelectedItem.Value)
            command.Parameters.AddWithValue("@NumDeptoOrigen", DeptoOrigen.SelectedItem.Value)
            command.ExecuteNonQuery()
        Catch
            transaction.Rollback()
            Response.Redirect(Application("PaginaError") & "?back=-1&err=400&ref=Movimientos de los Vehiculos del Departamento&error=" & Codificar.QuitarCambioDeLinea(Err.Description, sql))
        End Try

        Try
            ' This must be the last TMovs update, because the two above find movements by NumDepto
            ' = @NumDeptoOrigen. The department has already moved, so "top 1" picks another
            ' department still owned by the origin company. If there is none, a 'General'
            ' department is inserted and its identity is used. In the example, company 3's
            ' movements for department 7 are moved to that department.
            sql = "Declare @NumDepto int Select top 1 @NumDepto = NumDepto From TDeptos Where NumEmpresa = @NumEmpresaOrigen If @NumDepto is null Begin Insert Into TDeptos (Descripcion, NumEmpresa) Values ('General', @NumEmpresaOrigen) Set @NumDepto = @@IDENTITY End Update TMovs set NumDepto = @NumDepto Where NumEmpresa=@NumEmpresaOrigen and NumDepto=@NumDeptoOrigen and NumEmpresa<>(Select NumEmpresa From TDeptos Where NumDepto=@NumDeptoOrigen)"
            command.CommandText = sql
            command.Parameters.Clear()
            command.Parameters.AddWithValue("@NumEmpresaOrigen", EmpresaOrigen.SelectedItem.Value)
            command.Parameters.AddWithValue("@NumDeptoOrigen", DeptoOrigen.SelectedItem.Value)
            command.ExecuteNonQuery()
        Catch
            transaction.Rollback()
            Response.Redirect(Application("PaginaError") & "?back=-1&err=-1&error=" & Codificar.QuitarCambioDeLinea(Err.Description, sql))
        End Try

        Try
            sql = "Insert Into TBitacora (NumUsuario, NumEmpresa, NumDepto, Descripcion) Values (@NumUsuario,@NumEmpresaDestino,@NumDeptoOrigen,@Descripcion)"
            command.CommandText = sql
            command.Parameters.Clear()
            command.Parameters.AddWithValue("@NumUsuario", CNumUsuario.Text)
            command.Parameters.AddWithValue("@NumEmpresaDestino", EmpresaDestino.SelectedItem.Value.ToString)
            command.Parameters.AddWithValue("@NumDeptoOrigen", DeptoOrigen.SelectedItem.Value)
            ' Each company name is cut to 22 characters, so the description is at most 14 + 22 + 2
            ' + 22 = 60 characters.
            command.Parameters.AddWithValue("@Descripcion", "Transf Depto: " & Left(EmpresaOrigen.SelectedItem.Text,22) & ", " & Left(EmpresaDestino.SelectedItem.Text,22))
            command.ExecuteNonQuery()
        Catch
            transaction.Rollback()
            Response.Redirect(Application("PaginaError") & "?back=-1&err=118&ref=Transferencia de Departamento&error=" & Codificar.QuitarCambioDeLinea(Err.Description,sql))
        End Try

        ' Nothing above is permanent until this commit succeeds.
        Try
            transaction.Commit()
        Catch
            transaction.Rollback()
            Response.Redirect(Application("PaginaError") & "?back=-1&err=500&error=" & Codificar.QuitarCambioDeLinea(Err.Description,sql))
        Finally
            ' Finally also runs when the redirect in the Catch ends the request, so the connection
            ' is closed on both paths.
            conexion.Close()
        End Try
        ' The four message lines are read by selvoto.asp to confirm the transfer, using the names
        ' still selected on this page.
        Session("mensaje1") = "Departamento Transferido"
        Session("mensaje2") = "Empresa Origen: " & EmpresaOrigen.SelectedItem.Text
        Session("mensaje3") = "Departamento: " & DeptoOrigen.SelectedItem.Text
        Session("mensaje4") = "Empresa Destino: " & EmpresaDestino.SelectedItem.Text
        Response.Redirect("/centro/selvoto.asp?mensaje=1")
    End Sub
End Class
