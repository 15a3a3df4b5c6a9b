Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.ReportSource
Imports CrystalDecisions.Shared
Imports System
Imports System.Web
Imports System.Web.Security
Imports System.Web.UI
Imports System.Web.UI.WebControls
Imports System.Web.UI.WebControls.WebControl
Imports System.Web.UI.HtmlControls


Partial Class reportes_listados_listado
    Inherits System.Web.UI.Page

    ''' <summary>
    ''' Collection of report parameters handed to the viewer; the two fields below hold the field
    ''' and value most recently built, and AgregarParametro replaces or extends them.
    ''' </summary>
    Public Parametros As New ParameterFields()
    Public Parametro As New ParameterField()
    Public myDiscreteValue As New ParameterDiscreteValue()
    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Response.Expires = 0
        Dim selectStr = "", Empresa As Integer, iTipoReporte As Integer, Centro As Integer
        Empresa = Request.Item("NumEmpresa")
        iTipoReporte = Request.Item("TipoReporte")
        Centro = Request.Item("NumCentro")

        ' Maps TipoReporte 0 to 9 to a report file; any other number matches no case, so selectStr
        ' keeps its initial value.
        Select Case iTipoReporte
            Case 0
                selectStr = "listados/listado_empresas.rpt"
            Case 1
                selectStr = "listados/listado_deptos.rpt"
            Case 2
                selectStr = "listados/listado_usuarios.rpt"
            Case 3
                selectStr = "listados/listado_despachadores.rpt"
            Case 4
                selectStr = "listados/listado_conductores_general.rpt"
            Case 5
                selectStr = "listados/listado_vehiculos_general.rpt"
            Case 6
                selectStr = "listados/listado_conductores.rpt"
            Case 7
                selectStr = "listados/listado_vehiculos.rpt"
            Case 8
                selectStr = "listados/listado_identificadores.rpt"
            Case 9
                selectStr = "listados/listado_posiciones.rpt"
        End Select
        ' NumCentro is added first for every report type, reusing the field-level objects that
        ' AgregarParametro later replaces.
        Parametro.ParameterFieldName = "NumCentro"
        myDiscreteValue.Value = Centro
        Parametro.CurrentValues.Add(myDiscreteValue)
        Parametros.Add(Parametro)

        ' VB cases do not fall through, so the empty cases add nothing and only types 6 and 7 also
        ' get NumEmpresa.
        Select Case iTipoReporte
            Case 0
            Case 1
            Case 2
            Case 3
            Case 4
            Case 5
            Case 6
                AgregarParametro(Empresa, "NumEmpresa", False)
            Case 7
                AgregarParametro(Empresa, "NumEmpresa", False)
            Case 8
            Case 9
        End Select

        ' The report file is set before DataBind, and the parameter collection built above is
        ' attached afterwards.
        CrystalReportSource1.Report.FileName = selectStr
        CrystalReportViewer1.DataBind()
        CrystalReportViewer1.ParameterFieldInfo = Parametros

    End Sub

    ''' <summary>
    ''' With Multiple False, creates a new field, gives it one value and adds it to Parametros; with
    ''' Multiple True, only appends another value to the field built last, e.g.
    ''' (5,"NumEmpresa",False) then (7,"X",True) gives one NumEmpresa field holding 5 and 7.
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
            Parametros.Add(Parametro)
        End If

    End Sub
End Class
