' Loads one company's movements from a database named by the caller, shows them in a grid and sums
' their amounts by movement type into total labels. NumEmpresa must be set before either loading
' method runs; both read the date range from the session, and Cargar also limits the stations to a
' list kept in the session. Each method opens a connection, reads the company's name and
' abbreviation, binds the movement query to the grid and closes the connection. It then walks the
' bound grid rows to build the totals. Finally it adds those totals to session accumulators chosen
' by the database name, so several loads can build a combined figure.
Imports Mensajes.Codificar
Imports System.Data.SqlClient
Imports System.Web
Partial Class movimientos_diarios_empresa
    Inherits System.Web.UI.UserControl
    ''' <summary>
    ''' Company number that filters both the header query and the movements; it is written into the
    ''' SQL text as an integer, so it must be assigned before Cargar or CargarSelvoto is called.
    ''' </summary>
    Public NumEmpresa As Integer
#Region "Inicializar Componentes"
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
    End Sub

    Private Sub Page_Init(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Init
        'CODEGEN: El Diseñador de Web Forms requiere esta llamada de método
        'No la modifique con el editor de código.
        InitializeComponent()
    End Sub
#End Region
    Private Sub Page_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
    End Sub
#Region "Cargar"
    ''' <summary>
    ''' Loads the company from database BD, limited to the stations listed in the session key
    ''' NumEsEs; the one Cmd object carries the connection to both queries and holds the station and
    ''' date parameters for the second.
    ''' </summary>
    Public Sub Cargar(ByVal BD As String)
        Dim cnx As SqlClient.SqlConnection
        Dim Cmd As New SqlClient.SqlCommand
        Dim StrCnx, Consulta As String
        Dim i As Integer
        Dim Dr As SqlClient.SqlDataReader
        Dim Estatus As String
        Dim NumEsValores() As String
        Dim ListaNumEs As String

        ' The connection uses the application-level server, user and password values, with the BD
        ' argument as the catalog.
        StrCnx = "data source=" + Application("Servidor") + ";initial catalog=" + BD + ";persist security info=True;password=" + _
                Application("Password") + ";user id=" + Application("Usuario") + ";packet size=4096"
        Try
            'Se intenta abrir la basa de datos
            cnx = New SqlClient.SqlConnection(StrCnx)
            cnx.Open()
            'La connexión es establecida
            Cmd.Connection = cnx
        Catch
            ' A failed open sends the user to the configured error page, passing the database, the
            ' server and the error text with its line breaks removed by QuitarCambioDeLinea before
            ' it goes into the query string.
            Response.Redirect(Application("PaginaError") + "?back=-1&err=0&ref=MEBase Datos: " + Application("BD") _
                + ", Servidor: " + Application("Servidor") + "&error=" + QuitarCambioDeLinea(Err.Description, ""))
        End Try
        Try
            Consulta = "Select RazonSocial, Siglas From TEmpresas Where NumEmpresa = " + NumEmpresa.ToString
            Cmd.CommandText = Consulta
            Dr = Cmd.ExecuteReader
            ' Only the first row is read; if no company matches, reading the columns throws, the
            ' catch closes the reader, and both labels keep their markup text.
            Dr.Read()
            LRazonSocial.Text = Dr("RazonSocial")
            LSiglas.Text = Dr("Siglas")
            Dr.Close()
        Catch
            ' The reader must be closed before the next ExecuteReader on the same connection,
            ' since this connection allows only one open reader at a time.
            If Dr IsNot Nothing Then Dr.Close()
        End Try

        'Se obtienen los datos de la consulta
        Try
            ' Each comma-separated station number becomes its own parameter and placeholder: a
            ' session value of "3, 5" gives @NumEs0 = "3", @NumEs1 = "5" and the list
            ' "@NumEs0,@NumEs1". Appending "" turns a missing session value into an empty string,
            ' which Split returns as one empty element, so the list is then just "@NumEs0".
            NumEsValores = Split(Session("NumEsEs") & "", ",")
            ListaNumEs = ""
            For j As Integer = 0 To NumEsValores.Length - 1
                If j > 0 Then ListaNumEs &= ","
                ListaNumEs &= "@NumEs" & j
                Cmd.Parameters.AddWithValue("@NumEs" & j, Trim(NumEsValores(j)))
            Next
            ' Dates are passed as text; the Set Dateformat dmy at the start of the batch makes the
            ' server read them day first when comparing them with FechaFact.
            Cmd.Parameters.AddWithValue("@FechaInicial", Session("FechaInicial") & "")
            Cmd.Parameters.AddWithValue("@FechaFinal", Session("FechaFinal") & "")
            ' The select formats columns for display: FechaFact as yyyy-mm-dd hh:mi (style 21 cut
            ' to 16 characters), Volumen and Monto as right-aligned text with two decimals, and
            ' Producto as the first two characters of the description. Only rows with NumFactura
            ' of zero or more and the listed movement types are kept, ordered by invoice date.
            Consulta = "Set Dateformat dmy " + _
                "Select " + _
                "NumEs=TEstaciones.Siglas, " + _
                "NumMov, " + _
                "DescTipoMov = TTipoMov.Iniciales, " + _
                "Producto = Left(TProductos.Descripcion, 2) ," + _
                "TMovs.TipoMov, " + _
                "TMovs.Descripcion, " + _
                "FechaFact = Convert(Char(16), FechaFact, 21), " + _
                "Volumen = Str(Volumen, 9, 2), " + _
                "Monto = Str(Monto, 10, 2) " + _
                "From TMovs, TTipoMov, TProductos, TEstaciones " + _
                "Where  TMovs.TipoMov = TTipoMov.TipoMov and " + _
                "TMovs.Producto = TProductos.Producto and " + _
                "TMovs.NumEs = TEstaciones.NumEs and " + _
                "TMovs.NumFactura >= 0 and " & _
                "TMovs.NumEs in (" + ListaNumEs + ") and " & _
                "NumEmpresa = " + NumEmpresa.ToString + " and " & _
                "FechaFact Between @FechaInicial and @FechaFinal and " & _
                "TMovs.TipoMov in (0,1,3,7,8,11,12) " & _
                "Order bY FechaFact "
            Cmd.CommandText = Consulta
            Dr = Cmd.ExecuteReader
            ' The reader is bound directly, so the grid is filled before the Finally closes the
            ' connection; the totals below read the grid, not the database.
            DatosMovimientos.DataSource = Dr
            DatosMovimientos.DataBind()
        Catch
            ' On a query failure, the error message and the full SQL text replace the company name
            ' label, and the totals loop runs over whatever rows the grid holds.
            LRazonSocial.Text = Err.Description + "<br><br><br>" + Consulta
        Finally
            cnx.Close()
        End Try

        'Ciclo que agrupa los totales de los pagos y cargos
        For i = 0 To DatosMovimientos.Items.Count - 1
            ' Cell 8 is taken as the movement type and cell 7 as the amount, so the grid's column
            ' order must match. Each running total lives as text in its label and is reparsed on
            ' every row, so the labels must start with numeric text such as 0.
            Estatus = DatosMovimientos.Items(i).Cells(8).Text
            ' Type 0 adds to credits, 1 and 3 to charges, 7 and 11 to payments, and 8 and 12 to
            ' payment cancellations; the query's type filter admits only these seven codes.
            If Estatus = "0" Then
                'Facturas de abonos
                LTotalAbonos.Text = CType(LTotalAbonos.Text, Double) + CType(DatosMovimientos.Items(i).Cells(7).Text, Double)
            ElseIf Estatus = "1" OrElse Estatus = "3" Then
                LTotalCargos.Text = CType(LTotalCargos.Text, Double) + CType(DatosMovimientos.Items(i).Cells(7).Text, Double)
                'Pagos(rebate/cancelaciones de factura) y cancelación de la factura a deudores
            ElseIf Estatus = "7" OrElse Estatus = "11" Then
                LTotalPagos.Text = CType(LTotalPagos.Text, Double) + CType(DatosMovimientos.Items(i).Cells(7).Text, Double)
                'Cancelación de los pagos proveedores
            ElseIf Estatus = "8" OrElse Estatus = "12" Then
                LTotalCancPagos.Text = CType(LTotalCancPagos.Text, Double) + CType(DatosMovimientos.Items(i).Cells(7).Text, Double)
            End If
        Next
        'Poner los resultados totales de los pagos y cargos con formato
        LTotalAbonos.Text = FormatCurrency(LTotalAbonos.Text)
        LTotalCargos.Text = FormatCurrency(LTotalCargos.Text)
        LTotalPagos.Text = FormatCurrency(LTotalPagos.Text)
        LTotalCancPagos.Text = FormatCurrency(LTotalCancPagos.Text)
        ' The formatted currency text is parsed back to Double under the current culture. The net
        ' movement is credits minus charges, and the balance also adds payments and subtracts
        ' cancellations: credits 100, charges 30, payments 20 and cancellations 5 give 70 and 85.
        LTotalMovimientos.Text = FormatCurrency(CType(LTotalAbonos.Text, Double) - CType(LTotalCargos.Text, Double))
        LSaldo.Text = FormatCurrency(CType(LTotalAbonos.Text, Double) - CType(LTotalCargos.Text, Double) + CType(LTotalPagos.Text, Double) - CType(LTotalCancPagos.Text, Double))
        ' The database name picks which set of session accumulators receives these totals; any
        ' other name leaves the session unchanged. An unset key starts as Nothing, which
        ' late-bound addition treats as zero.
        Select Case UCase(BD)
            Case "JALVERO"
                Session("TotalPagos") += CType(LTotalPagos.Text, Double)
                Session("TotalCancPagos") += CType(LTotalCancPagos.Text, Double)
                Session("TotalCargos") += CType(LTotalCargos.Text, Double)
                Session("TotalAbonos") += CType(LTotalAbonos.Text, Double)
                Session("TotalMovimientos") += CType(LTotalMovimientos.Text, Double)
                Session("Saldo") += CType(LSaldo.Text, Double)
            Case "SELVOTO"
                Session("TotalPagos2") += CType(LTotalPagos.Text, Double)
                Session("TotalCancPagos2") += CType(LTotalCancPagos.Text, Double)
                Session("TotalCargos2") += CType(LTotalCargos.Text, Double)
                Session("TotalAbonos2") += CType(LTotalAbonos.Text, Double)
                Session("TotalMovimientos2") += CType(LTotalMovimientos.Text, Double)
                Session("Saldo2") += CType(LSaldo.Text, Double)
        End Select
    End Sub
    ''' <summary>
    ''' Runs the same steps as Cargar but without the station filter, so every station of the
    ''' company within the dates is included and no station parameters are added.
    ''' </summary>
    Public Sub CargarSelvoto(ByVal BD As String)
        Dim cnx As SqlClient.SqlConnection
        Dim Cmd As New SqlClient.SqlCommand
        Dim StrCnx, Consulta As String
        Dim i As Integer
        Dim Dr As SqlClient.SqlDataReader
        Dim Estatus As String

        StrCnx = "data source=" + Application("Servidor") + ";initial catalog=" + BD + ";persist security info=True;password=" + _
                Application("Password") + ";user id=" + Application("Usuario") + ";packet size=4096"
        Try
            'Se intenta abrir la basa de datos
            cnx = New SqlClient.SqlConnection(StrCnx)
            cnx.Open()
            'La connexión es establecida
            Cmd.Connection = cnx
        Catch
            Response.Redirect(Application("PaginaError") + "?back=-1&err=0&ref=ME2Base Datos: " + Application("BD") _
                + ", Servidor: " + Application("Servidor") + "&error=" + QuitarCambioDeLinea(Err.Description, ""))
        End Try
        Try
            Consulta = "Select RazonSocial, Siglas From TEmpresas Where NumEmpresa = " + NumEmpresa.ToString
            Cmd.CommandText = Consulta
            Dr = Cmd.ExecuteReader
            Dr.Read()
            LRazonSocial.Text = Dr("RazonSocial")
            LSiglas.Text = Dr("Siglas")
            Dr.Close()
        Catch
            If Dr IsNot Nothing Then Dr.Close()
        End Try

        'Se obtienen los datos de la consulta
        Try
            ' Only the two date parameters are added here, matching the only placeholders in the
            ' query below.
            Cmd.Parameters.AddWithValue("@FechaInicial", Session("FechaInicial") & "")
            Cmd.Parameters.AddWithValue("@FechaFinal", Session("FechaFinal") & "")
            Consulta = "Set Dateformat dmy " + _
                "Select " + _
                "NumEs=TEstaciones.Siglas, " + _
                "NumMov, " + _
                "DescTipoMov = TTipoMov.Iniciales, " + _
                "Producto = Left(TProductos.Descripcion, 2) ," + _
                "TMovs.TipoMov, " + _
                "TMovs.Descripcion, " + _
                "FechaFact = Convert(Char(16), FechaFact, 21), " + _
                "Volumen = Str(Volumen, 9, 2), " + _
                "Monto = Str(Monto, 10, 2) " + _
                "From TMovs, TTipoMov, TProductos, TEstaciones " + _
                "Where  TMovs.TipoMov = TTipoMov.TipoMov and " + _
                "TMovs.Producto = TProductos.Producto and " + _
                "TMovs.NumEs = TEstaciones.NumEs and " + _
                "TMovs.NumFactura >= 0 and " & _
                "NumEmpresa = " + NumEmpresa.ToString + " and " & _
                "FechaFact Between @FechaInicial and @FechaFinal and " & _
                "TMovs.TipoMov in (0,1,3,7,8,11,12) " & _
                "Order bY FechaFact "

            Cmd.CommandText = Consulta
            Dr = Cmd.ExecuteReader
            DatosMovimientos.DataSource = Dr
            DatosMovimientos.DataBind()
        Catch
            LRazonSocial.Text = Err.Description + "<br><br><br>" + Consulta
        Finally
            cnx.Close()
        End Try

        'Ciclo que agrupa los totales de los pagos y cargos
        For i = 0 To DatosMovimientos.Items.Count - 1
            ' Uses the same cell positions and type codes as Cargar, so a change to the grid
            ' columns or the codes must be made in both methods.
            Estatus = DatosMovimientos.Items(i).Cells(8).Text
            If Estatus = "0" Then
                'Facturas de abonos
                LTotalAbonos.Text = CType(LTotalAbonos.Text, Double) + CType(DatosMovimientos.Items(i).Cells(7).Text, Double)
            ElseIf Estatus = "1" OrElse Estatus = "3" Then
                LTotalCargos.Text = CType(LTotalCargos.Text, Double) + CType(DatosMovimientos.Items(i).Cells(7).Text, Double)
                'Pagos(rebate/cancelaciones de factura) y cancelación de la factura a deudores
            ElseIf Estatus = "7" OrElse Estatus = "11" Then
                LTotalPagos.Text = CType(LTotalPagos.Text, Double) + CType(DatosMovimientos.Items(i).Cells(7).Text, Double)
                'Cancelación de los pagos proveedores
            ElseIf Estatus = "8" OrElse Estatus = "12" Then
                LTotalCancPagos.Text = CType(LTotalCancPagos.Text, Double) + CType(DatosMovimientos.Items(i).Cells(7).Text, Double)
            End If
        Next
        'Poner los resultados totales de los pagos y cargos con formato
        LTotalAbonos.Text = FormatCurrency(LTotalAbonos.Text)
        LTotalCargos.Text = FormatCurrency(LTotalCargos.Text)
        LTotalPagos.Text = FormatCurrency(LTotalPagos.Text)
        LTotalCancPagos.Text = FormatCurrency(LTotalCancPagos.Text)
        LTotalMovimientos.Text = FormatCurrency(CType(LTotalAbonos.Text, Double) - CType(LTotalCargos.Text, Double))
        LSaldo.Text = FormatCurrency(CType(LTotalAbonos.Text, Double) - CType(LTotalCargos.Text, Double) + CType(LTotalPagos.Text, Double) - CType(LTotalCancPagos.Text, Double))
        ' Uses the same database names and session keys as Cargar, so the session totals for one
        ' name add up rows loaded by either method.
        Select Case UCase(BD)
            Case "JALVERO"
                Session("TotalPagos") += CType(LTotalPagos.Text, Double)
                Session("TotalCancPagos") += CType(LTotalCancPagos.Text, Double)
                Session("TotalCargos") += CType(LTotalCargos.Text, Double)
                Session("TotalAbonos") += CType(LTotalAbonos.Text, Double)
                Session("TotalMovimientos") += CType(LTotalMovimientos.Text, Double)
                Session("Saldo") += CType(LSaldo.Text, Double)
            Case "SELVOTO"
                Session("TotalPagos2") += CType(LTotalPagos.Text, Double)
                Session("TotalCancPagos2") += CType(LTotalCancPagos.Text, Double)
                Session("TotalCargos2") += CType(LTotalCargos.Text, Double)
                Session("TotalAbonos2") += CType(LTotalAbonos.Text, Double)
                Session("TotalMovimientos2") += CType(LTotalMovimientos.Text, Double)
                Session("Saldo2") += CType(LSaldo.Text, Double)
        End Select
    End Sub
#End Region
End Class
