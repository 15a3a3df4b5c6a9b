Imports System.Environment
Imports CrystalDecisions.Shared
Imports CrystalDecisions.ReportSource
Imports CrystalDecisions.CrystalReports.Engine
Imports System.Data.OleDb
Imports Microsoft.VisualBasic
Imports System.Web.UI.WebControls
Imports System.Web.UI
Imports System.Web.UI.Page
Partial Public Class reporte_remotogas
Inherits System.Web.UI.Page
    Implements System.Web.SessionState.IRequiresSessionState
''' <summary>
''' Collection of all parameter fields for the viewer, filled by AgregarParametro and by Page_Load,
''' then handed to the viewer at the end of the first load.
''' </summary>
Public Parametros As New ParameterFields
''' <summary>
''' Field currently being built; it is shared with AgregarParametro, which replaces it for single
''' values but appends to it when Multiple is True.
''' </summary>
Public Parametro As New ParameterField
Public myDiscreteValue As New ParameterDiscreteValue
    Private Sub Page_Init(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Init
        '
        'CODEGEN: El Diseñador de Web Forms requiere esta llamada de método
        'No la modifique con el editor de código.
        '
        InitializeComponent()
    End Sub

#Region " Código generado por el Diseñador de Web Forms "

    'El Diseñador de Web Forms requiere esta llamada.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
    End Sub

#End Region

    Private Sub Page_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Dim NumCentro As Integer
        Dim NumEs As Integer
        Dim FechaInicial As String
        Dim FechaFinal As String
        Dim EmpresaInicial As String
        Dim EmpresaFinal As String
        Dim reporte As String
        Dim I_cont As Integer
        Dim sampleArray As Array
        Dim tmp_reporte As Integer
        Dim TipoEmpresa As String

        ' Parameters and report file are set only on the first request, not on postbacks.
        If Not Page.IsPostBack Then
            reporte = ""
            Response.Expires = 0
            FechaInicial = Request("FechaInicial")
            FechaFinal = Request("FechaFinal")
            EmpresaInicial = Request("EmpresaInicial")
            EmpresaFinal = Request("EmpresaFinal")
            ' Query values convert implicitly to Integer: a missing value becomes 0, and
            ' non-numeric text throws.
            NumEs = Request("NumEs")
            NumCentro = Request("NumCentro")
            tmp_reporte = Request("TipoReporte")
            TipoEmpresa = Trim(Request("TipoEmpresa"))

            ' Blank company bounds default to the range "0" through "zzzzzzzzz", so the filter
            ' spans all codes between them.
            If EmpresaInicial = "" Then EmpresaInicial = "0"
            If EmpresaFinal = "" Then EmpresaFinal = "zzzzzzzzz"

            ' A TipoReporte other than 0 or 1 leaves the file name empty, and only NumCentro and
            ' NumEs get added.
            Select Case tmp_reporte
                Case 0
                    reporte = "repgas/mov_diarios.rpt"
                Case 1
                    reporte = "repgas/resumen_gas.rpt"
            End Select

            AgregarParametro(NumCentro, "NumCentro", False)
            AgregarParametro(NumEs, "NumEs", False)

            Select Case tmp_reporte
                Case 0
                    ' One field holds every company type: "1,3" splits into two entries, each
                    ' added as a discrete value, then the field is added once. An empty or
                    ' non-numeric entry makes CInt throw.
                    Parametro = New ParameterField
                    Parametro.ParameterFieldName = "TipoEmpresa"
                    sampleArray = Split(TipoEmpresa, ",")
                    For I_cont = 0 To UBound(sampleArray)
                        AgregarParametro(CInt(sampleArray(I_cont)), "TipoEmpresa", True)
                    Next
                    Parametros.Add(Parametro)

                    AgregarParametro(0, "SoloVentas", False)

                    ' CDate parses the dates with the current culture's format.
                    AgregarParametro(CDate(FechaInicial), "FechaInicial", False)
                    AgregarParametro(CDate(FechaFinal), "FechaFinal", False)
                    AgregarParametro(EmpresaInicial, "EmpresaInicial", False)
                    AgregarParametro(EmpresaFinal, "EmpresaFinal", False)
                Case 1
                    AgregarParametro(CDate(FechaInicial), "FechaInicial", False)
                    AgregarParametro(CDate(FechaFinal), "FechaFinal", False)

            End Select

            ' The file name must be set before DataBind so the viewer loads the chosen report.
            CrystalReportSource1.Report.FileName = reporte
            CrystalReportViewer1.DataBind()

            CrystalReportViewer1.ParameterFieldInfo = Parametros

        End If

    End Sub

    ''' <summary>
    ''' Adds one discrete value; with Multiple True it appends to the caller's current Parametro,
    ''' which the caller must create beforehand and add to Parametros afterwards.
    ''' </summary>
    Public Sub AgregarParametro(ByVal Valor As Object, ByVal NombreParametro As String, ByVal Multiple As Boolean)
        If Multiple = False Then
            Parametro = New ParameterField
            Parametro.ParameterFieldName = NombreParametro
        End If
        myDiscreteValue = New ParameterDiscreteValue
        myDiscreteValue.Value = Valor
        Parametro.CurrentValues.Add(myDiscreteValue)
        If Multiple = False Then
            Parametros.Add(Parametro)
        End If
    End Sub

End Class
