Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Web
Imports CrystalDecisions.ReportSource
Imports CrystalDecisions.Shared

Partial Class facturacion_mantenimiento_facturas_reporte_factura
    Inherits System.Web.UI.Page
    ''' <summary>
    ''' Shows an invoice movements report for one company. On first load, Page_Load reads the
    ''' centre, company, invoice and series numbers from the request and wraps each one as a named
    ''' report parameter through AgregarParametro. It then points the report source at its .rpt file
    ''' and gives the viewer the collected Parametros. Parametros and Parametro are page-level
    ''' fields that carry state between the two methods.
    ''' </summary>
    Public Parametros As ParameterFields = New ParameterFields()
    Public Parametro As ParameterField = New ParameterField
    Public myDiscreteValue As ParameterDiscreteValue = New ParameterDiscreteValue

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        If Not Page.IsPostBack Then
            ' Expires = 0 marks the response as already expired, so browsers refetch the report
            ' instead of reusing a cached copy.
            Response.Expires = 0

            Dim NumCentro As Integer
            Dim NumFactura As Integer
            Dim Serie As Integer
            Dim ReportName As String
            Dim Empresa As Integer

            ' Each request value is implicitly converted from string to Integer, so a non-numeric
            ' value throws here.
            NumCentro = Request("NumCentro")
            Empresa = Request("NumEmpresa")
            NumFactura = Request("NumFactura")
            Serie = Request("NumSerie")

            ReportName = "Reporte_Movs_Factura.rpt"


            AgregarParametro(NumCentro, "NumCentro", False)
            AgregarParametro(NumFactura, "NumFactura", False)
            AgregarParametro(Serie, "Serie", False)
            AgregarParametro(Empresa, "Empresa", False)

            CrystalReportSource1.Report.FileName = ReportName
            CrystalReportViewer1.DataBind()
            CrystalReportViewer1.ParameterFieldInfo = Parametros

        End If
    End Sub

    Public Sub AgregarParametro(ByVal Valor As Object, ByVal NombreParametro As String, ByVal Multiple As Boolean)
        ' A True call reuses the field from the previous call, so it only adds to a name after a
        ' False call has created it.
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
