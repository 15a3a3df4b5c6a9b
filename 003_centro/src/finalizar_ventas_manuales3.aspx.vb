' centro.finalizar_ventas_manuales3, the base class of ASP/finalizar_ventas_manuales3.aspx.vb, which no
' part holds: finalizar_ventas_basadas_en_tickets3 without the station's folio. The sale's product is
' chosen from the fuel products (its price shown, its code kept) and its amount typed; VentaManual
' books it and the station's actualizar_folio_CR2 confirms it (its answer in LMensaje2).
Imports System
Imports System.Web
Imports System.Web.UI.WebControls
Imports System.Web.UI.HtmlControls
Imports System.Data
Imports System.Data.SqlClient
Imports System.Drawing

Public Class finalizar_ventas_manuales3
    Inherits System.Web.UI.Page

    Protected WithEvents Mensaje As BunnyBear.msgBox
    Protected WithEvents idenvalidar As HtmlInputHidden
    Protected WithEvents idenvalidar2 As HtmlInputHidden
    Protected WithEvents ad As HtmlInputHidden
    Protected WithEvents na As HtmlInputHidden
    Protected WithEvents ur As HtmlInputHidden
    Protected WithEvents adaptador As HtmlInputHidden
    Protected WithEvents opcion As HtmlInputHidden
    Protected WithEvents Titulo As Label
    Protected WithEvents LCentro As Label
    Protected WithEvents LUsuarioRemoto As Label
    Protected WithEvents LEstacion As Label
    Protected WithEvents LConn As Label
    Protected WithEvents CNumEmpresa As TextBox
    Protected WithEvents CRazonSocial As TextBox
    Protected WithEvents CNumUsuario As TextBox
    Protected WithEvents Textbox1 As TextBox
    Protected WithEvents Avance As HtmlInputHidden
    Protected WithEvents CDirIPConexion As TextBox
    Protected WithEvents CNumCentro As TextBox
    Protected WithEvents CBusqueda As TextBox
    Protected WithEvents BtnBuscar As Button
    Protected WithEvents BtnReintentar As Button
    Protected WithEvents DatosEmpresa As DataGrid
    Protected WithEvents LRazonSocial As Label
    Protected WithEvents LSiglas As Label
    Protected WithEvents LEstadoOperEmp As Label
    Protected WithEvents LEstacion2 As Label
    Protected WithEvents LetreroMontoCantidad As Label
    Protected WithEvents CMonto As TextBox
    Protected WithEvents Requiredfieldvalidator1 As RequiredFieldValidator
    Protected WithEvents Rangevalidator1 As RangeValidator
    Protected WithEvents CDescripcion As TextBox
    Protected WithEvents RRazonSocial As RequiredFieldValidator
    Protected WithEvents VRazonSocial As RegularExpressionValidator
    Protected WithEvents CFecha As HtmlInputText
    Protected WithEvents CHora As TextBox
    Protected WithEvents VFechaCaducidad As RequiredFieldValidator
    Protected WithEvents VHoraDeEjecucion As RequiredFieldValidator
    Protected WithEvents REHora As RangeValidator
    Protected WithEvents CProducto As DropDownList
    Protected WithEvents CProductoSelvoto As TextBox
    Protected WithEvents LPrecio As Label
    Protected WithEvents CNumDepto As DropDownList
    Protected WithEvents CNumConductor As DropDownList
    Protected WithEvents CNumVehiculo As DropDownList
    Protected WithEvents REFechaCaducidadMayor As CompareValidator
    Protected WithEvents REFechaCaducidadMenor As CompareValidator
    Protected WithEvents chkImprimirTicket As CheckBox
    Protected WithEvents LMensaje2 As Label
    Protected WithEvents BtnAceptar As Button
    Protected WithEvents BtnCancelar As Button
    Protected WithEvents PanelEmpresa As Panel
    Protected WithEvents PanelEmpresas As Panel
    Protected WithEvents PanelBusquedaEmpresa As Panel
    Protected WithEvents LInfo As Label
    Protected WithEvents PanelInfo As Panel
    Protected WithEvents forma As HtmlForm

    Private Sub Page_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim conn As SqlConnection
        Dim dr As SqlDataReader

        ' Introducir aquí el código de usuario para inicializar la página
        If Request("ad") = "" Then
            Try
                Session("CadenaLID") = Identificador.ObtenerCadenaLID(Request.ServerVariables("REMOTE_ADDR"))
                Session("idenvalidar") = Identificador.ObtenerIdentificador(Application("Conexion"), Session("IDSession"), Session("idenvalidar"), Request("idenvalidar2"), ObtenerIDSession.Si)
                idenvalidar.Value = Session("idenvalidar")
            Catch
                Response.Redirect(Application("PaginaError") & "?back=-1&err=1100&error=" & Err.Description)
            End Try
            Dim Numpermiso As Integer
            Dim obj As ClassSelvoto = New ClassSelvoto
            Numpermiso = obj.Permiso(Application("Conexion"), Session("idenvalidar"), 13)
            Select Case Numpermiso
                Case 0
                    Response.Redirect(Application("PaginaError") & "?back=-1&err=0&ref=Base Datos: " & Application("BD") & ", Servidor: " & Application("Servidor") & "&error=" & Err.Description)
                Case -1
                    Session("mensaje1") = "Usuario no tiene Privilegios"
                    Session("mensaje2") = "Privilegio Denegado: Finalizar Venta Manual"
                    Session("mensaje3") = "Opcion: Cargo y Abono a Empresa"
                    Session("mensaje4") = ""
                    Response.Redirect("/centro/selvoto.asp?mensaje=1")
                Case 1
                    CNumUsuario.Text = obj.NumUsuario
                Case 2
                    Session("mensaje1") = "Usuario Suspendido"
                    Session("mensaje2") = "Pongase en Contacto con"
                    Session("mensaje3") = "el Administrador del Sistema"
                    Session("mensaje4") = ""
                    Response.Redirect("/centro/selvoto.asp?mensaje=1")
            End Select
            Session("UR") = -1
            Session("NumEs") = Request("NumEs")
            LUsuarioRemoto.Text = "USUARIO LOCAL "
        Else
            ad.Value = Request("ad")
            na.Value = Request("na")
            ur.Value = Request("ur")

            Dim NumPermiso As Integer
            Dim obj As ClassSelvoto = New ClassSelvoto
            Session("NumEs") = Request("na")
            NumPermiso = obj.PermisoRemoto(Application("Conexion"), Request("ad"), 3)
            Select Case NumPermiso
                Case 0
                    Response.Redirect(Application("PaginaError") & "?back=-1&err=0&ref=Base Datos: " & Application("BD") & ", Servidor: " & Application("Servidor") & "&error=" & Err.Description)
                Case -1
                    Session("mensaje1") = "Usuario no tiene Privilegios"
                    Session("mensaje2") = "Privilegio Denegado: Finalizar Venta Manual"
                    Session("mensaje3") = "Opcion: OpcionesRemoto No. 3"
                    Session("mensaje4") = ""
                    Response.Redirect("/centro/selvoto.asp?mensaje=1")
                    Exit Sub
                Case 1
                    CNumUsuario.Text = obj.NumUsuario
                Case 2
                    Session("mensaje1") = "Usuario Suspendido"
                    Session("mensaje2") = "Pongase en Contacto con"
                    Session("mensaje3") = "el Administrador del Sistema"
                    Session("mensaje4") = ""
                    Response.Redirect("/centro/selvoto.asp?mensaje=1")
            End Select
            LUsuarioRemoto.Text = "USUARIO REMOTO "
            Session("UR") = Request("ur")
        End If
        If Not Page.IsPostBack Then
            If Session("FechaFacturacion") <> "" Then
                CFecha.Value = Session("FechaFacturacion")
                CHora.Text = Session("HoraFacturacion")
            Else
                CFecha.Value = FormatDateTime(Now, DateFormat.ShortDate)
                CHora.Text = Fechas.Hora4(FormatDateTime(Now, DateFormat.ShortTime))
            End If
            REFechaCaducidadMayor.ValueToCompare = FormatDateTime(Now, DateFormat.ShortDate)
            CBusqueda.Attributes.Add("onkeypress", "javascript: submitbuscar('BtnBuscar');") 'Enter y Buscar
            CDescripcion.Attributes.Add("onkeypress", "javascript: submitbuscar('BtnAceptar');")

            If Session("CBusqueda") <> "" Then
                CBusqueda.Text = Session("CBusqueda")
            End If
            Dim cmd As SqlCommand = New SqlCommand
            Dim CadConn As String
            CadConn = Application("Conexion")
            Try
                conn = New SqlConnection(CadConn)
                conn.Open()
                cmd.Connection = conn
            Catch
                Response.Redirect(Application("PaginaError") & "?back=-1&err=0&ref=Base Datos: " & Application("BD") & ", Servidor: " & Application("Servidor") & "&error=" & Codificar.QuitarCambioDeLinea(Err.Description, ""))
            End Try
            Dim strsql As String
            Dim RespuestaStr As String

            Try
                strsql = "Select FechaCadMovs From TUsuarios Where NumUsuario = @NumUsuario"
                cmd.CommandText = strsql
                cmd.Parameters.AddWithValue("@NumUsuario", CNumUsuario.Text)
                dr = cmd.ExecuteReader

                dr.Read()
                Dim FechaCadMovs As Date = dr("FechaCadMovs")
                Dim Minutos As Long = DateDiff(DateInterval.Minute, CDate("28-01-1979"), FechaCadMovs)
                REFechaCaducidadMenor.ValueToCompare = Fechas.Fecha(DateAdd(DateInterval.Minute, -Minutos, Now()))
            Catch
            Finally
                dr.Close()
            End Try

            Try
                'Obtener Direccion IP de la estacion
                strsql = "Select DirIPConexion, Siglas From TEstaciones Where NumEs = @NumEs"
                cmd.CommandText = strsql
                cmd.Parameters.AddWithValue("@NumEs", Session("NumEs").ToString)
                dr = cmd.ExecuteReader

                dr.Read()
                CDirIPConexion.Text = dr("DirIPConexion").ToString.Trim
                LEstacion.Text = UCase(dr("Siglas"))
                LEstacion2.Text = UCase(dr("Siglas"))
            Catch
            Finally
                dr.Close()
            End Try

            Try
                'Llenar Productos (combustibles)
                strsql = "Select Producto, Descripcion From TProductos Where Producto > 0 and Tipo = 1"
                cmd.CommandText = strsql
                dr = cmd.ExecuteReader
                CProducto.DataTextField = "Descripcion"
                CProducto.DataValueField = "Producto"
                CProducto.DataSource = dr
                CProducto.DataBind()
            Catch
            Finally
                dr.Close()
            End Try

            Try
                'Obtener el Centro 
                strsql = "Select NumCentro, Siglas From TCentrosSelvoto Where NumCentro > 0 and Siglas <> 'BORRADO.'"
                cmd.CommandText = strsql
                dr = cmd.ExecuteReader
                dr.Read()
                LCentro.Text = dr("Siglas")
                CNumCentro.Text = dr("NumCentro")
                dr.Close()
            Catch
            Finally
                conn.Close()
            End Try
            CProducto_SelectedIndexChanged(CProducto, EventArgs.Empty)

            RespuestaStr = Codificar.StringGetWebPage("http://" & CDirIPConexion.Text.Trim & "/radecred/verificar_estacion.aspx?NumEs=" & Session("NumEs").ToString, "1000")
            If UCase(RespuestaStr) = "OK" Then
                LConn.Text = "Conn OK"
                LConn.ForeColor = Color.Green
            Else
                LConn.Text = "Conn Error"
                LConn.ForeColor = Color.Red
                BtnBuscar.Enabled = False
                BtnReintentar.Visible = True
            End If

        End If
    End Sub

    Private Sub BtnBuscar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnBuscar.Click
        Session("CBusqueda") = CBusqueda.Text
        BuscarEmpresas()
    End Sub

    Protected Sub BuscarEmpresas()
        Session("CBusqueda") = CBusqueda.Text
        DoDataBind()
        Try
            CNumEmpresa.Text = DatosEmpresa.Items(0).Cells(0).Text
            LSiglas.Text = DatosEmpresa.Items(0).Cells(2).Text
            LRazonSocial.Text = DatosEmpresa.Items(0).Cells(3).Text
            LEstadoOperEmp.Text = DatosEmpresa.Items(0).Cells(7).Text
            PanelEmpresa.Visible = True
            PanelEmpresas.Visible = True
            Javascript.SetFocusControl("CMonto", Page)
        Catch
            PanelEmpresa.Visible = False
            PanelEmpresas.Visible = False
            Mensaje.alert("No se Encontro Ninguna Empresa")
        End Try
    End Sub

    Protected Sub DoDataBind()
        Dim CadConn As String
        Dim DB_adapter As SqlDataAdapter
        Dim DB_DataSet As DataSet
        Dim strsql As String
        CadConn = Application("Conexion")
        Dim conn As SqlConnection
        Try
            conn = New SqlConnection(CadConn)
            conn.Open()
        Catch
            Response.Redirect(Application("PaginaError") & "?back=-1&err=0&ref=Base Datos: " & Application("BD") & ", Servidor: " & Application("Servidor") & "&error=" & Codificar.QuitarCambioDeLinea(Err.Description, ""))
        End Try
        Try
            strsql = "Select Top 3 NumEmpresa, Siglas, RazonSocial, RFC, " & _
                    "Round(Saldo,2) as Saldo, EstadoOper, " & _
                    "EstadoOperEmp=(Select Descripcion From TTEstadoOper Where EstadoOper = TEmpresas.EstadoOper) " & _
                    "From TEmpresas Where TipoEmpresa in (1,2) and NumEmpresa > 0 and " & _
                    "(Select Count(*) From TDeptos Where NumEmpresa = TEmpresas.NumEmpresa) > 0 and " & _
                    "RazonSocial <> 'BORRADO.' and " & _
                    "(RazonSocial Like '%' + @Busqueda + '%' or " & _
                    "Siglas Like '%' + @Busqueda + '%' or " & _
                    "RFC Like '%' + @Busqueda + '%') " & _
                    "Order By RazonSocial"
            DB_adapter = New SqlDataAdapter(strsql, conn)
            DB_adapter.SelectCommand.Parameters.AddWithValue("@Busqueda", CStr(Session("CBusqueda")) & "")
            DB_DataSet = New DataSet()
            DB_adapter.Fill(DB_DataSet, "TEmpresas")
            DatosEmpresa.DataSource = DB_DataSet.Tables("TEmpresas").DefaultView
            DatosEmpresa.DataBind()
            DatosEmpresa.Visible = True

            For i As Integer = 0 To DatosEmpresa.Items.Count - 1 'Se Usa este ciclo porque se obtiene el valor de cada Item de la tabla
                If DatosEmpresa.Items(i).Cells(1).Text = "0" Then ' a traves de la fila(i)
                    DatosEmpresa.Items(i).BackColor = Color.Red
                    DatosEmpresa.Items(i).ForeColor = Color.White
                End If
            Next
        Catch
            Response.Redirect(Application("PaginaError") & "?back=-2&err=-1&error=" & Codificar.QuitarCambioDeLinea(Err.Description, strsql))
        End Try

        'Llenar los datos de un cliente con Poder
        If DatosEmpresa.Items.Count > 0 Then
            'Llenar Deptos
            Try
                strsql = "Select NumDepto, Descripcion From TDeptos Where NumEmpresa = @NumEmpresa"
                DB_adapter.SelectCommand.CommandText = strsql
                DB_adapter.SelectCommand.Parameters.AddWithValue("@NumEmpresa", DatosEmpresa.Items(0).Cells(0).Text)
                DB_adapter.Fill(DB_DataSet, "TDeptos")
                CNumDepto.DataTextField = "Descripcion"
                CNumDepto.DataValueField = "NumDepto"
                CNumDepto.DataSource = DB_DataSet.Tables("TDeptos").DefaultView
                CNumDepto.DataBind()
            Catch
                Response.Redirect(Application("PaginaError") & "?back=-2&err=1009&error=" & Codificar.QuitarCambioDeLinea(Err.Description, strsql))
            End Try

            'Llenar Conductores
            Try
                strsql = "Select NumConductor, SobreNombre From TConductores Where NumEmpresa in (@NumEmpresa,0) and NumDepto in (@NumDepto,0) Order By SobreNombre"
                DB_adapter.SelectCommand.CommandText = strsql
                DB_adapter.SelectCommand.Parameters.AddWithValue("@NumDepto", CNumDepto.SelectedItem.Value.ToString)
                DB_adapter.Fill(DB_DataSet, "TConductores")
                CNumConductor.DataTextField = "SobreNombre"
                CNumConductor.DataValueField = "NumConductor"
                CNumConductor.DataSource = DB_DataSet.Tables("TConductores").DefaultView
                CNumConductor.DataBind()
            Catch
                Response.Redirect(Application("PaginaError") & "?back=-2&err=-1&error=" & Codificar.QuitarCambioDeLinea(Err.Description, strsql))
            End Try

            'Llenar Vehiculos
            Try

                strsql = "Select NumVehiculo, Placas From TVehiculos Where NumEmpresa in (@NumEmpresa,0) and NumDepto in (@PrimerDepto,0) Order By Placas"
                DB_adapter.SelectCommand.CommandText = strsql
                DB_adapter.SelectCommand.Parameters.AddWithValue("@PrimerDepto", CNumDepto.Items(0).Value.ToString)
                DB_adapter.Fill(DB_DataSet, "TVehiculos")
                CNumVehiculo.DataTextField = "Placas"
                CNumVehiculo.DataValueField = "NumVehiculo"
                CNumVehiculo.DataSource = DB_DataSet.Tables("TVehiculos").DefaultView
                CNumVehiculo.DataBind()
            Catch
                Response.Redirect(Application("PaginaError") & "?back=-2&err=-1&error=" & Codificar.QuitarCambioDeLinea(Err.Description, strsql))
            Finally
                conn.Close()
            End Try
        Else
            conn.Close()
            Mensaje.alert("No se Encontro Ninguna Empresa")
        End If
    End Sub

    Private Sub DatosEmpresa_ItemCommand(ByVal source As Object, ByVal e As System.Web.UI.WebControls.DataGridCommandEventArgs) Handles DatosEmpresa.ItemCommand
        Dim conn As SqlConnection
        Dim cmd As SqlCommand
        Dim dr As SqlDataReader
        Dim strsql As String
        Dim CadConn As String
        cmd = New SqlCommand

        CadConn = Application("Conexion")
        Try
            conn = New SqlConnection(CadConn)
            conn.Open()
            cmd.Connection = conn
        Catch
            Response.Redirect(Application("PaginaError") & "?back=-1&err=0&ref=Base Datos: " & Application("BD") & ", Servidor: " & Application("Servidor") & "&error=" & Codificar.QuitarCambioDeLinea(Err.Description, ""))
        End Try

        'Llenar Deptos
        Try
            strsql = "Select NumDepto, Descripcion From TDeptos Where NumEmpresa = @NumEmpresa"
            cmd.CommandText = strsql
            cmd.Parameters.AddWithValue("@NumEmpresa", e.Item.Cells(0).Text)
            dr = cmd.ExecuteReader
            CNumDepto.DataTextField = "Descripcion"
            CNumDepto.DataValueField = "NumDepto"
            CNumDepto.DataSource = dr
            CNumDepto.DataBind()
            dr.Close()
        Catch
            Response.Redirect(Application("PaginaError") & "?back=-2&err=-1&error=" & Codificar.QuitarCambioDeLinea(Err.Description, strsql))
        End Try

        'Llenar Conductores
        Try
            strsql = "Select NumConductor, SobreNombre From TConductores Where NumEmpresa in (@NumEmpresa,0) and NumDepto in (@NumDepto,0) Order By SobreNombre"
            cmd.CommandText = strsql
            cmd.Parameters.AddWithValue("@NumDepto", CNumDepto.SelectedItem.Value.ToString)
            dr = cmd.ExecuteReader
            CNumConductor.DataTextField = "SobreNombre"
            CNumConductor.DataValueField = "NumConductor"
            CNumConductor.DataSource = dr
            CNumConductor.DataBind()
            dr.Close()
        Catch
            Response.Redirect(Application("PaginaError") & "?back=-2&err=-1&error=" & Codificar.QuitarCambioDeLinea(Err.Description, strsql))
        End Try

        'Llenar Vehiculos
        Try

            strsql = "Select NumVehiculo, Placas From TVehiculos Where NumEmpresa in (@NumEmpresa,0) and NumDepto in (@PrimerDepto,0) Order By Placas"
            cmd.CommandText = strsql
            cmd.Parameters.AddWithValue("@PrimerDepto", CNumDepto.Items(0).Value.ToString)
            dr = cmd.ExecuteReader
            CNumVehiculo.DataTextField = "Placas"
            CNumVehiculo.DataValueField = "NumVehiculo"
            CNumVehiculo.DataSource = dr
            CNumVehiculo.DataBind()
            dr.Close()
        Catch
            Response.Redirect(Application("PaginaError") & "?back=-2&err=-1&error=" & Codificar.QuitarCambioDeLinea(Err.Description, strsql))
        Finally
            conn.Close()
        End Try

        If e.Item.Cells(0).Text > "0" Then
            CNumEmpresa.Text = e.Item.Cells(0).Text
            LRazonSocial.Text = e.Item.Cells(3).Text
            LSiglas.Text = e.Item.Cells(2).Text
            LEstadoOperEmp.Text = e.Item.Cells(7).Text
            Javascript.SetFocusControl("CDescripcion", Page)
        End If

    End Sub

    Private Sub BtnAceptar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnAceptar.Click
        Dim conn As SqlConnection
        Dim cmd As SqlCommand
        Dim str As String
        Dim Fecha As String
        Dim str2 As String
        Dim Respuesta As String
        Dim CadConn As String
        Dim Trans As SqlTransaction

        ' The amount's validators (an empty amount, a negative one) and the date's stop the sale.
        If Not Page.IsValid Then Exit Sub
        cmd = New SqlCommand
        Dim dr As SqlDataReader
        CadConn = Application("Conexion")
        Dim NumDepto As Integer = CNumDepto.SelectedItem.Value
        Dim NumConductor As Integer = CNumConductor.SelectedItem.Value
        Dim NumVehiculo As Integer = CNumVehiculo.SelectedItem.Value

        Try
            conn = New SqlConnection(CadConn)
            conn.Open()
            Trans = conn.BeginTransaction
            cmd.Connection = conn
            cmd.Transaction = Trans
        Catch
            Response.Redirect(Application("PaginaError") & "?back=-1&err=0&ref=Base Datos: " & Application("BD") & ", Servidor: " & Application("Servidor") & "&error=" & Codificar.QuitarCambioDeLinea(Err.Description, ""))
        End Try
        Dim Estado As Boolean
        Fecha = CFecha.Value & " " & Left(CHora.Text, 2) & ":" & Right(CHora.Text, 2)
        Try
            str = "Set DateFormat dmy Exec VentaManual @NumEs, @NumEmpresa, " & NumDepto.ToString & ", " & NumConductor.ToString & ", " & NumVehiculo.ToString & ", @NumUsuario, @Fecha, @Monto, @Descripcion, @Producto, 10"
            cmd.CommandText = str
            cmd.Parameters.AddWithValue("@NumEs", Session("NumEs").ToString)
            cmd.Parameters.AddWithValue("@NumEmpresa", CNumEmpresa.Text)
            cmd.Parameters.AddWithValue("@NumUsuario", CNumUsuario.Text)
            cmd.Parameters.AddWithValue("@Fecha", Fecha)
            cmd.Parameters.AddWithValue("@Monto", CMonto.Text)
            cmd.Parameters.AddWithValue("@Descripcion", CDescripcion.Text)
            cmd.Parameters.AddWithValue("@Producto", CProducto.SelectedItem.Value)
            cmd.ExecuteNonQuery()
            cmd.Parameters.Clear()

        Catch
            Trans.Rollback()
            Response.Redirect(Application("PaginaError") & "?back=-1&err=923&error=" & Codificar.QuitarCambioDeLinea(Err.Description, str))
        End Try
        cmd.CommandText = "Select @@IDENTITY as ident"
        dr = cmd.ExecuteReader
        dr.Read()
        Dim UltimoMov As Integer = dr("ident")
        dr.Close()
        Estado = True
        If CDirIPConexion.Text.Trim <> "" Then
            str2 = "http://" & CDirIPConexion.Text.Trim & "/radecred/gasolinera/operacion/ventascombustibles/actualizar_folio_CR2.aspx?FolioCR=" & UltimoMov.ToString & _
                "&Monto=" & CMonto.Text & _
                "&Fecha=" & Fecha & "&Descripcion=" & CDescripcion.Text & _
                "&NumCentro=" & CNumCentro.Text & "&NumUsuario=" & Session("UR").ToString
            Respuesta = Codificar.StringGetWebPage(str2, 3000)
            LMensaje2.Text = Respuesta
            If Left(UCase(Respuesta), 2) = "00" Then
                Estado = True
            Else
                Estado = False
            End If
        End If
        If Estado = True Then
            Try
                Trans.Commit() 'Implement the Commit
                Session("UltimoMovimiento") = "Venta Manual: " & LRazonSocial.Text & ", Monto:" & CMonto.Text & ", Folio:" & UltimoMov.ToString
            Catch
                Trans.Rollback()
                Response.Redirect(Application("PaginaError") & "?back=-1&err=501&error=" & Codificar.QuitarCambioDeLinea(Err.Description, str))
            Finally
                conn.Close()
            End Try
        Else
            Try
                Trans.Rollback()
                Session("UltimoMovimiento") = "Error Venta Manual, " & Respuesta
            Catch
                Trans.Rollback()
                Response.Redirect(Application("PaginaError") & "?back=-1&err=501&error=" & Codificar.QuitarCambioDeLinea(Err.Description, str))
            Finally
                conn.Close()
            End Try
        End If

        If Estado And chkImprimirTicket.Checked And Not CDirIPConexion.Text.Trim = "" Then
            str2 = "http://" & CDirIPConexion.Text.Trim & "/radecred/gasolinera/operacion/ventascombustibles/imprimir_ticket_CR.aspx?FolioCR=" & UltimoMov.ToString & _
            "&Imprimir=1"
            Respuesta = Codificar.StringGetWebPage(str2, 3000)
            If UCase(Respuesta) = "OK" Then
            Else
                Session("UltimoMovimiento") += Respuesta
            End If
        End If
        PanelInfo.Visible = True
        LInfo.Text = Session("UltimoMovimiento")
        Avance.Value = "1"
        Session("FechaFacturacion") = CFecha.Value
        Session("HoraFacturacion") = CHora.Text
        PanelBusquedaEmpresa.Visible = True
        PanelEmpresa.Visible = False
        PanelEmpresas.Visible = False
        Javascript.SetFocusControl("CBusqueda", Page)
    End Sub

    Private Sub CNumDepto_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CNumDepto.SelectedIndexChanged
        Dim conn As SqlConnection
        Dim cmd As SqlCommand
        Dim dr As SqlDataReader
        Dim strsql As String
        Dim CadConn As String
        cmd = New SqlCommand

        CadConn = Application("Conexion")
        Try
            conn = New SqlConnection(CadConn)
            conn.Open()
            cmd.Connection = conn
        Catch
            Response.Redirect(Application("PaginaError") & "?back=-1&err=0&ref=Base Datos: " & Application("BD") & ", Servidor: " & Application("Servidor") & "&error=" & Err.Description)
        End Try
        cmd.Parameters.AddWithValue("@NumEmpresa", CNumEmpresa.Text)
        cmd.Parameters.AddWithValue("@NumDepto", CNumDepto.SelectedItem.Value.ToString)
        'Llenar Conductores
        Try
            strsql = "Select NumConductor, SobreNombre From TConductores Where NumEmpresa in (@NumEmpresa,0) and NumDepto in (@NumDepto,0) Order By SobreNombre"
            cmd.CommandText = strsql
            dr = cmd.ExecuteReader
            CNumConductor.DataTextField = "SobreNombre"
            CNumConductor.DataValueField = "NumConductor"
            CNumConductor.DataSource = dr
            CNumConductor.DataBind()
            dr.Close()
        Catch
            Response.Redirect(Application("PaginaError") & "?back=-2&err=-1&error=" & Err.Description & "&sql=" & strsql)
        End Try

        'Llenar Vehiculos
        Try
            strsql = "Select NumVehiculo, Placas From TVehiculos Where NumEmpresa in (@NumEmpresa,0) and NumDepto in (@NumDepto,0) Order By Placas"
            cmd.CommandText = strsql
            dr = cmd.ExecuteReader
            CNumVehiculo.DataTextField = "Placas"
            CNumVehiculo.DataValueField = "NumVehiculo"
            CNumVehiculo.DataSource = dr
            CNumVehiculo.DataBind()
            dr.Close()
        Catch
            Response.Redirect(Application("PaginaError") & "?back=-2&err=-1&error=" & Err.Description & "&sql=" & strsql)
        Finally
            conn.Close()
        End Try
    End Sub

    Private Sub BtnReintentar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnReintentar.Click
        If BtnReintentar.Text = "Reintentar" Then
            Dim RespuestaStr As String
            RespuestaStr = Codificar.StringGetWebPage("http://" & CDirIPConexion.Text.Trim & "/radecred/verificar_estacion.aspx?NumEs=" & Session("NumEs").ToString, "1000")
            If UCase(RespuestaStr) = "OK" Then
                LConn.Text = "Conn OK"
                LConn.ForeColor = Color.Green
                BtnBuscar.Enabled = True
                BtnReintentar.Visible = False
            Else
                LConn.Text = "Conn Error"
                LConn.ForeColor = Color.Red
                BtnReintentar.Text = "Buscar IP en Vellaro y Reintentar"
            End If
        Else
            Dim DirIP As String
            Dim DirIPArray() As String
            DirIP = Codificar.StringGetWebPage(System.Configuration.ConfigurationManager.AppSettings("SitioVellaro") & "dame_ip_estacion.aspx?NumEs=" & Session("NumEs").ToString, 5000)
            DirIPArray = Split(DirIP, ":")
            If DirIPArray(0) = "Direccion" Then
                CDirIPConexion.Text = DirIPArray(1)
                DirIP = Codificar.StringGetWebPage("http://" & CDirIPConexion.Text.Trim & "/radecred/verificar_estacion.aspx?NumEs=" & Session("NumEs").ToString, "1000")
                If UCase(DirIP) = "OK" Then
                    LConn.Text = "Conn OK"
                    LConn.ForeColor = Color.Green
                    BtnBuscar.Enabled = True
                    BtnReintentar.Visible = False
                End If
            Else
                Mensaje.alert("No se pudo obtener una IP valida del sitio de Vellaro")
            End If
        End If
    End Sub

    Private Sub CProducto_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CProducto.SelectedIndexChanged
        Dim conn As SqlConnection
        Dim cmd As SqlCommand
        Dim dr As SqlDataReader
        Dim strsql As String
        Dim CadConn As String
        cmd = New SqlCommand

        CadConn = Application("Conexion")
        Try
            conn = New SqlConnection(CadConn)
            conn.Open()
            cmd.Connection = conn
        Catch
            Response.Redirect(Application("PaginaError") & "?back=-1&err=0&ref=Base Datos: " & Application("BD") & ", Servidor: " & Application("Servidor") & "&error=" & Err.Description)
        End Try
        'Precio y Codigo del Producto
        Try
            strsql = "Select Precio, Codigo From TProductos Where Producto = @Producto"
            cmd.CommandText = strsql
            cmd.Parameters.AddWithValue("@Producto", CProducto.SelectedItem.Value)
            dr = cmd.ExecuteReader
            dr.Read()
            LPrecio.Text = FormatCurrency(dr("Precio"), 2)
            CProductoSelvoto.Text = dr("Codigo").ToString.Trim
            dr.Close()
        Catch
            Response.Redirect(Application("PaginaError") & "?back=-2&err=-1&error=" & Codificar.QuitarCambioDeLinea(Err.Description, strsql))
        Finally
            conn.Close()
        End Try
    End Sub

End Class
