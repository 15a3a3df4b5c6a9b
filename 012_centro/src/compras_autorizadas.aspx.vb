Imports System.Data.Sql
Imports System.Data.SqlClient
Partial Public Class finalizar_venta_manual_remoto_real
    Inherits System.Web.UI.Page

    Private Sub Page_Init(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Init
        'CODEGEN: El Diseñador de Web Forms requiere esta llamada de método
        'No la modifique con el editor de código.
        InitializeComponent()
    End Sub

    'NOTA: el Diseñador de Web Forms requiere el siguiente marcador de posición de declaración.
    'No lo elimine ni lo mueva.
    <DebuggerStepThrough()>
    Private Sub InitializeComponent()
    End Sub

    ''' <summary>
    ''' Each request first refreshes Session("Action") with this page's address, then, when
    ''' Bandera=1 arrives, re-validates the remote user from the CNumEs and CSobreNombre request
    ''' values and copies the results into session, so that later requests can skip validation.
    ''' </summary>
    Private Sub Page_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Session("Action") = "/centro/remotogas/ventasmanuales/finalizar_venta_manual_remoto_real.aspx?nada=0"
        If Request("Bandera") = "1" Then
            Dim Remoto As New RemotoGas()
            Remoto.ValidarUsuarioRemoto(Application("Conexion"), Request("CNumEs"), Request("CSobreNombre"))
            Session("NumUsuarioRemoto") = Remoto.NumUsuarioRemoto
            Session("NumEs") = Remoto.NumEs
            Session("SobreNombre") = Remoto.SobreNombre
            Session("Reportes") = Remoto.Reportes
            Session("VentasManuales") = Remoto.VentasManuales
        End If
        ' A session without a user compares as zero here, so the response is ended before any
        ' control is filled or event handler runs.
        If Session("NumUsuarioRemoto") <= 0 Then
            Response.End()
        Else
            LUsuario.Text = Session("SobreNombre")
            If Not Page.IsPostBack Then

                ' On the first load the connection is only opened and closed, so a bad connection
                ' string sends the user to the error page before any search is attempted.
                Dim cmd As New SqlClient.SqlCommand          'Creas el SqlCommand
                Dim cn As SqlClient.SqlConnection            'Y el SqlConnection

                Dim ConnectionString As String = Application("Conexion")

                Try
                    cn = New SqlClient.SqlConnection(ConnectionString)     'Creando la conexión
                    cn.Open()                                              'Abriéndola
                    cmd.Connection = cn                                    'Enlazando el command con la conexión
                Catch
                    Response.Redirect(Application("PaginaError") + "?back=-1&err=0&ref=Base Datos: " + Application("BD") + ", Servidor: " + Application("Servidor") + "&error=" + Err.Description)
                End Try
                cn.Close()

                If Not Page.IsPostBack Then
                    ' Each key press in the amount box calls the client function submitbuscar with
                    ' the finalize button's name.
                    CMonto.Attributes.Add("onkeypress", "javascript: submitbuscar('BtnFinaliza');")
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' The search button and a text change in the code box both load the sale, but only when the
    ''' box holds a number; otherwise nothing changes on screen.
    ''' </summary>
    Private Sub BtnBuscar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnBuscar.Click
        If IsNumeric(CCodAut.Text) Then
            BuscaVenta(CInt(CCodAut.Text))
        End If
    End Sub

    Private Sub CCodAut_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CCodAut.TextChanged
        If IsNumeric(CCodAut.Text) Then
            BuscaVenta(CInt(CCodAut.Text))
        End If
    End Sub

    ''' <summary>
    ''' Fills the hidden and visible fields from the pending sale whose CodAut matches the code box,
    ''' then reads the center number; BtnFinaliza_Click later relies on every field set here.
    ''' </summary>
    Protected Sub BuscaVenta(ByVal NumMov As Integer)
        Dim Var_Query As String
        Dim Cn As SqlConnection
        Dim Dr As SqlDataReader

        Dim Cmd As New SqlClient.SqlCommand          'Creas el SqlCommand

        Dim ConnectionString As String = Application("Conexion")

        Try
            Cn = New SqlClient.SqlConnection(ConnectionString)     'Creando la conexión
            Cn.Open()                                              'Abriéndola
            Cmd.Connection = Cn                                    'Enlazando el command con la conexión
        Catch
            Response.Redirect(Application("PaginaError") + "?back=-1&err=0&ref=Base Datos: " + Application("BD") + ", Servidor: " + Application("Servidor") + "&error=" + Err.Description)
        End Try

        Try
            ' The two subselects turn the dispatch sequence and product codes into their
            ' descriptions for the labels, while the raw codes go to hidden text boxes.
            Var_Query = "Select NumVentaPendiente, NumEs, NumPoscarga, MontoAut, CodAut, FechaMov, Precio, SecDespacho, RazonSocial, NumEmpresa, NumConductor, NumVehiculo, Producto, SecDespachoD=(Select Descripcion From TTSecDespacho Where SecDespacho = TVentasPendientes.SecDespacho), ProductoD=(Select Descripcion From TProductos Where Producto = TVentasPendientes.Producto) From TVentasPendientes Where CodAut = @CodAut"

            Cmd.CommandText = Var_Query
            Cmd.Parameters.AddWithValue("@CodAut", CCodAut.Text)
            ' Clearing this field first lets the Finally block tell whether a row was found: with
            ' no row, Read returns False, Dr.Item throws, and the field stays empty.
            CNumVentaPendiente.Text = ""
            Dr = Cmd.ExecuteReader
            Dr.Read()
            ' This field is filled first, so if a later column fails, the Catch hides the data
            ' panel but Finally shows it again because the field is no longer empty.
            CNumVentaPendiente.Text = Dr.Item("NumVentaPendiente")
            CCodAutAux.Text = Dr.Item("CodAut")
            LRazonSocial.Text = Dr.Item("RazonSocial")
            LNumEs.Text = Dr.Item("NumEs")
            LNumPosCarga.Text = Dr.Item("NumPosCarga")
            LSecDespacho.Text = Dr.Item("SecDespachoD")
            LProducto.Text = Dr.Item("ProductoD")
            LPrecio.Text = Dr.Item("Precio")
            LMontoAut.Text = Dr.Item("MontoAut")
            ' The label keeps the date as formatted text; the finalize step parses this text back
            ' with Year, Month, Day, Hour and Minute.
            LFechaMov.Text = fechas.FechaHora(Dr.Item("FechaMov"))
            CNumEmpresa.Text = Dr.Item("NumEmpresa")
            CNumConductor.Text = Dr.Item("NumConductor")
            CNumVehiculo.Text = Dr.Item("NumVehiculo")
            CProducto.Text = Dr.Item("Producto")
            CSecDespacho.Text = Dr.Item("SecDespacho")
        Catch
            PanelDatos.Visible = False
            PanelNo.Visible = True
            Bandera2.Value = "0"
        Finally
            Dr.Close()
            ' Bandera2 follows the data panel: "1" when a sale is loaded, "0" otherwise.
            If CNumVentaPendiente.Text = "" Then
                PanelDatos.Visible = False
                PanelNo.Visible = True
                Bandera2.Value = "0"
            Else
                PanelDatos.Visible = True
                PanelNo.Visible = False
                Bandera2.Value = "1"
            End If
        End Try

        Try
            ' The same command is reused, and its @CodAut parameter stays attached but is unused
            ' by this query; the first NumCentro found is kept for the code built at finalization.
            Var_Query = "Select Top 1 NumCentro From TCentrosSelvoto "
            Cmd.CommandText = Var_Query
            Dr = Cmd.ExecuteReader
            Dr.Read()
            CNumCentro.Text = Dr.Item("NumCentro")
        Catch
            Response.Redirect(Application("PaginaError") + "?back=-1&err=19&ref=" + Session("adaptador") + "&error=" + Err.Description + "&sql=" + Var_Query)
        Finally
            Dr.Close()
            Cn.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Finalizes the loaded sale inside one transaction: it checks the status, stores the entered
    ''' amount, runs FinalizaVentaManual, builds a code string and writes that string to CodAut2, so
    ''' the sale can't be finalized twice.
    ''' </summary>
    Private Sub BtnFinaliza_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnFinaliza.Click
        Dim EstatusVenta, Var_Query As String
        Dim CadenaFinal As String
        Dim NumMov As Integer
        Dim cn As SqlClient.SqlConnection                     'Y el SqlConnection
        Dim dr As SqlDataReader
        Dim command As New SqlClient.SqlCommand          'Creas el SqlCommand
        Dim tx As SqlClient.SqlTransaction
        Dim ConnectionString As String = Application("Conexion")
        Dim CantLtrs As Double
        If Not IsNumeric(CMonto.Text) OrElse Not IsNumeric(LPrecio.Text) Then
            Exit Sub
        End If
        ' Liters are the charged amount divided by the unit price, e.g. an amount of 500 at a
        ' price of 20 gives 25.
        CantLtrs = CMonto.Text / LPrecio.Text
        ' CCodAutAux holds the code of the sale that was actually loaded; if the box was edited
        ' without a new search, the codes differ and the request goes to error 1308.
        If CCodAutAux.Text = CCodAut.Text Then
            Try
                cn = New SqlClient.SqlConnection(ConnectionString)     'Creando la conexión
                cn.Open()                                              'Abriéndola
                tx = cn.BeginTransaction
                command.Connection = cn                                    'Enlazando el command con la conexión
                command.Transaction = tx
            Catch
                Response.Redirect(Application("PaginaError") + "?back=-1&err=0&ref=Base Datos: " + Application("BD") + ", Servidor: " + Application("Servidor") + "&error=" + Err.Description)
            End Try

            Try
                ' All later statements run on this command and transaction, so the read of CodAut2
                ' and the writes share one unit of work.
                Var_Query = "Select CodAut2 From TVentasPendientes Where NumVentaPendiente = @NumVentaPendiente"
                command.CommandText = Var_Query
                ' Parameters accumulate on the command: @NumVentaPendiente added here is reused by
                ' the amount update, the stored procedure call and the final CodAut2 update.
                command.Parameters.AddWithValue("@NumVentaPendiente", CNumVentaPendiente.Text)
                dr = command.ExecuteReader
                dr.Read()
                EstatusVenta = Trim(dr.Item("CodAut2"))
            Catch
                tx.Rollback()
                Response.Redirect(Application("PaginaError") + "?back=-1&err=-1&error=" + Err.Description + "&sql=" + Var_Query)
            Finally
                dr.Close()
            End Try

            ' CodAut2 is "0" only while the sale is pending; finalization overwrites it with
            ' CadenaFinal, so a second attempt takes the Else branch.
            If EstatusVenta = "0" Then
                Try
                    Var_Query = "Update TVentasPendientes " & _
                                "Set Monto = @Monto " & _
                                "Where NumEs = @NumEs" & _
                                " and NumVentaPendiente = @NumVentaPendiente"
                    command.CommandText = Var_Query
                    command.Parameters.AddWithValue("@Monto", CMonto.Text)
                    command.Parameters.AddWithValue("@NumEs", LNumEs.Text)
                    command.ExecuteNonQuery()
                Catch
                    tx.Rollback()
                    cn.Close()
                    Response.Redirect(Application("PaginaError") + "?back=-1&err=-1&error=" + Err.Description + "&sql=" + Var_Query)
                End Try

                Try
                    ' @NumEs, @NumVentaPendiente and @Monto are already on the command from the
                    ' previous steps; only @CantLtrs and @CodAut are new here.
                    Var_Query = "Exec FinalizaVentaManual @NumEs" _
                                    & ", @NumVentaPendiente" _
                                    & ", @Monto" _
                                    & ", @CantLtrs" _
                                    & ", @CodAut"
                    command.CommandText = Var_Query
                    command.Parameters.AddWithValue("@CantLtrs", CantLtrs)
                    command.Parameters.AddWithValue("@CodAut", CCodAut.Text)
                    command.ExecuteNonQuery()
                Catch
                    tx.Rollback()
                    cn.Close()
                    Response.Redirect(Application("PaginaError") + "?back=-1&err=-1&error=" + Err.Description + "&sql=" + Var_Query)
                End Try

                ' The station, center, load position, product and dispatch sequence are
                ' concatenated, each through LlenarCeros with its width, into one digit string.
                CadenaFinal += Codificar.LlenarCeros(LNumEs.Text, 4)
                CadenaFinal += Codificar.LlenarCeros(CNumCentro.Text, 3)
                CadenaFinal += Codificar.LlenarCeros(LNumPosCarga.Text, 2)
                CadenaFinal += Codificar.LlenarCeros(CProducto.Text, 2)
                CadenaFinal += Codificar.LlenarCeros(CSecDespacho.Text, 1)
                Dim NumUnic As Int64
                ' That string is read as a number and multiplied by 5, e.g. a string reading
                ' 1002030111 becomes 5010150555.
                NumUnic = CDbl(CadenaFinal) * 5

                ' After the multiplied number come the sale date and time parsed from the
                ' LFechaMov label, then the price, authorized amount, charged amount and code,
                ' each passed through LlenarCeros.
                CadenaFinal = NumUnic.ToString + Codificar.LlenarCeros(Year(LFechaMov.Text).ToString, 4)
                CadenaFinal += Codificar.LlenarCeros(Month(LFechaMov.Text).ToString, 2)
                CadenaFinal += Codificar.LlenarCeros(Microsoft.VisualBasic.Day(LFechaMov.Text).ToString, 2)
                CadenaFinal += Codificar.LlenarCeros(Microsoft.VisualBasic.Hour(LFechaMov.Text).ToString, 2)
                CadenaFinal += Codificar.LlenarCeros(Microsoft.VisualBasic.Minute(LFechaMov.Text).ToString, 2)
                CadenaFinal += Codificar.LlenarCeros(LPrecio.Text, 5)
                CadenaFinal += Codificar.LlenarCeros(LMontoAut.Text, 8)
                CadenaFinal += Codificar.LlenarCeros(CMonto.Text, 8)
                CadenaFinal += Codificar.LlenarCeros(CCodAut.Text, 5)

                Try
                    ' @@IDENTITY gives the last identity value generated on this connection's
                    ' session, such as one from an insert inside FinalizaVentaManual; if the read
                    ' fails, the empty Catch leaves NumMov at 0 and that is what goes into the
                    ' code.
                    command.CommandText = "Select @@IDENTITY as ident"
                    dr = command.ExecuteReader
                    dr.Read()
                    NumMov = dr.Item("ident")
                    dr.Close()
                Catch
                End Try
                CadenaFinal += Codificar.LlenarCeros(NumMov.ToString, 7)

                Try
                    ' Writing CadenaFinal into CodAut2 is what marks the sale as finalized for the
                    ' status check at the start of this method.
                    Var_Query = "Update TVentasPendientes " & _
                                "Set CodAut2 = @CodAut2" & _
                                " Where NumVentaPendiente = @NumVentaPendiente"

                    command.CommandText = Var_Query
                    command.Parameters.AddWithValue("@CodAut2", CadenaFinal)
                    command.ExecuteNonQuery()
                Catch
                    tx.Rollback()
                    cn.Close()
                    Response.Redirect(Application("PaginaError") + "?back=-1&err=-1&error=" + Err.Description + "&sql=" + Var_Query)
                End Try

                ' Nothing written above is kept until this commit; every earlier failure rolls
                ' back the whole transaction.
                Try
                    tx.Commit()
                Catch
                    tx.Rollback()
                    Response.Redirect(Application("PaginaError") + "?back=-1&err=140&error=" + Err.Description + "&sql=" + Var_Query)
                Finally
                    ' Whether or not the commit succeeds, the form is reset: the code box and
                    ' Bandera2 are cleared and both panels are hidden.
                    cn.Close()
                    CCodAut.Text = ""
                    Bandera2.Value = "0"
                    PanelDatos.Visible = False
                    PanelNo.Visible = False
                End Try
                CMonto.Text = ""
            Else
                ' An already finalized sale rolls back the read-only transaction, leaves the error
                ' text in four session messages and reloads the page with mensaje=1 so they can be
                ' shown.
                tx.Rollback()
                cn.Close()
                Session("mensaje1") = "ERROR AL FINALIZAR VENTA"
                Session("mensaje2") = "Esta Venta ya fue Finalizada,"
                Session("mensaje3") = "No se puede Finalizar 2 Veces!!!"
                Session("mensaje4") = ""

                Response.Redirect("/centro/remotogas/ventasmanuales/finalizar_venta_manual_remoto_real.aspx?mensaje=1")
            End If

        Else
            Response.Redirect(Application("PaginaError") + "?back=-1&err=1308&error=" + Err.Description)
        End If
    End Sub
End Class
