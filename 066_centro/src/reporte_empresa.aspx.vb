' centro.reporte_empresa, the base class of ASP/reporte_empresa.aspx.designer.vb, which no part holds:
' the report window that reportes_empresa opens. Written after listado.aspx.vb (064), which takes the
' same NumCentro, NumEmpresa and TipoReporte: the report file of the chosen TipoReporte gets every value
' of the query string as a parameter. The report files are lost (blank files beside the page).
Imports CrystalDecisions.Shared
Imports CrystalDecisions.Web

Public Class reporte_empresa
    Inherits System.Web.UI.Page

    Protected CrystalReportViewer1 As CrystalReportViewer
    Protected CrystalReportSource1 As CrystalReportSource
    Protected ReporteCrystal As System.Web.UI.WebControls.Panel
    Protected ReporteASPX As System.Web.UI.WebControls.Panel
    Protected LPeriodo As System.Web.UI.WebControls.Label
    Protected LFechaEmision As System.Web.UI.WebControls.Label
    Protected LRazonSocial As System.Web.UI.WebControls.Label
    Protected LSiglas As System.Web.UI.WebControls.Label
    Protected LRFC As System.Web.UI.WebControls.Label
    Protected LSaldoIni As System.Web.UI.WebControls.Label
    Protected LTAbonos As System.Web.UI.WebControls.Label
    Protected LTMovimientos As System.Web.UI.WebControls.Label
    Protected LSaldoFin As System.Web.UI.WebControls.Label
    Protected LTConsumos As System.Web.UI.WebControls.Label
    Protected LTConsumosT As System.Web.UI.WebControls.Label
    Protected LTVentas As System.Web.UI.WebControls.Label
    Protected DatosMovs As System.Web.UI.WebControls.DataGrid
    Protected forma As System.Web.UI.HtmlControls.HtmlForm
    Protected bodys As System.Web.UI.HtmlControls.HtmlGenericControl

    Private Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Response.Expires = 0
        Dim Parametros As New ParameterFields()
        For Each Nombre As String In Request.QueryString.AllKeys
            Dim Parametro As New ParameterField()
            Dim Valor As New ParameterDiscreteValue()
            Parametro.ParameterFieldName = Nombre
            Valor.Value = Request.QueryString(Nombre)
            Parametro.CurrentValues.Add(Valor)
            Parametros.Add(Parametro)
        Next

        CrystalReportSource1.Report.FileName = "reporte_empresa_" & CInt(Request("TipoReporte")) & ".rpt"
        CrystalReportViewer1.DataBind()
        CrystalReportViewer1.ParameterFieldInfo = Parametros
    End Sub
End Class
