' Lets an authorised user look up one movement by number, see its details, and reassign its
' department, vehicle and driver. Page_Load runs on every request. It refreshes the identifier in
' Session through Identificador and shows the matching user's name, redirecting elsewhere on any
' failure. A search fills labels from TMovs and fills the three dependent drop-downs, preselecting
' the stored values. btnModificar_Click then writes the chosen values back for the number held in
' lblNumMov. Each method opens and closes its own connection from Application("Conexion"); state
' passes between requests only through Session and the page controls.
Imports System.Data.SqlClient
Imports System.Web.UI.WebControls

Partial Public Class modificarmovimientos
    Inherits System.Web.UI.Page

#Region "Sub de Carga de la Pagina"

    ''' <summary>
    ''' Runs before the control event handlers on every postback, so the identifier check and user
    ''' lookup repeat before any search or update.
    ''' </summary>
    Private Sub Page_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        'Revisa que el usuario tenga autorizacion para estar aqui
        Try
            Session("CadenaLID") = Identificador.ObtenerCadenaLID(Request.ServerVariables("REMOTE_ADDR"))
            ' The result replaces Session("idenvalidar") and is copied into the idenvalidar
            ' control. The user lookup below reads it back from Session. Any exception redirects
            ' with err=1100 and the exception text.
            Session("idenvalidar") = Identificador.ObtenerIdentificador(Application("Conexion"), Session("IDSession"), Session("idenvalidar"), Request("idenvalidar2"), 1)
            idenvalidar.Value = Session("idenvalidar")
        Catch
            Response.Redirect(Application("PaginaError") & "?back=-1&err=1100&error=" & Err.Description)
        End Try

        Dim Cmd As New SqlCommand
        Dim Conn As SqlConnection
        Dim myReader As SqlDataReader
        Dim SQL As String
        Dim SQLConx As String = Application("Conexion")

        Try
            Conn = New SqlConnection(SQLConx)
            Conn.Open()
            Cmd.Connection = Conn
        Catch
            ' Response.Redirect ends the request, so a failed Open never reaches the query below;
            ' the ref parameter carries the database and server names from Application state.
            Response.Redirect(Application("PaginaError") & "?back=-1&err=0&ref=Base Datos: " & Application("BD") & ", Servidor: " & Application("Servidor") & "&error=" & Err.Description)
        End Try

        Try
            SQL = "Select SobreNombre From TUsuarios Where Identificador=@Identificador"
            Cmd.CommandText = SQL
            Cmd.Parameters.AddWithValue("@Identificador", CStr(Session("idenvalidar")))
            myReader = Cmd.ExecuteReader()
            ' If no user matches, Read returns False and reading SobreNombre throws, so the catch
            ' sends the user to selvoto.asp with the two session messages.
            myReader.Read()
            LUsuario.Text = myReader("SobreNombre")
            myReader.Close()
        Catch
            Session("mensaje1") = "Usuario no Encontrado"
            Session("mensaje2") = "Conecte su Identificador"
            ' Closed here because the redirect ends the request and the Close after the block is
            ' not reached.
            Conn.Close()
            Response.Redirect("/centro/selvoto.asp?mensaje=1")
        End Try
        Conn.Close()

    End Sub

#End Region

#Region "Buscador por numero de movimiento"

    Private Sub BtnBuscar_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BtnBuscar.Click
        ' The text is converted to Integer on this call, so it is checked with IsNumeric first,
        ' as on the TextChanged path.
        If IsNumeric(CBusquedaMov.Text) Then
            ' BuscaMov takes an Integer, so the text is converted on the call; IsNumeric also
            ' accepts decimal text, e.g. "12.6" becomes movement 13.
            BuscaMov(CBusquedaMov.Text)
        End If
    End Sub

    Private Sub BtnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BtnCancel.Click
        ' Opens the menu page in the window named 'jalvero' instead of redirecting this page.
        Response.Write("<script>window.open('/centro/selvoto.asp','jalvero')</script>")
    End Sub

    ''' <summary>
    ''' If the text was edited and the search button is clicked in the same postback, this handler
    ''' and BtnBuscar_Click both run, so BuscaMov runs twice.
    ''' </summary>
    Private Sub CBusquedaMov_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CBusquedaMov.TextChanged
        'Revisa que sea un numero
        If IsNumeric(CBusquedaMov.Text) Then
            BuscaMov(CBusquedaMov.Text)
        End If
    End Sub

    ''' <summary>
    ''' Shows Panel with the movement's data, PanelNo when no row matches, or neither when an
    ''' exception occurs.
    ''' </summary>
    Protected Sub BuscaMov(ByVal NumMov As Integer)

        'Verificar Centro
        Dim Cmd As New SqlCommand
        Dim Conn As SqlConnection
        Dim myReader As SqlDataReader
        Dim SQL As String
        Dim SQLConx As String = Application("Conexion")
        Dim NumCentro As Integer

        Try
            Conn = New SqlConnection(SQLConx)
            Conn.Open()
            Cmd.Connection = Conn
        Catch
            Response.Redirect(Application("PaginaError") & "?back=-1&err=0&ref=Base Datos: " & Application("BD") & ", Servidor: " & Application("Servidor") & "&error=" & Err.Description)
        End Try

        Try
            ' Takes NumCentro from the first row returned, skipping centres with Siglas
            ' 'BORRADO.'; any error is swallowed and the search goes on with NumCentro at 0.
            SQL = "Select NumCentro From TCentrosSelvoto Where NumCentro > 0 and Siglas <> 'BORRADO.'"
            Cmd.CommandText = SQL
            myReader = Cmd.ExecuteReader()
            myReader.Read()
            NumCentro = myReader("NumCentro")
        Catch
        Finally
            myReader.Close()
        End Try

        Try

            ' Only movements with TipoMov = 3 and NumPosCarga = 0 are found. Only Kilometraje is
            ' turned from NULL into 0; any other NULL shown below makes the Text assignment throw,
            ' which shows the error message.
            SQL = "Select NumMov, NumEs, NumEmpresa, NumPosCarga, Kilometraje=isnull(Kilometraje,0), Descripcion, FechaIni, Fecha, FechaFact, Volumen, Monto, MontoAut, Saldo, NumDepto, NumVehiculo, NumConductor, RazonSocial=(Select RazonSocial From TEmpresas Where NumEmpresa = TMovs.NumEmpresa), Siglas=(Select Siglas From TEmpresas Where NumEmpresa = TMovs.NumEmpresa), Usuario=(Select SobreNombre From TUsuarios Where NumUsuario = TMovs.NumUsuario), SecDespacho=(Select Descripcion From TTSecDespacho Where SecDespacho = TMovs.SecDespacho), Factura=LTrim(RTrim(str(NumFactura)))+(Select Descripcion From TSeriesFact Where NumSerie = TMovs.NumSerie), TipoMov=(Select Descripcion From TTipoMov Where TipoMov = TMovs.TipoMov), Producto=(Select Descripcion From TProductos Where Producto = TMovs.Producto) From TMovs Where TipoMov = 3 and NumPosCarga = 0 and NumMov = " & NumMov.ToString
            Cmd.CommandText = SQL
            myReader = Cmd.ExecuteReader()
            ' When no row matches, Read returns False and PanelNo is shown.
            If Not myReader.Read() Then
                myReader.Close()
                Panel.Visible = False
                PanelNo.Visible = True
                Exit Sub
            End If

            lblNumMov.Text = myReader("NumMov")
            LNumEs.Text = myReader("NumEs")
            LPosCarga.Text = myReader("NumPosCarga")
            LKilometraje.Text = myReader("Kilometraje")
            LDescripcion.Text = myReader("Descripcion")
            LFechaIni.Text = myReader("FechaIni")
            LFecha.Text = myReader("Fecha")
            LFechaFact.Text = myReader("FechaFact")
            ' Formatted under the current culture, e.g. 1234.5 shows as "1,234.50" with a comma
            ' group separator.
            LVolumen.Text = FormatNumber(myReader("Volumen"), 2)
            LMonto.Text = FormatCurrency(myReader("Monto"))
            LMontoAut.Text = FormatCurrency(myReader("MontoAut"))
            LSaldo.Text = FormatCurrency(myReader("Saldo"))
            LRazonSocial.Text = myReader("RazonSocial")
            LSiglas.Text = myReader("Siglas")
            ' Must run before the SelectedIndex assignments, which search the lists these calls
            ' fill; each opens its own connection while this reader stays open on Conn.
            CargaDeptos(myReader("NumEmpresa"))
            CargaVehiculosConductores(myReader("NumDepto"))
            ' A stored 0 matches the placeholder item whose value is "0", inserted at index 0 by
            ' the loaders.
            ddDepartamento.SelectedIndex = ddDepartamento.Items.IndexOf(ddDepartamento.Items.FindByValue(myReader("NumDepto")))
            ddVehiculo.SelectedIndex = ddVehiculo.Items.IndexOf(ddVehiculo.Items.FindByValue(myReader("NumVehiculo")))
            ddConductor.SelectedIndex = ddConductor.Items.IndexOf(ddConductor.Items.FindByValue(myReader("NumConductor")))
            LUsuarioMov.Text = myReader("Usuario")
            LSecDespacho.Text = myReader("SecDespacho")
            LFactura.Text = myReader("Factura")
            LTipoMov.Text = myReader("TipoMov")
            LProducto.Text = myReader("Producto")
            myReader.Close()

            Panel.Visible = True
            PanelNo.Visible = False

        Catch ex As Exception
            ' Both panels are hidden so no partially filled data stays visible.
            Panel.Visible = False
            PanelNo.Visible = False
            Mensaje.alert(ex.Message)
        Finally
            Conn.Close()
        End Try

    End Sub

#End Region

#Region "Combos Dependientes"

    ''' <summary>
    ''' Rebinds ddDepartamento to the company's departments and adds a "0" placeholder on top.
    ''' </summary>
    Protected Sub CargaDeptos(ByVal NumEmpresa As Integer)
        Dim Cmd As New SqlCommand
        Dim Conn As SqlConnection
        Dim myReader As SqlDataReader
        Dim SQL As String
        Dim SQLConx As String = Application("Conexion")

        Try
            Conn = New SqlConnection(SQLConx)
            Conn.Open()
            Cmd.Connection = Conn
        Catch
            Response.Redirect(Application("PaginaError") & "?back=-1&err=0&ref=Base Datos: " & Application("BD") & ", Servidor: " & Application("Servidor") & "&error=" & Err.Description)
        End Try

        Try
            SQL = "Select NumDepto, Descripcion From TDeptos Where NumEmpresa = " & NumEmpresa.ToString
            Cmd.CommandText = SQL
            myReader = Cmd.ExecuteReader()

            ddDepartamento.DataSource = myReader
            ddDepartamento.DataBind()

            ' Inserted after DataBind so it sits at index 0 ahead of the bound rows and matches
            ' movements stored with department 0.
            ddDepartamento.Items.Insert(0, (New ListItem("Seleccione un Departamento", "0")))
        Catch
        Finally
            myReader.Close()
            Conn.Close()
        End Try

    End Sub

    ''' <summary>
    ''' Uses one connection for two readers in sequence; the first reader is closed in Finally
    ''' before the second ExecuteReader runs on the same connection.
    ''' </summary>
    Protected Sub CargaVehiculosConductores(ByVal NumDepto As Integer)
        Dim Cmd As New SqlCommand
        Dim Conn As SqlConnection
        Dim myReader As SqlDataReader
        Dim SQL As String
        Dim SQLConx As String = Application("Conexion")

        Try
            Conn = New SqlConnection(SQLConx)
            Conn.Open()
            Cmd.Connection = Conn
        Catch
            Response.Redirect(Application("PaginaError") & "?back=-1&err=0&ref=Base Datos: " & Application("BD") & ", Servidor: " & Application("Servidor") & "&error=" & Err.Description)
        End Try

        Try
            SQL = "Select NumVehiculo, Placas From TVehiculos Where NumDepto = " & NumDepto.ToString
            Cmd.CommandText = SQL
            myReader = Cmd.ExecuteReader()

            ddVehiculo.DataSource = myReader
            ddVehiculo.DataBind()

            ' Value "0" stands for no vehicle, matching the value written back when the
            ' placeholder stays selected.
            ddVehiculo.Items.Insert(0, (New ListItem("Ningun Vehiculo", "0")))
        Catch
        Finally

            myReader.Close()
        End Try

        Try
            SQL = "Select NumConductor, SobreNombre From TConductores Where NumDepto = " & NumDepto.ToString
            Cmd.CommandText = SQL
            myReader = Cmd.ExecuteReader()

            ddConductor.DataSource = myReader
            ddConductor.DataBind()

            ddConductor.Items.Insert(0, (New ListItem("Ningun Conductor", "0")))
        Catch
        Finally
            myReader.Close()
            Conn.Close()
        End Try

    End Sub

    Protected Sub ddDepartamento_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ddDepartamento.SelectedIndexChanged
        ' The selected value is converted to Integer; picking the placeholder loads vehicles and
        ' drivers for department 0.
        CargaVehiculosConductores(ddDepartamento.SelectedItem.Value)
    End Sub

#End Region

#Region "Modificacion del Mov"

    ''' <summary>
    ''' Writes the three drop-down values to the movement whose number the last BuscaMov put in
    ''' lblNumMov.
    ''' </summary>
    Protected Sub btnModificar_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnModificar.Click

        Dim Cmd As New SqlCommand
        Dim Conn As SqlConnection
        Dim SQL As String
        Dim SQLConx As String = Application("Conexion")

        Try
            Conn = New SqlConnection(SQLConx)
            Conn.Open()
            Cmd.Connection = Conn
        Catch
            Response.Redirect(Application("PaginaError") & "?back=-1&err=0&ref=Base Datos: " & Application("BD") & ", Servidor: " & Application("Servidor") & "&error=" & Err.Description)
        End Try

        Try

            SQL = "Update TMovs Set NumDepto = @NumDepto, NumVehiculo = @NumVehiculo, NumConductor = @NumConductor Where NumMov = @NumMov"
            Cmd.CommandText = SQL
            ' Values are passed as strings and SQL Server converts them to the column types; a
            ' placeholder selection writes 0.
            Cmd.Parameters.AddWithValue("@NumDepto", ddDepartamento.SelectedItem.Value.ToString)
            Cmd.Parameters.AddWithValue("@NumVehiculo", ddVehiculo.SelectedItem.Value.ToString)
            Cmd.Parameters.AddWithValue("@NumConductor", ddConductor.SelectedItem.Value.ToString)
            Cmd.Parameters.AddWithValue("@NumMov", lblNumMov.Text)
            ' Any exception shows its message and the panel stays visible.
            Cmd.ExecuteNonQuery()
            Mensaje.alert("Movimiento realizado Correctamente")
            ' Hiding Panel after success means the user must search again to see or change the
            ' movement.
            Panel.Visible = False

        Catch ex As Exception
            Mensaje.alert(ex.Message)
        Finally
            ' The connection closes here whether the update succeeds or throws.
            Conn.Close()
        End Try

    End Sub

#End Region

End Class
