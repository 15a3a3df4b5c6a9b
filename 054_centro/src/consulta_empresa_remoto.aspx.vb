' Shows a read-only summary of one company for remote access, taken from the database and written
' into the page's controls. When the request carries Bandera=1, the RFC and access code are
' validated first through Remoto, and the result is stored in session. Page_Load then makes three
' queries on a single connection: the company row with its lookup descriptions, its departments
' grid, and its authorized products list. Any failure redirects to the application's error page
' with a code (0, 160, 165, 166) and the failing SQL. The departments grid pages through
' Deptos_PageIndexChanged, which rebinds the data that Page_Load loaded on the same request.
Imports System
Imports System.ComponentModel
Imports System.Data
Imports System.Data.Sql
Imports System.Data.SqlClient
Imports System.Web
Imports System.Web.UI
Imports System.Web.UI.WebControls
Imports System.Web.UI.HtmlControls

Partial Public Class consulta_empresa_remoto
    Inherits System.Web.UI.Page
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()

    End Sub
    ''' <summary>
    ''' Designer-generated hook that runs on Init, before Page_Load.
    ''' </summary>
    Private Sub Page_Init(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Init
        'CODEGEN: El Diseñador de Web Forms requiere esta llamada de método
        'No la modifique con el editor de código.
        InitializeComponent()
    End Sub
    ''' <summary>
    ''' Runs on every request, including postbacks, so the data is always queried again before any
    ''' event handler such as paging runs.
    ''' </summary>
    Private Sub Page_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Sets the session "Action" to this page's own URL on each load.
        Session("Action") = "/centro/remoto/empresasremoto/consulta_empresa_remoto.aspx?nada=0"
        ' Only a request with Bandera=1 (re)validates credentials. Later requests rely on the
        ' company number already held in session.
        If Request("Bandera") = "1" Then
            Dim Remoto As New Remoto
            Remoto.ValidarEmpresa(Application("Conexion"), Request("CRFC"), Request("CCodAccesoRem"))
            Session("Empresa_Remoto") = Remoto.NumEmpresa
            Session("RazonSocial") = Remoto.RazonSocial
        End If
        ' A company number of zero or less leaves every control unfilled, so nothing is queried.
        If Session("Empresa_Remoto") <= 0 Then
        Else
            Dim dts As SqlDataReader
            Dim cmd As New SqlCommand
            Dim Sql, Conexión As String
            Dim Empresa As Integer
            Dim Dts2 As DataSet
            Dim Da As SqlDataAdapter
            Dim cnx As SqlConnection

            Conexión = Application("Conexion")
            Empresa = Session("Empresa_Remoto")
            ' If opening the connection fails, Redirect ends the response, so the queries below
            ' never run with a closed connection.
            Try
                cnx = New SqlConnection(Conexión)
                cnx.Open()
                cmd.Connection = cnx
            Catch
                Response.Redirect(Application("PaginaError") + "?back=-1&err=0&ref=Base Datos: " + Application("BD") + ", Servidor: " + Application("Servidor") + "&error=" + Err.Description)
            End Try
            Try
                ' Correlated subqueries turn each coded column into its description and count the
                ' company's drivers and vehicles in the same row.
                Sql = "Select" + vbTab + "RazonSocial, Siglas, Direccion, Ciudad, Colonia, CodigoPostal, RFC, Telefono, Fax, CodAccesoRem, CreditoMaximo, Saldo, DiasCreditoFact, SaldoEnProceso, DiasDeCorte, DiasDeCorteSem, CargaMaxPeriodo, FechaCaducidad, CargaMaxpVenta, DiasAutSem, DiasAut, HorasAut" + _
                    ",Estado=(Select Descripcion From TEstados Where Estado = TEmpresas.Estado)" + _
                         ",TipoEmpresa=(Select Descripcion From TTipoEmpresa Where TipoEmpresa = TEmpresas.TipoEmpresa)" + _
                         ",NumConductores=(Select Count(*) From TConductores Where NumEmpresa = TEmpresas.NumEmpresa)" + _
                         ",NumVehiculos=(Select Count(*) From TVehiculos Where NumEmpresa = TEmpresas.NumEmpresa)" + _
                         ",EstadoOper=(Select Descripcion From TTEstadoOperEmpresas Where EstadoOperEmpresas = TEmpresas.EstadoOper)" + _
                         ",SecDespCond=(Select Descripcion From TTSecDespacho Where SecDespacho = TEmpresas.SecDespCond)" + _
                         ",SecDespVehi=(Select Descripcion From TTSecDespacho Where SecDespacho = TEmpresas.SecDespVehi)" + _
                         ",TipoPeriodo=(Select Descripcion From TTipoPeriodo Where TipoPeriodo = TEmpresas.TipoPeriodo)" + _
                         ",UnidadDeSaldo=(Select Descripcion From TTUnidadDeSaldo Where UnidadDeSaldo = TEmpresas.UnidadDeSaldo)" + _
                         ",TipoSaldo=(Select Descripcion From TTipoSaldo Where TipoSaldo = TEmpresas.TipoSaldo)" + _
                    " From TEmpresas Where NumEmpresa = " + _
                    Empresa.ToString
                cmd.CommandText = Sql
                dts = cmd.ExecuteReader()
                ' Only the first row is read. If none exists, the field reads below throw and lead
                ' to the err=160 redirect.
                dts.Read()
                CRazonSocial.Text = dts("RazonSocial")
                CSiglas.Text = dts("Siglas")
                CDireccion.Text = dts("Direccion")
                CCiudad.Text = dts("Ciudad")
                CColonia.Text = dts("Colonia")
                CCodigoPostal.Text = dts("CodigoPostal")
                CRFC.Text = dts("RFC")
                CTelefono.Text = dts("Telefono")
                CFax.Text = dts("Fax")
                CCodAccesoRem.Text = dts("CodAccesoRem")
                CCreditoMaximo.Text = dts("CreditoMaximo")
                CSaldo.Text = dts("Saldo")
                CSaldoEnProceso.Text = dts("SaldoEnProceso")
                CDiasCreditoFact.Text = dts("DiasCreditoFact")
                CCargaMaxPeriodo.Text = dts("CargaMaxPeriodo")
                ' The expiry date is shown in short-date format only, so the time part is dropped.
                CFechaCaducidad.Text = FormatDateTime(dts("FechaCaducidad"), vbShortDate)
                ' The unit is added after the number, so 500 appears as "500 Litros". The two
                ' counts below follow the same pattern.
                CCargaMaxpVenta.Text = dts("CargaMaxpVenta").ToString + " Litros"
                CEstado.Text = dts("Estado")
                CTipoEmpresa.Text = dts("TipoEmpresa")
                CNumConductores.Text = dts("NumConductores").ToString + " Conductores"
                CNumVehiculos.Text = dts("NumVehiculos").ToString + " Vehiculos"
                CEstadoOper.Text = dts("EstadoOper")
                CSecDespCond.Text = dts("SecDespCond")
                CSecDespVehi.Text = dts("SecDespVehi")
                CTipoPeriodo.Text = dts("TipoPeriodo")
                CUnidadDeSaldo.Text = dts("UnidadDeSaldo")
                CTipoSaldo.Text = dts("TipoSaldo")

                ' DiasDeCorte (31 characters) and DiasDeCorteSem (7 characters) hold the monthly
                ' and weekly billing days. When the monthly value is all zeros the schedule is
                ' weekly, DiasFacturacion becomes 7, and the monthly hidden field is reset to
                ' zeros.
                If dts("DiasDeCorte") = "0000000000000000000000000000000" Then 'Semanal
                    BtnDF.Value = "D&iacute;as Facturaci&oacute;n Semanal"
                    BtnDF.Attributes("onclick") = "ver('T1',11);"
                    DiasFacturacion.Text = "7"
                    VarDiasFacturacionSemanal.Value = dts("DiasDeCorteSem")
                    VarDiasFacturacionMensual.Value = "0000000000000000000000000000000"
                ElseIf dts("DiasDeCorteSem") = "0000000" Then 'Mensual
                    BtnDF.Value = "D&iacute;as Facturaci&oacute;n Mensual"
                    BtnDF.Attributes("onclick") = "ver('T1',12);"
                    DiasFacturacion.Text = "31"
                    VarDiasFacturacionMensual.Value = dts("DiasDeCorte")
                    VarDiasFacturacionSemanal.Value = "0000000"
                Else
                    BtnDF.Value = "D&iacute;as Facturaci&oacute;n Semanal y Mensual"
                    BtnDF.Attributes("onclick") = "ver('T1',11);ver('T1',12);"
                    DiasFacturacion.Text = "-1"
                    VarDiasFacturacionSemanal.Value = dts("DiasDeCorteSem")
                    VarDiasFacturacionMensual.Value = dts("DiasDeCorte")
                End If
                ' Same three-way choice for authorized days, using DiasAut (monthly) and
                ' DiasAutSem (weekly) with panels 4 and 5 of T2.
                If dts("DiasAut") = "0000000000000000000000000000000" Then
                    BtnDiasAutorizados.Value = "D&iacute;as Autorizados Semanal"
                    BtnDiasAutorizados.Attributes("onclick") = "ver('T2',4);"
                    DiasAutorizados.Text = "7"
                    VarDiasAutorizadosSemanal.Value = dts("DiasAutSem")
                    VarDiasAutorizadosMensual.Value = "0000000000000000000000000000000"
                ElseIf dts("DiasAutSem") = "0000000" Then
                    BtnDiasAutorizados.Value = "D&iacute;as Autorizados Mensual"
                    BtnDiasAutorizados.Attributes("onclick") = "ver('T2',5);"
                    DiasAutorizados.Text = "31"
                    VarDiasAutorizadosMensual.Value = dts("DiasAut")
                    VarDiasAutorizadosSemanal.Value = "0000000"
                Else
                    BtnDiasAutorizados.Value = "D&iacute;as Autorizados Semanal y Mensual"
                    ' The -1 flag matches the mixed billing case above.
                    DiasAutorizados.Text = "-1"
                    BtnDiasAutorizados.Attributes("onclick") = "ver('T2',5);ver('T2',4);"
                    VarDiasAutorizadosSemanal.Value = dts("DiasAutSem")
                    VarDiasAutorizadosMensual.Value = dts("DiasAut")
                End If
                ' The radio choices between weekly and monthly are hidden because this page only
                ' displays data.
                RadioDiasAutorizados1.Visible = False
                RadioDiasAutorizados2.Visible = False
                BtnProductosAutorizados.Attributes("onclick") = "ver('T2',6)"
                BtnHorasAutorizadas.Attributes("onclick") = "ver('T2',7)"

                ' Authorized hours go into a hidden field and are not shown in a label.
                VarHorasAutorizadas.Value = dts("HorasAut")
            Catch
                ' The connection is closed before the redirect. The Finally block still runs and
                ' closes the reader.
                cnx.Close()
                Response.Redirect(Application("PaginaError") + "?back=-1&err=160&ref=" + Empresa.ToString + "&error=" + Err.Description + "&sql=" + Sql)
            Finally
                ' The reader must be closed before the adapters below reuse the same connection.
                If Not dts Is Nothing Then dts.Close()
            End Try
            Try
                Dts2 = New DataSet
                ' isnull makes a department with no drivers or vehicles show 0.
                Sql = "Select " + vbTab + "NumDepto, Descripcion, CodAccesoRem, NumConductores=isnull((Select Count(*) as NumConductores From TConductores Where NumDepto = TDeptos.NumDepto),0),NumVehiculos=isnull((Select Count(*) as NumVehiculos From TVehiculos Where NumDepto = TDeptos.NumDepto),0)" + _
                        " From TDeptos Where NumEmpresa = " + _
                            Empresa.ToString + " Order by Descripcion"
                ' The adapter uses the connection that is already open and leaves it open, so the
                ' product query can use it too.
                Da = New SqlDataAdapter(Sql, cnx)
                Da.Fill(Dts2, "Deptos")
                ' Binding to the DefaultView keeps the Order by Descripcion sort and lets the grid
                ' page through the rows.
                Deptos.DataSource = Dts2.Tables("Deptos").DefaultView
                Deptos.DataBind()
            Catch
                cnx.Close()
                Response.Redirect(Application("PaginaError") + "?back=-1&err=165&ref=Numero de Empresa: " + Empresa.ToString + "&error=" + Err.Description + "&sql=" + Sql)
            End Try
            Try
                Dim DtsProductos As New DataSet
                Dim DaProductos As SqlDataAdapter
                ' Products are chosen through TProductosAut rows where NumRegistro is the company
                ' number and TipoRegistro is 'e'.
                Sql = "Select Descripcion From TProductos Where Producto in (Select Producto From TProductosAut Where NumRegistro = " + Empresa.ToString() + " and TipoRegistro = 'e')"
                DaProductos = New SqlDataAdapter(Sql, cnx)
                DaProductos.Fill(DtsProductos, "Productos")
                ' Each list entry shows the product's Descripcion.
                ProductosAut.DataTextField = "Descripcion"
                ProductosAut.DataSource = DtsProductos.Tables("Productos").DefaultView
                ProductosAut.DataBind()
            Catch
                cnx.Close()
                Response.Redirect(Application("PaginaError") + "?back=-2&err=166&error=" + Err.Description + "&sql=" + Sql)
            End Try
            ' Reached only when none of the three queries redirected. The label texts below are
            ' set after the data.
            cnx.Close()
            LSemana1.Text = "Dias Facturaci&oacute;n Semanal"
            LSemana2.Text = "Dias Autorizados Semanal"
            LMes1.Text = "Dias Facturaci&oacute;n Mensual"
            LMes2.Text = "Dias Autorizados Mensual"
            LHoras1.Text = "Horas Autorizadas"
        End If
    End Sub
    ''' <summary>
    ''' Sets the new page and rebinds. The DataSource was already set by Page_Load on this request,
    ''' so no new query is needed here.
    ''' </summary>
    Private Sub Deptos_PageIndexChanged(ByVal source As Object, ByVal e As DataGridPageChangedEventArgs) Handles Deptos.PageIndexChanged
        Deptos.CurrentPageIndex = e.NewPageIndex
        Deptos.DataBind()
    End Sub
    ''' <summary>
    ''' Leaves the summary for the selection page and does not change the session's company.
    ''' </summary>
    Private Sub BtnCancelar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Response.Redirect("/centro/remoto/selvoto.aspx")
    End Sub
End Class
