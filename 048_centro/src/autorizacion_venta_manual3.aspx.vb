' centro.autorizacion_venta_manual3, the base class of ASP/autorizacion_venta_manual3.aspx.designer.vb,
' which no part holds: written from that class's controls, its twin 034 autorizacion_venta_manual2 and
' 012's pages. It answers a station's request for a manual sale (TVentasPorAutorizar, from 012's
' autorizacion_venta_manual) or, with no request in the query string, authorises a new one: the operator
' chooses the company, then the driver and/or vehicle its SecDespacho asks for, and the sale goes to
' TVentasPendientes with a code (CodAut) that 012's venta_autorizada shows and 012's _real page finishes
' it by; CodAut -1 tells the station the request was refused.
Public Class autorizacion_venta_manual3
    Inherits System.Web.UI.Page

    Protected WithEvents Mensaje As Global.BunnyBear.msgBox
    Protected WithEvents idenvalidar As System.Web.UI.HtmlControls.HtmlInputHidden
    Protected WithEvents idenvalidar2 As System.Web.UI.HtmlControls.HtmlInputHidden
    Protected WithEvents ad As System.Web.UI.HtmlControls.HtmlInputHidden
    Protected WithEvents na As System.Web.UI.HtmlControls.HtmlInputHidden
    Protected WithEvents ur As System.Web.UI.HtmlControls.HtmlInputHidden
    Protected WithEvents adaptador As System.Web.UI.HtmlControls.HtmlInputHidden
    Protected WithEvents opcion As System.Web.UI.HtmlControls.HtmlInputHidden
    Protected WithEvents Titulo As System.Web.UI.WebControls.Label
    Protected WithEvents CNumUsuario As System.Web.UI.WebControls.TextBox
    Protected WithEvents CNumEmpresa As System.Web.UI.WebControls.TextBox
    Protected WithEvents CNumConductor As System.Web.UI.WebControls.TextBox
    Protected WithEvents CNumVehiculo As System.Web.UI.WebControls.TextBox
    Protected WithEvents CTipoSaldoCond As System.Web.UI.WebControls.TextBox
    Protected WithEvents CTipoSaldoVehi As System.Web.UI.WebControls.TextBox
    Protected WithEvents CUnidadDeSaldoCond As System.Web.UI.WebControls.TextBox
    Protected WithEvents CUnidadDeSaldoVehi As System.Web.UI.WebControls.TextBox
    Protected WithEvents CRazonSocial As System.Web.UI.WebControls.TextBox
    Protected WithEvents CNombre As System.Web.UI.WebControls.TextBox
    Protected WithEvents CDescripcion As System.Web.UI.WebControls.TextBox
    Protected WithEvents CSecDespacho As System.Web.UI.WebControls.TextBox
    Protected WithEvents CProducto As System.Web.UI.WebControls.TextBox
    Protected WithEvents CPrecioProducto As System.Web.UI.WebControls.TextBox
    Protected WithEvents CMontoAut As System.Web.UI.WebControls.TextBox
    Protected WithEvents CNumVentaPorAutorizar As System.Web.UI.WebControls.TextBox
    Protected WithEvents LUsuario As System.Web.UI.WebControls.Label
    Protected WithEvents LRazonSocial As System.Web.UI.WebControls.Label
    Protected WithEvents LConductor As System.Web.UI.WebControls.Label
    Protected WithEvents LVehiculo As System.Web.UI.WebControls.Label
    Protected WithEvents PanelVentaManual As System.Web.UI.WebControls.Panel
    Protected WithEvents LRazonSocial2 As System.Web.UI.WebControls.Label
    Protected WithEvents BtnCambiarEmpresa As System.Web.UI.WebControls.Button
    Protected WithEvents LSiglas2 As System.Web.UI.WebControls.Label
    Protected WithEvents LSecDespacho As System.Web.UI.WebControls.Label
    Protected WithEvents DSecDespacho As System.Web.UI.WebControls.DropDownList
    Protected WithEvents LNumPosCarga As System.Web.UI.WebControls.Label
    Protected WithEvents CNumPosCarga As System.Web.UI.WebControls.TextBox
    Protected WithEvents RequiredFieldValidator1 As System.Web.UI.WebControls.RequiredFieldValidator
    Protected WithEvents LProducto As System.Web.UI.WebControls.Label
    Protected WithEvents DProducto As System.Web.UI.WebControls.DropDownList
    Protected WithEvents LNumEs As System.Web.UI.WebControls.Label
    Protected WithEvents DNumEs As System.Web.UI.WebControls.DropDownList
    Protected WithEvents LNombre2 As System.Web.UI.WebControls.Label
    Protected WithEvents BtnCambiarConductor As System.Web.UI.WebControls.Button
    Protected WithEvents LSobreNombre2 As System.Web.UI.WebControls.Label
    Protected WithEvents Conductor As System.Web.UI.WebControls.Panel
    Protected WithEvents LDescripcion2 As System.Web.UI.WebControls.Label
    Protected WithEvents BtnCambiarVehiculo As System.Web.UI.WebControls.Button
    Protected WithEvents LPlacas2 As System.Web.UI.WebControls.Label
    Protected WithEvents Vehiculo As System.Web.UI.WebControls.Panel
    Protected WithEvents LMontoAut As System.Web.UI.WebControls.Label
    Protected WithEvents LCodigoAut As System.Web.UI.WebControls.Label
    Protected WithEvents BtnAutorizar As System.Web.UI.WebControls.Button
    Protected WithEvents BtnBorrar As System.Web.UI.WebControls.Button
    Protected WithEvents BtnCancela As System.Web.UI.WebControls.Button
    Protected WithEvents PanelDatos As System.Web.UI.WebControls.Panel
    Protected WithEvents CBusquedaEmpresa As System.Web.UI.WebControls.TextBox
    Protected WithEvents BtnBuscarEmpresa As System.Web.UI.WebControls.Button
    Protected WithEvents DatosEmpresa As System.Web.UI.WebControls.DataGrid
    Protected WithEvents BtnRegresarEmpresa As System.Web.UI.WebControls.Button
    Protected WithEvents PanelEmpresas As System.Web.UI.WebControls.Panel
    Protected WithEvents CBusquedaConductor As System.Web.UI.WebControls.TextBox
    Protected WithEvents BtnBuscarConductor As System.Web.UI.WebControls.Button
    Protected WithEvents DatosConductor As System.Web.UI.WebControls.DataGrid
    Protected WithEvents BtnRegresarConductor As System.Web.UI.WebControls.Button
    Protected WithEvents PanelConductores As System.Web.UI.WebControls.Panel
    Protected WithEvents CBusquedaVehiculo As System.Web.UI.WebControls.TextBox
    Protected WithEvents BtnBuscarVehiculo As System.Web.UI.WebControls.Button
    Protected WithEvents DatosVehiculo As System.Web.UI.WebControls.DataGrid
    Protected WithEvents BtnRegresarVehiculo As System.Web.UI.WebControls.Button
    Protected WithEvents PanelVehiculos As System.Web.UI.WebControls.Panel
    Protected WithEvents forma As System.Web.UI.HtmlControls.HtmlForm

    Private Sub Page_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            Session("CadenaLID") = Identificador.ObtenerCadenaLID(Request.ServerVariables("REMOTE_ADDR"))
            Session("idenvalidar") = Identificador.ObtenerIdentificador(Application("Conexion"), Session("IDSession"), Session("idenvalidar"), Request("idenvalidar2"), ObtenerIDSession.Si)
            idenvalidar.Value = Session("idenvalidar")
        Catch
            Response.Redirect(Application("PaginaError") & "?back=-1&err=1100&error=" & Err.Description)
        End Try

        Dim SelvotoComb As New ClassSelvoto
        Select Case SelvotoComb.Permiso(Application("Conexion"), Session("idenvalidar"), 13)
            Case 0 : Response.Redirect(Application("PaginaError") & "?back=-1&err=0&ref=Base Datos: " & Application("BD") & ", Servidor: " & Application("Servidor") & "&error=" & Err.Description & "&sql=")
            Case -1 : Session("mensaje1") = "Usuario no tiene Privilegios"
                Session("mensaje2") = "Privilegio Denegado: Autorizar Venta Manual"
                Session("mensaje3") = "Opcion: Cargo y Abono a Empresa"
                Session("mensaje4") = ""
                Response.Redirect("/centro/selvoto.asp?mensaje=1")
            Case 1 : LUsuario.Text = SelvotoComb.SobreNombre
                CNumUsuario.Text = SelvotoComb.NumUsuario
            Case 2 : Session("mensaje1") = "Usuario Suspendido"
                Session("mensaje2") = "Pongase en Contacto con"
                Session("mensaje3") = "el Administrador del Sistema"
                Session("mensaje4") = ""
                Response.Redirect("/centro/selvoto.asp?mensaje=1")
        End Select

        If Not Page.IsPostBack Then
            Dim Sql As String
            Dim Ds As New DataSet
            Try
                Sql = "Select * From TTSecDespacho Where SecDespacho > 0 and Descripcion not like '%NO VALIDO%'"
                Dim Da As New SqlClient.SqlDataAdapter(Sql, CStr(Application("Conexion")))
                Da.Fill(Ds, "TTSecDespacho")
                Sql = "Select * From TProductos Where Producto > 0 and Tipo = 1"
                Da.SelectCommand.CommandText = Sql
                Da.Fill(Ds, "TProductos")
                Sql = "Select NumEs, RazonSocial From TEstaciones Where NumEs > 0 Order By NumEs"
                Da.SelectCommand.CommandText = Sql
                Da.Fill(Ds, "TEstaciones")
            Catch
                Response.Redirect(Application("PaginaError") & "?back=-1&err=-1&error=" & Codificar.QuitarCambioDeLinea(Err.Description, Sql))
            End Try
            Llenar(DSecDespacho, Ds.Tables("TTSecDespacho"), "Descripcion", "SecDespacho")
            Llenar(DProducto, Ds.Tables("TProductos"), "Descripcion", "Producto")
            Llenar(DNumEs, Ds.Tables("TEstaciones"), "RazonSocial", "NumEs")

            If Request("NumVentaPorAutorizar") <> "" Then
                ' The station's request: its data stay as it sent them; the company is looked for by its name.
                CNumVentaPorAutorizar.Text = Request("NumVentaPorAutorizar")
                LRazonSocial.Text = Server.HtmlEncode(Request("RazonSocial"))
                LConductor.Text = Server.HtmlEncode(Request("Conductor"))
                LVehiculo.Text = Server.HtmlEncode(Request("Vehiculo"))
                LNumEs.Text = Server.HtmlEncode(Request("NumEs"))
                LNumPosCarga.Text = Server.HtmlEncode(Request("NumPosCarga"))
                CNumPosCarga.Text = Request("NumPosCarga")
                LSecDespacho.Text = Server.HtmlEncode(Request("SecDespachoD"))
                CSecDespacho.Text = Request("SecDespacho")
                CProducto.Text = Request("Producto")
                LProducto.Text = DProducto.Items.FindByValue(CProducto.Text).Text
                CBusquedaEmpresa.Text = Request("RazonSocial")
                Mostrar(PanelEmpresas)
                Buscar(DatosEmpresa)
            Else
                ' Nueva Venta: the operator gives what a station's request would.
                PanelVentaManual.Visible = False
                BtnBorrar.Visible = False
                DSecDespacho.Visible = True
                DProducto.Visible = True
                DNumEs.Visible = True
                CNumPosCarga.Visible = True
                CSecDespacho.Text = DSecDespacho.SelectedValue
                CProducto.Text = DProducto.SelectedValue
                Siguiente()
            End If
        End If
    End Sub

    Private Sub Llenar(ByVal Lista As System.Web.UI.WebControls.DropDownList, ByVal Tabla As DataTable, ByVal Texto As String, ByVal Valor As String)
        Lista.DataTextField = Texto
        Lista.DataValueField = Valor
        Lista.DataSource = Tabla.DefaultView
        Lista.DataBind()
    End Sub

    ' Shows one of the four panels: the sale's data or one of the three searches.
    Private Sub Mostrar(ByVal Panel As System.Web.UI.WebControls.Panel)
        PanelDatos.Visible = Panel Is PanelDatos
        PanelEmpresas.Visible = Panel Is PanelEmpresas
        PanelConductores.Visible = Panel Is PanelConductores
        PanelVehiculos.Visible = Panel Is PanelVehiculos
    End Sub

    ' Binds a search grid to what its box holds: the companies on credit or debit, or the chosen company's
    ' drivers or vehicles.
    Private Sub Buscar(ByVal Datos As System.Web.UI.WebControls.DataGrid)
        Dim Sql As String
        Dim Busqueda As String
        Select Case Datos.ID
            Case "DatosEmpresa"
                Sql = "Select NumEmpresa, EstadoOper, Siglas, RazonSocial From TEmpresas Where TipoEmpresa in (1,2) and NumEmpresa > 0 and RazonSocial <> 'BORRADO.' and " & _
                    "(RazonSocial Like '%' + @Busqueda + '%' or Siglas Like '%' + @Busqueda + '%' or RFC Like '%' + @Busqueda + '%') Order By RazonSocial"
                Busqueda = CBusquedaEmpresa.Text
            Case "DatosConductor"
                Sql = "Select NumConductor, EstadoOper, SobreNombre, Nombre From TConductores Where NumEmpresa = @NumEmpresa and " & _
                    "(SobreNombre Like '%' + @Busqueda + '%' or Nombre Like '%' + @Busqueda + '%') Order By Nombre"
                Busqueda = CBusquedaConductor.Text
            Case Else
                Sql = "Select NumVehiculo, EstadoOper, Placas, Descripcion From TVehiculos Where NumEmpresa = @NumEmpresa and " & _
                    "(Placas Like '%' + @Busqueda + '%' or Descripcion Like '%' + @Busqueda + '%') Order By Descripcion"
                Busqueda = CBusquedaVehiculo.Text
        End Select
        Try
            Dim Da As New SqlClient.SqlDataAdapter(Sql, CStr(Application("Conexion")))
            Da.SelectCommand.Parameters.AddWithValue("@Busqueda", Busqueda)
            Da.SelectCommand.Parameters.AddWithValue("@NumEmpresa", Val(CNumEmpresa.Text))
            Dim Ds As New DataSet
            Da.Fill(Ds, "Datos")
            Datos.DataSource = Ds.Tables("Datos").DefaultView
            Datos.DataBind()
        Catch
            Response.Redirect(Application("PaginaError") & "?back=-2&err=-1&error=" & Codificar.QuitarCambioDeLinea(Err.Description, Sql))
        End Try
    End Sub

    ' After a choice: the driver and the vehicle the dispatch sequence asks for (1 driver, 2 vehicle,
    ' 3 and 4 both) are chosen in turn; then the sale's data with the amount that can be authorised.
    Private Sub Siguiente()
        Dim ConConductor As Boolean = CSecDespacho.Text <> "2"
        Dim ConVehiculo As Boolean = CSecDespacho.Text <> "1"
        Conductor.Visible = ConConductor
        Vehiculo.Visible = ConVehiculo
        If CNumEmpresa.Text <> "" And ConConductor And CNumConductor.Text = "" Then
            Mostrar(PanelConductores)
            Buscar(DatosConductor)
        ElseIf CNumEmpresa.Text <> "" And ConVehiculo And CNumVehiculo.Text = "" Then
            Mostrar(PanelVehiculos)
            Buscar(DatosVehiculo)
        Else
            Mostrar(PanelDatos)
            MontoAutorizado()
        End If
    End Sub

    ' The amount the sale may reach: the company's available credit (balance plus credit limit), no more
    ' than the driver's and the vehicle's available budget (CreditoMax, in litres at the product's price).
    Private Sub MontoAutorizado()
        Dim Sql As String
        If CNumEmpresa.Text = "" Then Exit Sub
        If (CSecDespacho.Text <> "2" And CNumConductor.Text = "") Or (CSecDespacho.Text <> "1" And CNumVehiculo.Text = "") Then Exit Sub
        Try
            Sql = "Select Empresa=(Select Saldo + CreditoMaximo From TEmpresas Where NumEmpresa = @NumEmpresa), " & _
                "Conductor=(Select CreditoMax * (Case UnidadDeSaldo When 1 Then (Select Precio From TProductos Where Producto = @Producto) Else 1 End) From TConductores Where NumConductor = @NumConductor), " & _
                "Vehiculo=(Select CreditoMax * (Case UnidadDeSaldo When 1 Then (Select Precio From TProductos Where Producto = @Producto) Else 1 End) From TVehiculos Where NumVehiculo = @NumVehiculo)"
            Dim Cmd As New SqlClient.SqlCommand(Sql, New SqlClient.SqlConnection(Application("Conexion")))
            Cmd.Parameters.AddWithValue("@NumEmpresa", Val(CNumEmpresa.Text))
            Cmd.Parameters.AddWithValue("@NumConductor", Val(CNumConductor.Text))
            Cmd.Parameters.AddWithValue("@NumVehiculo", Val(CNumVehiculo.Text))
            Cmd.Parameters.AddWithValue("@Producto", Val(CProducto.Text))
            Cmd.Connection.Open()
            Dim Dr As SqlClient.SqlDataReader = Cmd.ExecuteReader()
            Dr.Read()
            Dim Monto As Decimal = Dr("Empresa")
            If CSecDespacho.Text <> "2" Then Monto = Math.Min(Monto, Dr("Conductor"))
            If CSecDespacho.Text <> "1" Then Monto = Math.Min(Monto, Dr("Vehiculo"))
            Cmd.Connection.Close()
            CMontoAut.Text = Math.Round(Monto, 2).ToString()
            LMontoAut.Text = FormatCurrency(CMontoAut.Text)
        Catch
            Response.Redirect(Application("PaginaError") & "?back=-1&err=-1&error=" & Codificar.QuitarCambioDeLinea(Err.Description, Sql))
        End Try
    End Sub

    Private Sub DatosEmpresa_ItemCommand(ByVal source As Object, ByVal e As System.Web.UI.WebControls.DataGridCommandEventArgs) Handles DatosEmpresa.ItemCommand
        If e.CommandName = "Select" Then
            CNumEmpresa.Text = e.Item.Cells(0).Text
            LSiglas2.Text = e.Item.Cells(2).Text
            LRazonSocial2.Text = e.Item.Cells(3).Text
            ' Another company's driver and vehicle no longer hold.
            CNumConductor.Text = ""
            CNumVehiculo.Text = ""
            LNombre2.Text = ""
            LSobreNombre2.Text = ""
            LDescripcion2.Text = ""
            LPlacas2.Text = ""
            Siguiente()
        End If
    End Sub

    Private Sub DatosConductor_ItemCommand(ByVal source As Object, ByVal e As System.Web.UI.WebControls.DataGridCommandEventArgs) Handles DatosConductor.ItemCommand
        If e.CommandName = "Select" Then
            CNumConductor.Text = e.Item.Cells(0).Text
            LSobreNombre2.Text = e.Item.Cells(2).Text
            LNombre2.Text = e.Item.Cells(3).Text
            Siguiente()
        End If
    End Sub

    Private Sub DatosVehiculo_ItemCommand(ByVal source As Object, ByVal e As System.Web.UI.WebControls.DataGridCommandEventArgs) Handles DatosVehiculo.ItemCommand
        If e.CommandName = "Select" Then
            CNumVehiculo.Text = e.Item.Cells(0).Text
            LPlacas2.Text = e.Item.Cells(2).Text
            LDescripcion2.Text = e.Item.Cells(3).Text
            Siguiente()
        End If
    End Sub

    Private Sub Datos_PageIndexChanged(ByVal source As Object, ByVal e As System.Web.UI.WebControls.DataGridPageChangedEventArgs) Handles DatosEmpresa.PageIndexChanged, DatosConductor.PageIndexChanged, DatosVehiculo.PageIndexChanged
        source.CurrentPageIndex = e.NewPageIndex
        Buscar(source)
    End Sub

    Private Sub BtnBuscarEmpresa_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnBuscarEmpresa.Click, BtnCambiarEmpresa.Click
        DatosEmpresa.CurrentPageIndex = 0
        Mostrar(PanelEmpresas)
        Buscar(DatosEmpresa)
    End Sub

    Private Sub BtnBuscarConductor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnBuscarConductor.Click, BtnCambiarConductor.Click
        DatosConductor.CurrentPageIndex = 0
        Mostrar(PanelConductores)
        Buscar(DatosConductor)
    End Sub

    Private Sub BtnBuscarVehiculo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnBuscarVehiculo.Click, BtnCambiarVehiculo.Click
        DatosVehiculo.CurrentPageIndex = 0
        Mostrar(PanelVehiculos)
        Buscar(DatosVehiculo)
    End Sub

    Private Sub BtnRegresar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnRegresarEmpresa.Click, BtnRegresarConductor.Click, BtnRegresarVehiculo.Click
        Mostrar(PanelDatos)
    End Sub

    Private Sub DSecDespacho_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles DSecDespacho.SelectedIndexChanged
        CSecDespacho.Text = DSecDespacho.SelectedValue
        Siguiente()
    End Sub

    Private Sub DProducto_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles DProducto.SelectedIndexChanged
        CProducto.Text = DProducto.SelectedValue
        MontoAutorizado()
    End Sub

    ' Authorises the sale: a new code no other sale holds, the sale the station reads back and finishes
    ' by it (CodAut2 '0' until then), and the request is answered.
    Private Sub BtnAutorizar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnAutorizar.Click
        Dim NumEs As String = LNumEs.Text
        If DNumEs.Visible Then NumEs = DNumEs.SelectedValue
        LCodigoAut.Text = Responder("Insert Into TVentasPendientes (NumVentaPorAutorizar, NumEs, NumPosCarga, Producto, Precio, MontoAut, SecDespacho, RazonSocial, " & _
            "NumEmpresa, NumConductor, NumVehiculo, CodAut, CodAut2) Select @NumVentaPorAutorizar, @NumEs, @NumPosCarga, Producto, Precio, @MontoAut, @SecDespacho, " & _
            "(Select RazonSocial From TEmpresas Where NumEmpresa = @NumEmpresa), @NumEmpresa, @NumConductor, @NumVehiculo, @CodAut, '0' From TProductos Where Producto = @Producto", 0, NumEs)
        LCodigoAut.Visible = True
        BtnAutorizar.Visible = False
    End Sub

    ' Refuses the request: the station's popup reads CodAut -1, says so and deletes the row.
    Private Sub BtnBorrar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnBorrar.Click
        Responder("Insert Into TVentasPendientes (NumVentaPorAutorizar, NumEs, NumPosCarga, RazonSocial, CodAut) " & _
            "Select NumVentaPorAutorizar, NumEs, NumPosCarga, RazonSocial, @CodAut From TVentasPorAutorizar Where NumVentaPorAutorizar = @NumVentaPorAutorizar", -1, "")
        Response.Redirect("/centro/jalvero/operacion/ventascombustibles/autorizacion_venta_manual2.aspx")
    End Sub

    ' In one transaction: the TVentasPendientes row Sql inserts with the code CodAut (0: a new random one
    ' no other sale holds) and the deletion of the request; gives back the code.
    Private Function Responder(ByVal Sql As String, ByVal CodAut As Integer, ByVal NumEs As String) As Integer
        Dim Cmd As New SqlClient.SqlCommand
        Dim Tx As SqlClient.SqlTransaction
        Try
            Cmd.Connection = New SqlClient.SqlConnection(Application("Conexion"))
            Cmd.Connection.Open()
            Tx = Cmd.Connection.BeginTransaction()
            Cmd.Transaction = Tx
        Catch
            Response.Redirect(Application("PaginaError") & "?back=-1&err=0&ref=Base Datos: " & Application("BD") & ", Servidor: " & Application("Servidor") & "&error=" & Codificar.QuitarCambioDeLinea(Err.Description, ""))
        End Try
        Try
            Cmd.CommandText = "Select count(*) From TVentasPendientes Where CodAut = @CodAut"
            Do While CodAut = 0
                CodAut = Matematicas.Aleatorio(10000, 99999)
                Cmd.Parameters.Clear()
                Cmd.Parameters.AddWithValue("@CodAut", CodAut.ToString())
                If Cmd.ExecuteScalar() > 0 Then CodAut = 0
            Loop
            Cmd.Parameters.Clear()
            Cmd.Parameters.AddWithValue("@CodAut", CodAut.ToString())
            Cmd.Parameters.AddWithValue("@NumVentaPorAutorizar", Val(CNumVentaPorAutorizar.Text))
            Cmd.Parameters.AddWithValue("@NumEs", Val(NumEs))
            Cmd.Parameters.AddWithValue("@NumPosCarga", Val(CNumPosCarga.Text))
            Cmd.Parameters.AddWithValue("@Producto", Val(CProducto.Text))
            Cmd.Parameters.AddWithValue("@MontoAut", Val(CMontoAut.Text))
            Cmd.Parameters.AddWithValue("@SecDespacho", Val(CSecDespacho.Text))
            Cmd.Parameters.AddWithValue("@NumEmpresa", Val(CNumEmpresa.Text))
            Cmd.Parameters.AddWithValue("@NumConductor", IIf(CSecDespacho.Text <> "2", Val(CNumConductor.Text), 0))
            Cmd.Parameters.AddWithValue("@NumVehiculo", IIf(CSecDespacho.Text <> "1", Val(CNumVehiculo.Text), 0))
            Cmd.CommandText = Sql
            Cmd.ExecuteNonQuery()
            Cmd.CommandText = "Delete From TVentasPorAutorizar Where NumVentaPorAutorizar = @NumVentaPorAutorizar"
            Cmd.ExecuteNonQuery()
            Tx.Commit()
        Catch
            Tx.Rollback()
            Response.Redirect(Application("PaginaError") & "?back=-1&err=-1&error=" & Codificar.QuitarCambioDeLinea(Err.Description, Cmd.CommandText))
        Finally
            Cmd.Connection.Close()
        End Try
        Return CodAut
    End Function

    Private Sub BtnCancela_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnCancela.Click
        Response.Redirect("/centro/jalvero/operacion/ventascombustibles/autorizacion_venta_manual2.aspx")
    End Sub
End Class
