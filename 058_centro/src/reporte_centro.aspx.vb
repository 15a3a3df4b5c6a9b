Imports System.Data.SqlClient
Imports CrystalDecisions
Imports CrystalDecisions.Shared
Imports System.Text.RegularExpressions

Public Class reporte_centro
    Inherits System.Web.UI.Page

    ''' <summary>
    ''' Collection of Crystal parameter fields that Page_Load fills and hands to the viewer at the
    ''' end; every call to AgregarParametro with Multiple set to False adds one complete field here.
    ''' </summary>
    Public Parametros As ParameterFields = New ParameterFields()
    ''' <summary>
    ''' Field currently being filled; AgregarParametro either replaces it with a fresh field or
    ''' appends values to it, so callers building a multi-value field must create it first and add
    ''' it to Parametros themselves once all values are in.
    ''' </summary>
    Public Parametro As ParameterField = New ParameterField()
    Public myDiscreteValue As ParameterDiscreteValue = New ParameterDiscreteValue()
    ''' <summary>
    ''' Raw date strings from the request, shared with Resumen, which puts them into SQL run under
    ''' Set DateFormat dmy, so they are read day first.
    ''' </summary>
    Public FechaInicial, FechaFinal As String
    Public FechaInicialF, FechaFinalF As String
    ''' <summary>
    ''' Set in Page_Load before any call to Resumen, because the per-user totals in Resumen filter
    ''' on it.
    ''' </summary>
    Public NumUsuario As Integer
    ''' <summary>
    ''' Comma-separated list of company types; Page_Load defaults it to "1,2" and later splits it
    ''' into one discrete value per entry.
    ''' </summary>
    Public TipoEmpresa As String


#Region " Código generado por el Diseñador de Web Forms "

    'El Diseñador de Web Forms requiere esta llamada.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()

    End Sub
    Private Sub Page_Init(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Init
        'CODEGEN: el Diseñador de Web Forms requiere esta llamada de método
        'No la modifique con el editor de código.
        InitializeComponent()
    End Sub

#End Region

    ''' <summary>
    ''' Reads every option from the request, picks a report file and title by TipoReporte, runs any
    ''' totals or stored procedures that report needs, then builds the Crystal parameter set in a
    ''' second Select Case on the same TipoReporte and binds the viewer; both Select blocks must
    ''' agree on which parameters each report expects.
    ''' </summary>
    Private Sub Page_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Expires = 0 makes the response expire at once, so the browser asks again instead of
        ' showing a cached report.
        Response.Expires = 0
        Dim TipoReporte, TipoCargoAbono, Agrupado, AgrupadoMes, Desglosado, Detallado, AgruparFacturasPMes, NumCentro, Pos_Carga As Integer
        Dim IntervalosGraficos, AgrupadoGraficos, GraficaGraficos, NumDespachador, OrdenCartera, NumEs, PagosEstaciones, PendienteFacturar, AnoFE, MesFE, i As Integer
        Dim NumEsEs, NumEmpresa, NumEmpresa2, NumConductor, NumConductor2, NumVehiculo1, NumVehiculo2, Usuarios, Pos_CargaAut As String
        Dim FechaHasta, EmpresaInicial, EmpresaFinal As String
        Dim ReportePath As String = ""
        Dim Suma, VentasContado, VentasEmpresas, TotalAbonos, TotalCargos, TotalCorte, Ventas As Double
        Dim Prefijo As String
        Dim Series, Siglas As String
        Dim Countqry As String

        FechaInicial = Request("FechaInicial")
        FechaFinal = Request("FechaFinal")
        FechaInicialF = Request("FechaInicialF")
        FechaFinalF = Request("FechaFinalF")
        TipoEmpresa = Trim(Request("TipoEmpresa"))
        If TipoEmpresa = "" Then
            TipoEmpresa = "1,2"
        End If

        ' CInt of an absent request value gives 0, so a missing option acts as 0; a value that is
        ' not numeric throws here before any report is chosen.
        TipoCargoAbono = CInt(Request("TipoCargoAbono"))
        Agrupado = CInt(Request("Agrupado"))
        AgrupadoMes = CInt(Request("AgrupadoMes"))
        AgruparFacturasPMes = CInt(Request("AgruparFacturasPMes"))
        Detallado = CInt(Request("Detallado"))
        PendienteFacturar = CInt(Request("PendienteFacturar"))
        Desglosado = CInt(Request("Desglosado"))
        IntervalosGraficos = CInt(Request("IntervalosGraficos"))
        AgrupadoGraficos = CInt(Request("AgrupadoGraficos"))
        GraficaGraficos = CInt(Request("GraficaGraficos"))

        NumUsuario = CInt(Request("NumUsuario"))

        NumDespachador = CInt(Request("NumDespachador"))
        Pos_Carga = CInt(Request("PosCarga"))
        ' Defaulted to "0" so the later Split in reports 10 and 11 yields one value, 0, instead of
        ' an empty string that CInt would reject.
        Pos_CargaAut = Request("PosCargaAut")
        If Pos_CargaAut = "" Then
            Pos_CargaAut = "0"
        End If
        FechaHasta = Request("FechaHasta")
        Siglas = Request("Siglas")
        EmpresaInicial = Request("EmpresaInicial")
        EmpresaFinal = Request("EmpresaFinal")
        TipoReporte = CInt(Request("TipoReporte"))
        PagosEstaciones = CInt(Request("PagosEstaciones"))
        OrdenCartera = CInt(Request("OrdenCartera"))
        NumCentro = CInt(Request("NumCentro"))
        NumEs = CInt(Request("NumEs"))
        NumEsEs = Request("NumEsEs")
        MesFE = CInt(Request("MesFE"))
        AnoFE = CInt(Request("AnoFE"))

        NumEmpresa = Request("NumEmpresa")
        NumConductor = Request("NumConductor")
        NumVehiculo1 = Request("NumVehiculo")
        Usuarios = Request("Usuarios")

        Series = Request("Series")
        ' An empty id becomes the pair "0" and "9999999999"; a given id is copied into both
        ' halves, so the pair covers that single value, e.g. NumEmpresa "15" gives NumEmpresa1 =
        ' NumEmpresa2 = "15". Only the bitacora report (14) receives these pairs.
        If NumEmpresa = "" Then
            NumEmpresa = "0"
            NumEmpresa2 = "9999999999"
        Else
            NumEmpresa2 = NumEmpresa
        End If

        If NumConductor = "" Then
            NumConductor = "0"
            NumConductor2 = "9999999999"
        Else
            NumConductor2 = NumConductor
        End If

        If NumVehiculo1 = "" Then
            NumVehiculo1 = "0"
            NumVehiculo2 = "9999999999"
        Else
            NumVehiculo2 = NumVehiculo1
        End If

        ' Blank company bounds become "0" and "zzzzzzzzz", and they reach the credit, debit,
        ' balance and payment procedures and reports as text.
        If EmpresaInicial = "" Then
            EmpresaInicial = "0"
        End If

        If EmpresaFinal = "" Then
            EmpresaFinal = "zzzzzzzzz"
        End If

        ' First pass: choose title and .rpt path and do any database work the report needs; a
        ' TipoReporte with no Case here leaves ReportePath empty.
        Select Case TipoReporte
            Case 0
                TituloVentana.InnerText = "Movimientos Diarios"
                ' Detallado is an Integer, so the string "1" is converted and compared as a
                ' number.
                If Detallado = "1" Then
                    ReportePath = "reportescentro/Reporte_Movimientos_Diario.rpt"
                Else
                    ReportePath = "reportescentro/Resumen_Ventas_Empresas.rpt"
                End If
            Case 1
                TituloVentana.InnerText = "Resumen de Gasolinera"
                ' Each Resumen call opens its own connection and returns one sum over the
                ' FechaInicial to FechaFinal range.
                VentasContado = Resumen("VentasContado", "")
                VentasEmpresas = Resumen("VentasEmpresas", "")
                TotalAbonos = Resumen("TAbonos", "")
                TotalCargos = Resumen("TCargos", "")
                TotalCorte = Resumen("TCortes", "")
                Ventas = Resumen("TVentas", "")
                ' Net movement for this report, e.g. abonos 1000, cargos 300 and corte 50 give
                ' 1000 - 300 + 50 = 750, later passed formatted as currency under "Movimientos".
                Suma = TotalAbonos - TotalCargos + TotalCorte

                ReportePath = "reportescentro/res_gas.rpt"
            Case 2
                TituloVentana.InnerText = "Movimientos General"
                VentasContado = Resumen("VentasContado", "")
                VentasEmpresas = Resumen("VentasEmpresas", "")
                TotalAbonos = Resumen("TAbonos", "")
                TotalCargos = Resumen("TCargos", "")
                Ventas = Resumen("TVentas", "")
                ' Here sales are subtracted instead of the corte being added: abonos 1000, cargos
                ' 300 and ventas 200 give 500; this Suma is computed but not passed to the report,
                ' which receives only the separate totals.
                Suma = TotalAbonos - TotalCargos - Ventas
                Select Case Detallado
                    Case 1
                        ReportePath = "reportescentro/repmov_general.rpt"
                    Case 0
                        ReportePath = "reportescentro/repmov_general_res.rpt"
                End Select
            Case 3
                TituloVentana.InnerText = "Movimientos por Usuario"
                ' Per-user totals; Resumen filters these on the NumUsuario field set earlier in
                ' Page_Load.
                TotalAbonos = Resumen("TAbonosUsua", "")
                TotalCargos = Resumen("TCargosUsua", "")
                Suma = TotalAbonos - TotalCargos
                Select Case Detallado
                    Case 1
                        ReportePath = "reportescentro/usuarios/repmov_usu.rpt"
                    Case 0
                        ReportePath = "reportescentro/usuarios/repmov_usu_res.rpt"
                End Select
            Case 4
                TituloVentana.InnerText = "Movimientos por Despachador"
                Select Case Detallado
                    Case "1"
                        ReportePath = "reportescentro/despachadores/repventas_des.rpt"
                    Case "0"
                        ReportePath = "reportescentro/despachadores/repventas_des_res.rpt"
                End Select
            Case 5
                TituloVentana.InnerText = "Relacion de Credito"
                ' The first batch drops TVirtualCredito, tvc and TVirtualFacturas if they exist;
                ' it runs through Resumen, whose "Procedimiento" branch executes only on the first
                ' request, not on postbacks. Resumen returns 0 there, and that result, stored in
                ' Countqry as text, is simply overwritten by the next statement.
                Countqry = "if exists (select * from dbo.sysobjects where id = object_id(N'[dbo].[TVirtualCredito]') and OBJECTPROPERTY(id, N'IsUserTable') = 1) " & _
                        " drop table [dbo].[TVirtualCredito] " & _
                        " if exists (select * from dbo.sysobjects where id = object_id(N'[dbo].[tvc]') and OBJECTPROPERTY(id, N'IsUserTable') = 1) " & _
                        " drop table [dbo].[tvc] " & _
                        " if exists (select * from dbo.sysobjects where id = object_id(N'[dbo].[TVirtualFacturas]') and OBJECTPROPERTY(id, N'IsUserTable') = 1) " & _
                        " drop table [dbo].[TVirtualFacturas] " & _
                        " "
                Countqry = Resumen("Procedimiento", Countqry)
                ' TextoSql doubles every quote in the values placed inside the quoted arguments,
                ' e.g. O'Brien becomes O''Brien.
                Countqry = "Set DateFormat dmy Exec ReporteCredito '" & TextoSql(EmpresaInicial) & "','" & TextoSql(EmpresaFinal) & "','" & TextoSql(FechaHasta) & "'"
                Countqry = Resumen("Procedimiento", Countqry)
                ' The series filter runs only after ReporteCredito, so it deletes from whatever
                ' TVirtualFacturas holds at that point; the pattern lets through only letters,
                ' digits, underscore, spaces, commas and single quotes, and a blank list skips the
                ' delete entirely.
                If Series IsNot Nothing Then
                    If Series.Trim <> "" AndAlso Regex.IsMatch(Series.Trim, "^[\w\s,']*$") Then
                        BorrarFacturasFueraDeSeries(Series.Trim)
                    End If

                End If
                If Desglosado = "1" Then
                    ReportePath = "reportescentro/Relacion_Creditos_Desglosado.rpt"
                Else
                    ReportePath = "reportescentro/Relacion_Creditos.rpt"
                End If
            Case 31
                TituloVentana.InnerText = "Relacion de Credito Diferencial"
                Countqry = "if exists (select * from dbo.sysobjects where id = object_id(N'[dbo].[TVirtualCredito]') and OBJECTPROPERTY(id, N'IsUserTable') = 1) " & _
                       " drop table [dbo].[TVirtualCredito] " & _
                       " if exists (select * from dbo.sysobjects where id = object_id(N'[dbo].[tvc]') and OBJECTPROPERTY(id, N'IsUserTable') = 1) " & _
                       " drop table [dbo].[tvc] " & _
                       " if exists (select * from dbo.sysobjects where id = object_id(N'[dbo].[TVirtualFacturas]') and OBJECTPROPERTY(id, N'IsUserTable') = 1) " & _
                       " drop table [dbo].[TVirtualFacturas] " & _
                       " "
                Countqry = Resumen("Procedimiento", Countqry)
                ' Same drop-then-execute order as report 5, but this procedure takes a date range
                ' instead of a single cutoff date and no series filter follows.
                Countqry = "Set DateFormat dmy Exec ReporteCreditoDiferencial '" & TextoSql(EmpresaInicial) & "','" & TextoSql(EmpresaFinal) & "','" & TextoSql(FechaInicial) & "','" & TextoSql(FechaFinal) & "'"
                Countqry = Resumen("Procedimiento", Countqry)
                ReportePath = "reportescentro/Relacion_Creditos_Diferencial.rpt"
            Case 6
                TituloVentana.InnerText = "Relacion de Debito"
                Countqry = "Set DateFormat dmy Exec ReporteDebito '" & TextoSql(EmpresaInicial) & "','" & TextoSql(EmpresaFinal) & "','" & TextoSql(FechaInicial) & "','" & TextoSql(FechaFinal) & "'"
                Countqry = Resumen("Procedimiento", Countqry)
                ReportePath = "reportescentro/Relacion_Debitos.rpt"
            Case 7
                TituloVentana.InnerText = "Reporte de Pagos"
                ' AgrupadoMes 1 picks the monthly layout regardless of Desglosado; with
                ' AgrupadoMes 0, Desglosado picks summary or broken-down invoices.
                Select Case AgrupadoMes

                    Case 0
                        Select Case Desglosado
                            Case 0
                                ReportePath = "reportescentro/Pagos_Facturas.rpt"
                            Case 1
                                ReportePath = "reportescentro/Pagos_Facturas_Desglosado.rpt"
                        End Select
                    Case 1
                        ReportePath = "reportescentro/Pagos_Facturas_Mes.rpt"
                End Select
            Case 26
                TituloVentana.InnerText = "Reporte de Pagos basado en IEPS"
                ReportePath = "reportescentro/Pagos_Facturas_IEPS.rpt"
            Case 8
                TituloVentana.InnerText = "Ventas por Producto"
                ReportePath = "reportescentro/repventas_producto.rpt"
            Case 9
                TituloVentana.InnerText = "Ventas por Posicion de Carga"
                Select Case Agrupado
                    Case 1
                        ' The file name is built in two steps: Agrupado picks the base and
                        ' Detallado the suffix, e.g. Agrupado 1 with Detallado 0 gives
                        ' "reportescentro/repventas_pos_desp_res.rpt".
                        ReportePath = "reportescentro/repventas_pos_desp"
                    Case 0
                        ReportePath = "reportescentro/repventas_pos"
                End Select
                Select Case Detallado
                    Case 1
                        ReportePath = ReportePath + ".rpt"
                    Case 0
                        ReportePath = ReportePath + "_res.rpt"
                End Select
            Case 10
                TituloVentana.InnerText = "Resumen de Posicion de Carga"
                ReportePath = "reportescentro/repgen_pos.rpt"
            Case 11
                TituloVentana.InnerText = "Conciliacion Despachador por Posicion de Carga"
                ReportePath = "reportescentro/pos_desp.rpt"
            Case 12
                TituloVentana.InnerText = "Reporte de Saldos"
                ' A list such as the default "1,2" is not numeric, so it becomes "3"; the value
                ' goes into the EXEC without quotes, so it must be a single number.
                If Not IsNumeric(TipoEmpresa) Then
                    TipoEmpresa = "3"
                End If
                Countqry = "Set DateFormat dmy Exec ReporteSaldos '" & TextoSql(EmpresaInicial) & "','" & TextoSql(EmpresaFinal) & "','" & TextoSql(FechaHasta) & "'," & TipoEmpresa
                Countqry = Resumen("Procedimiento", Countqry)
                ReportePath = "reportescentro/rep_saldos.rpt"
            Case 13
                TituloVentana.InnerText = "Cargos y Abonos"
                TotalAbonos = Resumen("TAbonos", "")
                TotalCargos = Resumen("TCargos", "")
                TotalCorte = Resumen("TCortes", "")
                ' Only abonos minus cargos; TotalCorte is fetched but left out of Suma, and report
                ' 13 receives none of these totals as parameters.
                Suma = TotalAbonos - TotalCargos
                Select Case TipoCargoAbono
                    Case 1
                        ReportePath = "reportescentro/repcar_cor_abo"
                    Case 2
                        ReportePath = "reportescentro/repcar_cor_abo_desp"
                End Select
                Select Case Detallado
                    Case 1
                        ReportePath = ReportePath + ".rpt"
                    Case 0
                        ReportePath = ReportePath + "_res.rpt"
                End Select
            Case 14
                TituloVentana.InnerText = "Bitacora"
                ReportePath = "reportescentro/bitacora.rpt"
            Case 15
            Case 16
                TituloVentana.InnerText = "Grafico de Ventas"
                ' Chart type and grouping build the name together, e.g. GraficaGraficos 2 with
                ' AgrupadoGraficos 2 gives "reportescentro/graficos/graficos_lineas_prod.rpt".
                Select Case GraficaGraficos
                    Case 1
                        ReportePath = "reportescentro/graficos/graficos_barras"
                    Case 2
                        ReportePath = "reportescentro/graficos/graficos_lineas"
                End Select
                Select Case AgrupadoGraficos
                    Case 1
                        ReportePath = ReportePath + "_ventas.rpt"
                    Case 2
                        ReportePath = ReportePath + "_prod.rpt"
                End Select
            Case 17
                TituloVentana.InnerText = "Reporte por Estaciones"
                ReportePath = "reportescentro/repmov_es.rpt"
            Case 18
                TituloVentana.InnerText = "Pagos de Estaciones"
                ' Only FechaInicial and FechaFinal go to the procedure; PagosEstaciones chooses
                ' between the plain and per-company layouts.
                Countqry = "Set DateFormat dmy Exec dbo.PagosEstaciones '" & TextoSql(FechaInicial) & "', '" & TextoSql(FechaFinal) & "'"
                Countqry = Resumen("Procedimiento", Countqry)
                Select Case PagosEstaciones
                    Case 1
                        ReportePath = "reportescentro/Pagos_a_Estaciones.rpt"
                    Case 2
                        ReportePath = "reportescentro/Pagos_a_Estaciones_Por_Empresas.rpt"
                End Select
            Case 33
                TituloVentana.InnerText = "Reporte Mensual Facturacion Electronica"

                ' This report produces a text file instead of a Crystal view: it asks the database
                ' for a file name, runs ReporteMensualFE, writes every row of TReporteMensualFE
                ' into the file and then sends the browser to a download address; ReportePath
                ' stays empty.
                Dim afile As String = ""
                Dim MyConnection As SqlConnection = Nothing
                Dim MyCommand As New SqlCommand()
                Dim MyDataReader As SqlDataReader = Nothing
                Dim sConexion As String = Application("Conexion")

                Try
                    MyConnection = New SqlConnection(sConexion)
                    MyConnection.Open()
                    MyCommand.Connection = MyConnection
                Catch
                    ' Response.Redirect ends the request, so nothing after a failed open runs.
                    Response.Redirect(Application("PaginaError") + "?back=-1&err=0&ref=Base Datos: " + Application("BD") + ", Servidor: " + Application("Servidor") + "&error=" + Codificar.QuitarCambioDeLinea(Err.Description, ""))
                End Try

                'Nombre archivo
                Try
                    ' The RFC is taken from TCentrosSelvoto rows with NumCentro above 0 and Siglas
                    ' other than 'BORRADO.'; with several such rows the last one assigned by the
                    ' Select wins, and dbo.NombreArchivoReporteMensualFE builds the file name from
                    ' it plus AnoFE and MesFE.
                    Countqry = "Declare @RFC varchar(13) " & _
                                "Select @RFC = RFC From TCentrosSelvoto Where NumCentro > 0 and Siglas <> 'BORRADO.' " & _
                                "Select dbo.NombreArchivoReporteMensualFE(@RFC, " & AnoFE.ToString & ", " & MesFE.ToString & ") as Nombrearchivo"
                    MyCommand.CommandText = Countqry
                    MyDataReader = MyCommand.ExecuteReader()
                    MyDataReader.Read()
                    ' The name is placed under the site-relative folder \centro\temporales\, which
                    ' Server.MapPath turns into a physical path below.
                    afile = "\centro\temporales\" + MyDataReader("Nombrearchivo")
                    MyDataReader.Close()
                Catch ex As Exception
                    MyConnection.Close()
                    Response.Redirect(Application("PaginaError") + "?back=-1&err=-1&error=" + Codificar.QuitarCambioDeLinea(ex.Message, Countqry))
                End Try

                ' Scripting.FileSystemObject is created late-bound through COM; CreateTextFile
                ' overwrites an existing file of the same name.
                Dim filesystemObject As Object = CreateObject("Scripting.FileSystemObject")
                Dim tw As Object = filesystemObject.CreateTextFile(Server.MapPath(afile))
                Try
                'Crear archivo
                Try
                    ' ReporteMensualFE goes through Resumen's "Procedimiento" branch on its own
                    ' connection, so it runs only when the page is not a postback, and it must
                    ' finish before TReporteMensualFE is read on this method's connection.
                    Resumen("Procedimiento", "Set DateFormat dmy Exec dbo.ReporteMensualFE " & AnoFE.ToString & ", " & MesFE.ToString)
                Catch ex As Exception
                    Response.Redirect(Application("PaginaError") + "?back=-1&err=-1&error=" + Codificar.QuitarCambioDeLinea(ex.Message, Countqry))
                End Try

                Try
                    Countqry = "Select * From TReporteMensualFE"
                    MyCommand.CommandText = Countqry
                    MyDataReader = MyCommand.ExecuteReader()
                    ' Each row's Datos column becomes one line of the file, in the order the
                    ' reader returns them.
                    While (MyDataReader.Read())
                        tw.writeLine(MyDataReader("Datos"))
                    End While
                Catch ex As Exception
                    Response.Redirect(Application("PaginaError") + "?back=-1&err=-1&error=" + Codificar.QuitarCambioDeLinea(ex.Message, Countqry))
                End Try


                Finally
                ' The Finally block closes the file and this method's connection whether or not
                ' the writes succeeded.
                tw.close()
                tw = Nothing
                filesystemObject = Nothing
                MyDataReader = Nothing
                MyConnection.Close()
                MyConnection = Nothing
                End Try

                ' The physical path is sent with its backslashes turned into forward slashes as
                ' the archivo argument of the download address, and a script block moves the
                ' browser there.
                Response.Write("<script>location='/centro/radecexe/wfm.dll/Archivo?archivo=" + Replace(Server.MapPath(afile), "\", "/") & "';</script>")
        End Select

        ' NumCentro is added first for every report, including ones with no matching Case below.
        AgregarParametro(NumCentro, "NumCentro", False)

        ' Second pass: the parameter names here must match those defined in the .rpt chosen above;
        ' multi-value fields are built by creating Parametro, calling AgregarParametro with
        ' Multiple True once per value, then adding Parametro to Parametros.
        Select Case TipoReporte
            Case 0
                Parametro = New ParameterField()
                Parametro.ParameterFieldName = "NumEs"
                ' NumEsEs such as "3,5" becomes two discrete values, 3 and 5, on the single field
                ' NumEs; an empty or non-numeric entry makes CInt throw.
                Dim Valores() As String = Split(NumEsEs, ",")
                For i = 0 To UBound(Valores)
                    AgregarParametro(CInt(Valores(i)), "NumEs", True)
                Next
                Parametros.Add(Parametro)

                Parametro = New ParameterField()
                Parametro.ParameterFieldName = "TipoEmpresa"
                Dim Valores4() As String = Split(TipoEmpresa, ",")
                For i = 0 To UBound(Valores4)
                    AgregarParametro(CInt(Valores4(i)), "TipoEmpresa", True)
                Next
                Parametros.Add(Parametro)

                AgregarParametro(CDate(FechaInicial), "FechaI", False)
                AgregarParametro(CDate(FechaFinal), "FechaF", False)
                AgregarParametro(EmpresaInicial, "EmpresaInicial", False)
                AgregarParametro(EmpresaFinal, "EmpresaFinal", False)
                ' PendienteFacturar is only added for the detailed layout, which is the only
                ' layout here expecting it.
                If Detallado = "1" Then
                    AgregarParametro(PendienteFacturar, "PendienteFacturar", False)
                End If
            Case 1
                AgregarParametro(CDate(FechaInicial), "FechaInicial", False)
                AgregarParametro(CDate(FechaFinal), "FechaFinal", False)
                ' Totals are passed as currency-formatted text, formatted by the server's regional
                ' settings, not as numbers.
                AgregarParametro(FormatCurrency(VentasEmpresas), "VentasEmpresas", False)
                AgregarParametro(FormatCurrency(VentasContado), "VentasContado", False)
                AgregarParametro(FormatCurrency(TotalAbonos), "TotalAbonos", False)
                AgregarParametro(FormatCurrency(TotalCargos), "TotalCargos", False)
                AgregarParametro(FormatCurrency(TotalCorte), "TotalCorte", False)
                AgregarParametro(FormatCurrency(Ventas), "Ventas", False)
                AgregarParametro(FormatCurrency(Suma), "Movimientos", False)
            Case 2
                AgregarParametro(CDate(FechaInicial), "FechaInicial", False)
                AgregarParametro(CDate(FechaFinal), "FechaFinal", False)
                AgregarParametro(FormatCurrency(VentasEmpresas), "VentasEmpresas", False)
                AgregarParametro(FormatCurrency(VentasContado), "VentasContado", False)
                AgregarParametro(FormatCurrency(TotalAbonos), "TotalAbonos", False)
                AgregarParametro(FormatCurrency(TotalCargos), "TotalCargos", False)
                AgregarParametro(FormatCurrency(Ventas), "Ventas", False)
            Case 3
                AgregarParametro(CDate(FechaInicial), "FechaInicial", False)
                AgregarParametro(CDate(FechaFinal), "FechaFinal", False)
                AgregarParametro(NumUsuario, "NumUsuario", False)
                AgregarParametro(FormatCurrency(TotalAbonos), "TotalAbonos", False)
                AgregarParametro(FormatCurrency(TotalCargos), "TotalCargos", False)
                AgregarParametro(FormatCurrency(Suma), "Movimientos", False)
            Case 4
                AgregarParametro(CDate(FechaInicial), "FechaInicial", False)
                AgregarParametro(CDate(FechaFinal), "FechaFinal", False)
                AgregarParametro(NumDespachador, "NumDesp", False)
            Case 5
                ' The credit report takes its single cutoff FechaHasta under the name FechaFinal.
                AgregarParametro(CDate(FechaHasta), "FechaFinal", False)
                AgregarParametro(OrdenCartera, "OrdenCartera", False)
                AgregarParametro(AgruparFacturasPMes, "AgruparFacturasPMes", False)
            Case 31
                AgregarParametro(CDate(FechaInicial), "FechaInicial", False)
                AgregarParametro(CDate(FechaFinal), "FechaFinal", False)
                AgregarParametro(OrdenCartera, "OrdenCartera", False)
            Case 6
                AgregarParametro(CDate(FechaInicial), "FechaInicial", False)
                AgregarParametro(CDate(FechaFinal), "FechaFinal", False)
            Case 7
                Prefijo = ""
                ' The broken-down payments report expects "@"-prefixed names, e.g. Desglosado 1
                ' turns FechaInicial into "@FechaInicial", and takes TipoEmpresa and Series as
                ' single text values instead of a split list.
                If Desglosado = 0 Then

                    Parametro = New ParameterField()
                    Parametro.ParameterFieldName = "TipoEmpresa"
                    Dim Valores4() As String = Split(TipoEmpresa, ",")
                    For i = 0 To UBound(Valores4)
                        AgregarParametro(CInt(Valores4(i)), "TipoEmpresa", True)
                    Next
                    Parametros.Add(Parametro)
                Else
                    AgregarParametro(TipoEmpresa, "@TipoEmpresa", False)
                    AgregarParametro(CDate(FechaInicialF), "@FechaInicialF", False)
                    AgregarParametro(CDate(FechaFinalF), "@FechaFinalF", False)
                    AgregarParametro(Series, "@Series", False)
                    Prefijo = "@"
                End If
                AgregarParametro(CDate(FechaInicial), Prefijo + "FechaInicial", False)
                AgregarParametro(CDate(FechaFinal), Prefijo + "FechaFinal", False)
                AgregarParametro(EmpresaInicial, Prefijo + "EmpresaInicial", False)
                AgregarParametro(EmpresaFinal, Prefijo + "EmpresaFinal", False)


            Case 26
                Parametro = New ParameterField()
                Parametro.ParameterFieldName = "TipoEmpresa"
                Dim Valores4() As String = Split(TipoEmpresa, ",")
                For i = 0 To UBound(Valores4)
                    AgregarParametro(CInt(Valores4(i)), "TipoEmpresa", True)
                Next
                Parametros.Add(Parametro)
                AgregarParametro(CDate(FechaInicial), "FechaInicial", False)
                AgregarParametro(CDate(FechaFinal), "FechaFinal", False)
                AgregarParametro(EmpresaInicial, "EmpresaInicial", False)
                AgregarParametro(EmpresaFinal, "EmpresaFinal", False)

            Case 8
                AgregarParametro(CDate(FechaInicial), "FechaInicial", False)
                AgregarParametro(CDate(FechaFinal), "FechaFinal", False)

            Case 9
                AgregarParametro(CDate(FechaInicial), "FechaInicial", False)
                AgregarParametro(CDate(FechaFinal), "FechaFinal", False)
                AgregarParametro(Pos_Carga, "Posicion", False)
            Case 10
                Parametro = New ParameterField()
                Parametro.ParameterFieldName = "Pos_Carga"
                ' Pos_CargaAut such as "1,4" gives two values on Pos_Carga; its "0" default yields
                ' one value, 0.
                Dim Valores2() As String = Split(CStr(Pos_CargaAut), ",")
                For i = 0 To UBound(Valores2)
                    AgregarParametro(CInt(Valores2(i)), "Pos_Carga", True)
                Next
                Parametros.Add(Parametro)
                AgregarParametro(CDate(FechaInicial), "FechaInicial", False)
                AgregarParametro(CDate(FechaFinal), "FechaFinal", False)
            Case 11
                Parametro = New ParameterField()
                Parametro.ParameterFieldName = "Pos_Carga"
                Dim Valores3() As String = Split(CStr(Pos_CargaAut), ",")
                For i = 0 To UBound(Valores3)
                    AgregarParametro(CInt(Valores3(i)), "Pos_Carga", True)
                Next
                Parametros.Add(Parametro)
                AgregarParametro(CDate(FechaInicial), "FechaInicial", False)
                AgregarParametro(CDate(FechaFinal), "FechaFinal", False)
                AgregarParametro(NumDespachador, "NumDesp", False)

            Case 12
                AgregarParametro(CDate(FechaHasta), "Fecha", False)
            Case 13
                AgregarParametro(CDate(FechaInicial), "FechaInicial", False)
                AgregarParametro(CDate(FechaFinal), "FechaFinal", False)
            Case 14
                AgregarParametro(CDate(FechaInicial), "FechaI", False)
                AgregarParametro(CDate(FechaFinal), "FechaF", False)
                AgregarParametro(NumEmpresa, "NumEmpresa1", False)
                AgregarParametro(NumEmpresa2, "NumEmpresa2", False)
                AgregarParametro(NumConductor, "NumConductor1", False)
                AgregarParametro(NumConductor2, "NumConductor2", False)
                AgregarParametro(NumVehiculo1, "NumVehiculo1", False)
                AgregarParametro(NumVehiculo2, "NumVehiculo2", False)
                ' With no user list the field gets -1 followed by 0 through 100, 102 values in
                ' all; otherwise each comma-separated id becomes one value.
                If Usuarios = "" Then
                    Parametro = New ParameterField()
                    Parametro.ParameterFieldName = "Usuarios"
                    AgregarParametro(-1, "Usuarios", True)
                    For i = 0 To 100
                        AgregarParametro(i, "Usuarios", True)
                    Next
                    Parametros.Add(Parametro)
                Else
                    Parametro = New ParameterField()
                    Parametro.ParameterFieldName = "Usuarios"
                    Dim Valores2() As String = Split(Usuarios, ",")
                    For i = 0 To UBound(Valores2)
                        AgregarParametro(CInt(Valores2(i)), "Usuarios", True)
                    Next
                    Parametros.Add(Parametro)
                End If

            Case 15
            Case 16
                AgregarParametro(CDate(FechaInicial), "FechaInicial", False)
                AgregarParametro(CDate(FechaFinal), "FechaFinal", False)
                AgregarParametro(IntervalosGraficos, "Intervalos", False)
            Case 17
                AgregarParametro(CDate(FechaInicial), "FechaInicial", False)
                AgregarParametro(CDate(FechaFinal), "FechaFinal", False)
                AgregarParametro(NumEs, "NumEs", False)
            Case 18
                AgregarParametro(CDate(FechaInicial), "FechaInicial", False)
                AgregarParametro(CDate(FechaFinal), "FechaFinal", False)

        End Select

        ' The report file is set first, then the viewer is bound and given the parameter
        ' collection built above.
        Me.CrystalReportSource1.Report.FileName = ReportePath
        CrystalReportViewer1.DataBind()
        CrystalReportViewer1.ParameterFieldInfo = Parametros
    End Sub


    ''' <summary>
    ''' Runs one SQL statement chosen by Codigo on its own connection, with a 120 second timeout,
    ''' and returns the sum it reads, or 0. Each sum code adds Monto over TMovs for given TipoMov
    ''' values with Fecha between FechaInicial and FechaFinal inclusive, and isnull turns an empty
    ''' set into 0. "Procedimiento" executes EXE instead and returns 0; an unknown code also returns
    ''' 0.
    ''' </summary>
    Public Function Resumen(ByVal Codigo As String, ByVal EXE As String) As Double
        Dim MyConnection As SqlConnection = Nothing
        Dim MyCommand As New SqlCommand()
        Dim MyDataReader As SqlDataReader = Nothing
        Dim myString As String = ""
        Dim sConexion As String = Application("Conexion")

        Try
            MyConnection = New SqlConnection(sConexion)
            MyConnection.Open()
            MyCommand.CommandTimeout = 120
            MyCommand.Connection = MyConnection
        Catch
            ' A failed open redirects to the error page, which ends the request before any query
            ' runs.
            Response.Redirect(Application("PaginaError") + "?back=-1&err=0&ref=Base Datos: " + Application("BD") + ", Servidor: " + Application("Servidor") + "&error=" + Codificar.QuitarCambioDeLinea(Err.Description, ""))
        End Try

        Dim resultado As Double = 0
        Try
        Select Case Codigo
            Case "VentasContado"
                ' Set DateFormat dmy in the same batch makes SQL Server read the date strings day
                ' first.
                myString = "Set DateFormat dmy " & _
                           "Select isnull(Sum(Monto),0) as Ventas " & _
                           "From TMovs " & _
                           "Where TipoMov = 2 " & _
                           " and Fecha >= '" & TextoSql(FechaInicial) & "' and Fecha <='" & TextoSql(FechaFinal) & "'"
                MyCommand.CommandText = myString
                MyDataReader = MyCommand.ExecuteReader()
                If MyDataReader.Read Then
                    resultado = MyDataReader("Ventas")
                End If
            Case "VentasEmpresas"
                myString = "Set DateFormat dmy " & _
                           "Select isnull(Sum(Monto),0) as Ventas " & _
                           "From TMovs " & _
                           "Where TipoMov = 3 " & _
                           " and Fecha >= '" & TextoSql(FechaInicial) & "' and Fecha <='" & TextoSql(FechaFinal) & "'"
                MyCommand.CommandText = myString
                MyDataReader = MyCommand.ExecuteReader()
                If MyDataReader.Read Then
                    resultado = MyDataReader("Ventas")
                End If
            Case "TAbonos"
                myString = "Set DateFormat dmy " & _
                           "Select isnull(Sum(Monto),0) as Abonos " & _
                           "From TMovs " & _
                           "Where TipoMov = 0 " & _
                           " and Fecha >= '" & TextoSql(FechaInicial) & "' and Fecha <='" & TextoSql(FechaFinal) & "'"
                MyCommand.CommandText = myString
                MyDataReader = MyCommand.ExecuteReader()
                If MyDataReader.Read Then
                    resultado = MyDataReader("Abonos")
                End If
            Case "TCargos"
                myString = "Set DateFormat dmy " & _
                           "Select isnull(Sum(Monto),0) as Cargos " & _
                           "From TMovs " & _
                           "Where TipoMov = 1 " & _
                           " and Fecha >= '" & TextoSql(FechaInicial) & "' and Fecha <='" & TextoSql(FechaFinal) & "'"
                MyCommand.CommandText = myString
                MyDataReader = MyCommand.ExecuteReader()
                If MyDataReader.Read Then
                    resultado = MyDataReader("Cargos")
                End If
            Case "TCortes"
                myString = "Set DateFormat dmy " & _
                           "Select isnull(Sum(Monto),0) as Corte " & _
                           "From TMovs " & _
                           "Where TMovs.TipoMov = 5 " & _
                           " and Fecha >= '" & TextoSql(FechaInicial) & "' and Fecha <='" & TextoSql(FechaFinal) & "'"
                MyCommand.CommandText = myString
                MyDataReader = MyCommand.ExecuteReader()
                If MyDataReader.Read Then
                    resultado = MyDataReader("Corte")
                End If
            Case "TVentas"
                myString = "Set DateFormat dmy " & _
                           "Select isnull(Sum(Monto),0) as Ventas " & _
                           "From TMovs " & _
                           "Where TipoMov in (2,3,4) " & _
                           " and Fecha >= '" & TextoSql(FechaInicial) & "' and Fecha <='" & TextoSql(FechaFinal) & "'"
                MyCommand.CommandText = myString
                MyDataReader = MyCommand.ExecuteReader()
                If MyDataReader.Read Then
                    resultado = MyDataReader("Ventas")
                End If
            Case "TAbonosUsua"
                myString = "Set DateFormat dmy " & _
                           "Select isnull(Sum(Monto),0) as Abonos " & _
                           "From TMovs " & _
                           "Where TipoMov in (0,7,11) and NumUsuario = " & NumUsuario & _
                           " and Fecha >= '" & TextoSql(FechaInicial) & "' and Fecha <='" & TextoSql(FechaFinal) & "'"
                MyCommand.CommandText = myString
                MyDataReader = MyCommand.ExecuteReader()
                If MyDataReader.Read Then
                    resultado = MyDataReader("Abonos")
                End If
            Case "TCargosUsua"
                myString = "Set DateFormat dmy " & _
                           "Select isnull(Sum(Monto),0) as Cargos " & _
                           "From TMovs " & _
                           "Where TipoMov in (1,8,12) and NumUsuario = " & NumUsuario & _
                           " and Fecha >= '" & TextoSql(FechaInicial) & "' and Fecha <='" & TextoSql(FechaFinal) & "'"
                MyCommand.CommandText = myString
                MyDataReader = MyCommand.ExecuteReader()
                If MyDataReader.Read Then
                    resultado = MyDataReader("Cargos")
                End If
            Case "Procedimiento"
                ' Stored procedures and table drops run only on the first request, so postbacks of
                ' the viewer do not rebuild the tables the report reads.
                If Not Page.IsPostBack Then
                    MyCommand.CommandText = EXE
                    MyCommand.ExecuteNonQuery()
                End If
        End Select
        Finally
        ' The connection is closed even when a query throws; the exception still propagates to the
        ' caller.
        MyConnection.Close()
        End Try
        MyConnection = Nothing
        If Not IsNumeric(resultado) Then
            resultado = 0
        End If

        Resumen = resultado

    End Function
    ''' <summary>
    ''' With Multiple False, builds a new one-value field named NombreParametro and adds it to
    ''' Parametros at once; with Multiple True, NombreParametro is ignored and the value is appended
    ''' to the current Parametro, which the caller created and must add to Parametros afterwards.
    ''' </summary>
    Public Sub AgregarParametro(ByVal Valor As Object, ByVal NombreParametro As String, ByVal Multiple As Boolean)
        If Not Multiple Then
            Parametro = New ParameterField()
            Parametro.ParameterFieldName = NombreParametro
        End If

        myDiscreteValue = New ParameterDiscreteValue()
        myDiscreteValue.Value = Valor
        Parametro.CurrentValues.Add(myDiscreteValue)
        If Not Multiple Then
            Me.Parametros.Add(Parametro)
        End If

    End Sub

    Private Sub BorrarFacturasFueraDeSeries(ByVal Lista As String)
        If Page.IsPostBack Then
            Return
        End If
        Dim Valores As New System.Collections.Generic.List(Of String)
        For Each Elemento As String In Lista.Split(","c)
            Dim Valor As String = Elemento.Trim()
            If Valor.Length >= 2 AndAlso Valor.StartsWith("'") AndAlso Valor.EndsWith("'") Then
                Valor = Valor.Substring(1, Valor.Length - 2).Replace("''", "'")
            End If
            Valores.Add(Valor)
        Next
        Dim sConexion As String = Application("Conexion")
        Dim MyConnection As SqlConnection = Nothing
        Dim MyCommand As New SqlCommand()
        Try
            MyConnection = New SqlConnection(sConexion)
            MyConnection.Open()
            MyCommand.CommandTimeout = 120
            MyCommand.Connection = MyConnection
        Catch
            Response.Redirect(Application("PaginaError") + "?back=-1&err=0&ref=Base Datos: " + Application("BD") + ", Servidor: " + Application("Servidor") + "&error=" + Codificar.QuitarCambioDeLinea(Err.Description, ""))
        End Try
        Dim Nombres(Valores.Count - 1) As String
        For j As Integer = 0 To Valores.Count - 1
            Nombres(j) = "@s" & j.ToString()
            MyCommand.Parameters.AddWithValue(Nombres(j), Valores(j))
        Next
        MyCommand.CommandText = "Delete TVirtualFacturas Where NumSerie not in (" & String.Join(",", Nombres) & ")"
        Try
            MyCommand.ExecuteNonQuery()
        Finally
            MyConnection.Close()
        End Try
        MyConnection = Nothing
    End Sub

    ''' <summary>
    ''' Doubles each single quote so the value can sit inside a quoted SQL literal; Nothing is
    ''' returned unchanged.
    ''' </summary>
    Private Function TextoSql(ByVal Valor As String) As String
        If Valor Is Nothing Then
            Return Valor
        End If
        Return Valor.Replace("'", "''")
    End Function

End Class
