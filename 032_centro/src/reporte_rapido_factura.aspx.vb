Imports System.Data.SqlClient

Partial Public Class reporte_rapido_factura
    Inherits System.Web.UI.Page
    Implements System.Web.SessionState.IRequiresSessionState

#Region " Código generado por el Diseñador de Web Forms "

    'El Diseñador de Web Forms requiere esta llamada.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()

    End Sub

    'NOTA: el Diseñador de Web Forms requiere el siguiente marcador de posición de declaración.
    'No se debe eliminar o mover.
    Private Sub Page_Init(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Init
        'CODEGEN: el Diseñador de Web Forms requiere esta llamada de método
        'No la modifique con el editor de código.
        InitializeComponent()
    End Sub

#End Region

    ''' <summary>
    ''' The report is built only on the first request; later postbacks rebuild it through the
    ''' ordering control's change handler.
    ''' </summary>
    Private Sub Page_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If Not Page.IsPostBack Then
            Call LlenarReporte()
        End If
    End Sub

    ''' <summary>
    ''' Keeps only the comma-separated pieces that parse as Long and rejoins them in canonical form,
    ''' so "3, x ,07" becomes "3,7"; Nothing returns "", and so does a list with no numeric pieces.
    ''' </summary>
    Private Function ListaNumerica(ByVal Lista As String) As String
        Dim Valores As New List(Of String)
        Dim Valor As Long
        If Lista Is Nothing Then Return ""
        For Each Parte As String In Lista.Split(","c)
            If Long.TryParse(Parte.Trim, Valor) Then Valores.Add(Valor.ToString)
        Next
        Return String.Join(",", Valores)
    End Function

    Protected Sub LlenarReporte()
        Dim cmdReporte As New SqlCommand
        Dim cnxReporte As SqlConnection
        Dim Conexion As String = Application("Conexion")
        Dim RS As SqlDataReader
        Dim SQL As String
        Dim ds As New DataSet
        Dim FechaI, FechaF, ProductosSql, EstacionesSql, DeptosSql, NumEmpresa, CargosAbonos, NumFactura As String
        Dim i As Integer

        FechaI = Request("FechaInicial")
        FechaF = Request("FechaFinal")
        ' These three lists are spliced straight into the IN clauses below, which is why they pass
        ' through ListaNumerica rather than being used raw.
        ProductosSql = ListaNumerica(Request("ProductosSql"))
        EstacionesSql = ListaNumerica(Request("EstacionesSql"))
        DeptosSql = ListaNumerica(Request("DeptosSql"))
        NumEmpresa = Request("NumEmpresa")
        CargosAbonos = Request("CargosAbonos")

        Try
            cnxReporte = New SqlConnection(Conexion)
            cnxReporte.Open()
            cmdReporte.Connection = cnxReporte
        Catch
            ' If the connection cannot be opened, the user is redirected to the error page with
            ' the database name, server name and error text in the query string.
            Response.Redirect(Application("PaginaError") + "?back=-1&err=0&ref=Base Datos: " + Application("BD") + ", Servidor: " + Application("Servidor") + "&error=" + Err.Description)
        End Try
        ' A value of "1" appends zero to each list, so rows whose product, station or department
        ' is 0 are also matched.
        If CargosAbonos = "1" Then
            ProductosSql &= ",0"
            DeptosSql &= ",0"
            EstacionesSql &= ",0"
        End If

        ' The parameters are added once on the shared command and reused by all three queries that
        ' follow, because each query only changes CommandText.
        cmdReporte.Parameters.AddWithValue("@NumEmpresa", If(NumEmpresa, ""))
        cmdReporte.Parameters.AddWithValue("@FechaI", If(FechaI, ""))
        cmdReporte.Parameters.AddWithValue("@FechaF", If(FechaF, ""))

        Try
            SQL = "Select RazonSocial, Siglas, RFC From TEmpresas Where NumEmpresa = @NumEmpresa"
            cmdReporte.CommandText = SQL
            RS = cmdReporte.ExecuteReader
            ' Only the first matching company row is used; if none matches, the exception is
            ' swallowed and the three labels keep their previous text.
            RS.Read()
            LRazonSocial.Text = RS.Item("RazonSocial")
            LSiglas.Text = RS.Item("Siglas")
            LRFC.Text = RS.Item("RFC")
            RS.Close()
        Catch
        End Try

        Try
            ' The DateFormat dmy setting makes SQL Server read the request date strings as
            ' day-month-year; only movements of types 0, 1 and 3 are selected, and only where
            ' numfactura is 0.
            SQL = "Set DateFormat dmy Select NumEs, NumMov, CodAut, NumPosCarga, TipoMov, Fecha = Convert(char(16), Fecha, 21), FechaFact = Convert(char(16), FechaFact, 21), Descripcion, Monto, MontoAut, Conductor=(Select SobreNombre From TConductores Where NumConductor = TMovs.NumConductor), Vehiculo=(Select Placas From TVehiculos Where NumVehiculo = TMovs.NumVehiculo), Producto=(Select Left(Descripcion,2) From TProductos Where Producto = TMovs.Producto), Estacion=(Select Siglas From TEstaciones Where NumEs = TMovs.NumEs), TM=(Select Iniciales From TTipoMov Where TipoMov = TMovs.TipoMov) From TMovs Where NumEmpresa = @NumEmpresa and FechaFact Between @FechaI and @FechaF and NumDepto in (" & DeptosSql & ")  and NumEs in (" & EstacionesSql & ")  and Producto in (" & ProductosSql & ")  and numfactura = 0  and Tipomov in (0,1,3) "
            ' A value of 1 sorts by station and then by date; any other value sorts by date alone.
            If CDbl(rbOrden.SelectedItem.Value) = 1 Then
                SQL &= " Order by NumEs, Fecha"
            Else
                SQL &= " Order by Fecha"
            End If
            cmdReporte.CommandText = SQL
            RS = cmdReporte.ExecuteReader
            DatosFactura.DataSource = RS
            DatosFactura.DataBind()
            For i = 0 To DatosFactura.Items.Count - 1
                ' Cells are addressed by their position in the grid's column layout; when all four
                ' conditions hold, the text of cell 2 is copied into cell 0.
                If Val(DatosFactura.Items(i).Cells(2).Text) > 0 And DatosFactura.Items(i).Cells(3).Text = "0" And DatosFactura.Items(i).Cells(4).Text = "3" And CInt(DatosFactura.Items(i).Cells(5).Text) = 0 Then
                    DatosFactura.Items(i).Cells(0).Text = DatosFactura.Items(i).Cells(2).Text
                End If
            Next
            RS.Close()
        Catch
            Titulo.Text = Err.Description
        End Try


        Try
            ' This totals per TipoMov over the same filter as the detail grid, so the sums match
            ' the listed rows.
            SQL = "Set DateFormat dmy Select 	Sum(Monto) as MontoTotal, TipoMov From TMovs Where NumEmpresa = @NumEmpresa and FechaFact Between @FechaI and @FechaF and NumDepto in (" & DeptosSql & ")  and NumEs in (" & EstacionesSql & ")  and Producto in (" & ProductosSql & ")  and numfactura = 0  and Tipomov in (0,1,3) Group By TipoMov"
            cmdReporte.CommandText = SQL
            RS = cmdReporte.ExecuteReader
            While RS.Read
                ' Type 0 fills the abonos label, type 1 the cargos label and type 3 the ventas
                ' label; any other type is ignored.
                Select Case RS.Item("TipoMov")
                    Case "0"
                        LTAbonos.Text = RS.Item("MontoTotal")
                    Case "1"
                        LTCargos.Text = RS.Item("MontoTotal")
                    Case "3"
                        LTVentas.Text = RS.Item("MontoTotal")
                End Select
            End While
            ' A type with no rows leaves its label blank, so it is set to "0" before the CDbl
            ' conversions.
            If LTAbonos.Text = "" Then LTAbonos.Text = "0"
            If LTCargos.Text = "" Then LTCargos.Text = "0"
            If LTVentas.Text = "" Then LTVentas.Text = "0"
            ' Ventas plus cargos minus abonos; for example, 500 + 100 − 50 gives 550.
            LTotal.Text = ((CDbl(LTVentas.Text) + CDbl(LTCargos.Text)) - CDbl(LTAbonos.Text)).ToString
            RS.Close()
        Catch
        End Try
        cnxReporte.Close()

        ' The period comes straight from the request, so it is HTML-encoded before display.
        LPeriodo.Text = Server.HtmlEncode(FechaI & " " & FechaF)
        LFechaEmision.Text = Fechas.FechaHora(Now())
    End Sub

    ''' <summary>
    ''' Changing the sort order rebuilds the whole report, rereading the same request values with
    ''' the new ordering.
    ''' </summary>
    Protected Sub rbOrden_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbOrden.SelectedIndexChanged
        Call LlenarReporte()
    End Sub
End Class
