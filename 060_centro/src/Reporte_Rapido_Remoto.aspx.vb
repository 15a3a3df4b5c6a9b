Imports System.Data.SqlClient

Partial Class Reporte_Rapido_Remoto
    Inherits System.Web.UI.Page

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()

    End Sub

    Private Sub Page_Init(sender As Object, e As System.EventArgs) Handles Me.Init
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Page_Load runs seven queries for one company over a date range on one shared SqlCommand and
    ''' connection, filling header labels, a movement grid, opening and closing balances and three
    ''' totals. Each reader is closed before the next ExecuteReader because a SqlConnection allows
    ''' only one open reader by default.
    ''' </summary>
    Private Sub Page_Load(sender As Object, e As System.EventArgs) Handles Me.Load

        Dim comando As New SqlCommand
        Dim conexion As SqlConnection
        Dim lectura As SqlDataReader
        Dim consulta As String
        ' The connection string comes from application state, so every request to this page uses
        ' the same database.
        Dim miconexion As String = Application("Conexion")
        Dim numempresa As Integer
        Dim fechainicial, fechafinal As String
        ' These totals are held as Object, so the sums at the end of the method use late-bound
        ' arithmetic on whatever numeric types the database returns.
        Dim saldofinal, abonos, ventas, saldoiniciaL, cargos As Object

        Try
            conexion = New SqlConnection(miconexion)
            conexion.Open()
            comando.Connection = conexion
        Catch
            ' When the connection cannot open, the page redirects to the error page with err=0,
            ' the database and server names, and the error text. The single-argument
            ' Response.Redirect ends the response, so nothing after it runs.
            Response.Redirect(Application("PaginaError") + "?back=-1&err=0&ref=Base Datos: " + Application("BD") +
                                           ", Servidor: " + Application("Servidor") +
                                           "&error=" + Err.Description +
                                           "&sql=")
        End Try

        ' NumEmpresa is converted implicitly to Integer outside any Try. A missing value becomes
        ' 0, and a non-numeric value throws. The number is later appended as text to every query.
        numempresa = Request.Item("NumEmpresa")
        fechainicial = Request.Item("FechaInicial")
        fechafinal = Request.Item("FechaFinal")

        ' Both date parameters are added once and stay on comando for every later query. An absent
        ' value is sent as an empty string. Each query starts with Set DateFormat dmy so SQL
        ' Server reads these strings day first, then month.
        comando.Parameters.AddWithValue("@FechaInicial", If(fechainicial, ""))
        comando.Parameters.AddWithValue("@FechaFinal", If(fechafinal, ""))

        Try
            consulta = "Select RazonSocial, RFC, Siglas From TEmpresas " +
                       "Where NumEmpresa = " + numempresa.ToString
            comando.CommandText = consulta
            lectura = comando.ExecuteReader
            ' The result of Read is not checked. If no company matches, reading the first column
            ' throws and the Catch redirects with err=160.
            lectura.Read()

            LRazonSocial.Text = lectura("RazonSocial")
            LSiglas.Text = lectura("Siglas")
            LRFC.Text = lectura("RFC")
            lectura.Close()
        Catch
            Response.Redirect(Application("PaginaError") + "?back=-1&err=160" +
                                       "&error=" + Err.Description +
                                       "&sql=" + consulta)
        End Try

        Try
            ' The row source for the grid resolves each foreign key through a correlated subquery.
            ' Factura joins the series description with Str(NumFactura), which pads positive
            ' numbers with a leading space. Prod keeps the first two characters of the product
            ' description. The TipoMov list is exactly the union of the three total queries below:
            ' (1,8,12), (0,7,11) and (3).
            consulta = "Set DateFormat dmy " +
                       " Select NumMov, Fecha, Descripcion, Volumen, Monto, " +
                       "Saldo, Conductor = (Select SobreNombre From TConductores Where NumConductor = TMovs.NumConductor), " +
                       "Vehiculo  = (Select Placas      From TVehiculos   Where NumVehiculo  = TMovs.NumVehiculo ), " +
                       "TM        = (Select Iniciales   From TTipoMov     Where TipoMov      = TMovs.TipoMov     ), " +
                       "Factura   = (Select Descripcion From TSeriesFact  Where NumSerie     = TMovs.NumSerie    )+Str(NumFactura), " +
                       "Prod      = (Select SubString(Descripcion,1,2) From TProductos Where Producto = TMovs.Producto)  " +
                       "From TMovs " +
                       "Where TipoMov in (0,1,3,7,8,11,12) and  Fecha Between @FechaInicial and @FechaFinal" +
                        " and NumEmpresa =" + numempresa.ToString + " Order by Fecha"
            comando.CommandText = consulta
            lectura = comando.ExecuteReader
            ' The grid binds straight from the open reader, so DataBind must run before Close.
            DatosMovimientos.DataSource = lectura
            DatosMovimientos.DataBind()
            lectura.Close()
        Catch
            Response.Redirect(Application("PaginaError") + "?back=-1&err=34" +
                                       "&error=" + Err.Description +
                                       "&sql=" + consulta)
        End Try

        Try
            ' The opening balance is the SaldoAnt of the earliest movement in the range. With no
            ' rows, the label keeps its markup value.
            consulta = "Set DateFormat dmy " +
                       "Select Top 1 SaldoAnt From TMovs " +
                       "Where TipoMov in (0,1,3,7,8,11,12) and Fecha Between @FechaInicial and @FechaFinal and " +
                       "NumEmpresa = " + numempresa.ToString + " Order by Fecha"

            comando.CommandText = consulta
            lectura = comando.ExecuteReader
            If lectura.Read() Then
                saldoiniciaL = lectura("SaldoAnt")
                LSaldoInicial.Text = saldoiniciaL.ToString
            End If
            lectura.Close()
        Catch
            Response.Redirect(Application("PaginaError") + "?back=-1&err=34" +
                                       "&error=" + Err.Description +
                                       "&sql=" + consulta)
        End Try

        Try
            ' The closing balance mirrors the opening one: it takes Saldo from the latest movement
            ' by sorting Fecha descending.
            consulta = "Set DateFormat dmy " +
                       "Select Top 1 Saldo From TMovs " +
                       "Where TipoMov in (0,1,3,7,8,11,12) and Fecha Between @FechaInicial and @FechaFinal and " +
                       "NumEmpresa = " + numempresa.ToString + " Order by Fecha desc"

            comando.CommandText = consulta
            lectura = comando.ExecuteReader
            If lectura.Read() Then
                saldofinal = lectura("Saldo")
                LSaldoFinal.Text = saldofinal.ToString
            End If
            lectura.Close()
        Catch
            Response.Redirect(Application("PaginaError") + "?back=-1&err=34" +
                                       "&error=" + Err.Description +
                                       "&sql=" + consulta)
        End Try

        Try
            ' isnull(Sum(Monto),0) returns 0 for an empty range instead of NULL. Because of this,
            ' the unchecked Read always finds a row and the later arithmetic gets a number.
            consulta = "Set DateFormat dmy " +
                       "Select isnull(Sum(Monto),0) as Cargos From TMovs " +
                       "Where TipoMov in (1,8,12) and " +
                       "Fecha Between @FechaInicial and @FechaFinal and " +
                       "NumEmpresa = " + numempresa.ToString
            comando.CommandText = consulta
            lectura = comando.ExecuteReader
            lectura.Read()
            cargos = lectura("Cargos")
            LCargos.Text = cargos.ToString
            lectura.Close()
        Catch
            Response.Redirect(Application("PaginaError") + "?back=-1&err=34" +
                                       "&error=" + Err.Description +
                                       "&sql=" + consulta)
        End Try

        Try
            ' Abonos sums types 0, 7 and 11, the credits that offset charges and sales in
            ' LMovimientos.
            consulta = "Set DateFormat dmy " +
                       "Select isnull(Sum(Monto),0) as Abonos From TMovs " +
                       "Where TipoMov in (0,7,11) and " +
                       "Fecha Between @FechaInicial and @FechaFinal and " +
                       "NumEmpresa = " + numempresa.ToString
            comando.CommandText = consulta
            lectura = comando.ExecuteReader
            lectura.Read()
            abonos = lectura("Abonos")
            LAbonos.Text = abonos.ToString
            lectura.Close()
        Catch
            Response.Redirect(Application("PaginaError") + "?back=-1&err=34" +
                                       "&error=" + Err.Description +
                                       "&sql=" + consulta)
        End Try

        Try
            ' Ventas covers type 3 only.
            consulta = "Set DateFormat dmy " +
                       "Select isnull(Sum(Monto),0) as Ventas From TMovs " +
                       "Where TipoMov in (3) and " +
                       "Fecha Between @FechaInicial and @FechaFinal and " +
                       "NumEmpresa = " + numempresa.ToString
            comando.CommandText = consulta
            lectura = comando.ExecuteReader
            lectura.Read()
            ventas = lectura("Ventas")
            LVentas.Text = ventas.ToString
            lectura.Close()
        Catch
            Response.Redirect(Application("PaginaError") + "?back=-1&err=34" +
                                       "&error=" + Err.Description +
                                       "&sql=" + consulta)
        End Try
        ' The connection is closed only after all queries have run. Every error path has already
        ' left the page through a redirect.
        conexion.Close()

        ' For example, ventas 300, cargos 200 and abonos 1000 give consumos 500 and movimientos
        ' 1000 - 300 - 200 = 500. FormatCurrency uses the current culture's currency format.
        LConsumos.Text = FormatCurrency(ventas + cargos)
        LMovimientos.Text = FormatCurrency(abonos - ventas - cargos)

        ' The period label is the two raw request dates, each passed through Fechas.FechaHora and
        ' joined with " a ".
        LPeriodo.Text = Fechas.FechaHora(fechainicial) + " a " + Fechas.FechaHora(fechafinal)
        ' The issue time is the web server's clock, not the database's.
        LFechaEmision.Text = Fechas.FechaHora(Now)

    End Sub

End Class
