' Builds a credit report page with a header holding the issuing station's data, then two grids of
' companies with credit activity, each read from a different database catalog, plus totals per
' grid and for both grids combined. Page_Load zeroes nine session totals, binds the header, and
' then runs the same sequence against each catalog: a stored procedure, a select, and a per-row
' load of a relacion_credito_empresa control. The header must be bound first because the second
' grid's filter uses the center number shown in it. Nothing in this class adds to the session
' totals between the reset and the read.
Imports System
Imports System.Data.SqlClient
Imports msgBox

Public Class relacion_credito
    Inherits System.Web.UI.Page

    Protected WithEvents LRazonSocial As System.Web.UI.WebControls.Label
    Protected WithEvents LSiglas As System.Web.UI.WebControls.Label
    Protected WithEvents CNumCentro As System.Web.UI.WebControls.Label
    Protected WithEvents LDireccion As System.Web.UI.WebControls.Label
    Protected WithEvents LCiudad As System.Web.UI.WebControls.Label
    Protected WithEvents LRFC As System.Web.UI.WebControls.Label
    Protected WithEvents LTelefono As System.Web.UI.WebControls.Label
    Protected WithEvents LFax As System.Web.UI.WebControls.Label
    Protected WithEvents LinkExcel As System.Web.UI.WebControls.LinkButton
    Protected WithEvents PanelTitulo As System.Web.UI.WebControls.Panel
    Protected WithEvents LPeriodo As System.Web.UI.WebControls.Label
    Protected WithEvents LFechaEmision As System.Web.UI.WebControls.Label
    Protected WithEvents DatosEmpresa As System.Web.UI.WebControls.DataGrid
    Protected WithEvents LTotalFacturado As System.Web.UI.WebControls.Label
    Protected WithEvents LTotalPorFacturar As System.Web.UI.WebControls.Label
    Protected WithEvents LTotalSaldo As System.Web.UI.WebControls.Label
    Protected WithEvents DatosEmpresa2 As System.Web.UI.WebControls.DataGrid
    Protected WithEvents LTotalFacturado2 As System.Web.UI.WebControls.Label
    Protected WithEvents LTotalPorFacturar2 As System.Web.UI.WebControls.Label
    Protected WithEvents LTotalSaldo2 As System.Web.UI.WebControls.Label
    Protected WithEvents LTotalFacturado3 As System.Web.UI.WebControls.Label
    Protected WithEvents LTotalPorFacturar3 As System.Web.UI.WebControls.Label
    Protected WithEvents LTotalSaldo3 As System.Web.UI.WebControls.Label
    Protected WithEvents Forma As System.Web.UI.HtmlControls.HtmlForm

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
    ''' Runs on every request, postbacks included, because there is no IsPostBack check. A click on
    ''' the Excel link therefore rebuilds the whole report before the click handler runs.
    ''' </summary>
    Private Sub Page_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Poner aquí el código de usuario para inicializar la página
        Session("TotalFacturado") = 0
        Session("TotalPorFacturar") = 0
        Session("TotalSaldo") = 0
        Session("TotalFacturado2") = 0
        Session("TotalPorFacturar2") = 0
        Session("TotalSaldo2") = 0
        Session("TotalFacturado3") = 0
        Session("TotalPorFacturar3") = 0
        Session("TotalSaldo3") = 0
        ' Request reads the query string or form field. The value is kept in session because the
        ' header displays it and both report methods pass it to the stored procedure.
        Session("FechaHasta") = Request("FechaHasta")
        DoDataBindEstacion()
        ' These calls must stay in this order: DoDatabindR builds its SQL from CNumCentro.Text,
        ' which DoDataBindEstacion fills.
        DoDatabindCR("jalvero")
        DoDatabindR("selvoto")
        ' These totals are read only after both grids and their row controls have loaded, so they
        ' reflect whatever ran during those loads.
        LTotalFacturado.Text = FormatCurrency(Session("TotalFacturado"))
        LTotalPorFacturar.Text = FormatCurrency(Session("TotalPorFacturar"))
        LTotalSaldo.Text = FormatCurrency(Session("TotalSaldo"))
        LTotalFacturado2.Text = FormatCurrency(Session("TotalFacturado2"))
        LTotalPorFacturar2.Text = FormatCurrency(Session("TotalPorFacturar2"))
        LTotalSaldo2.Text = FormatCurrency(Session("TotalSaldo2"))

        ' Session items are Object, so the sum is resolved at run time. With numeric values such
        ' as 1500 and 250.5 it gives 1750.5, which FormatCurrency then renders in the current
        ' culture's currency format.
        LTotalFacturado3.Text = FormatCurrency(Session("TotalFacturado") + Session("TotalFacturado2"))
        LTotalPorFacturar3.Text = FormatCurrency(Session("TotalPorFacturar") + Session("TotalPorFacturar2"))
        LTotalSaldo3.Text = FormatCurrency(Session("TotalSaldo") + Session("TotalSaldo2"))

    End Sub
    ''' <summary>
    ''' Fills the header from the first row the station query returns. The query has no Order By, so
    ''' the row that comes first is up to the server. It also stores the IVA value in session.
    ''' </summary>
    Protected Sub DoDataBindEstacion()
        Dim Conn As SqlClient.SqlConnection
        Dim Comm As New SQLClient.SqlCommand
        Dim ConnectionString As String
        Dim ComandoSQL As String
        Dim rdr As SqlDataReader
        Dim Expe As Exception
        ConnectionString = CStr(Application("Conexion"))
        Try
            Conn = New SqlConnection(ConnectionString)
            Conn.Open()
            Comm.Connection = Conn
        Catch Expe
            ' A failed open sends the browser to the application's error page. The query string
            ' carries the database and server names and the error description passed through
            ' Codificar.QuitarCambioDeLinea.
            Response.Redirect(Application("PaginaError") + "?back=-1&err=0&ref=" + "Base Datos: " + Application("BD") + ", Servidor: " + Application("Servidor") + "&error=" + Codificar.QuitarCambioDeLinea(Err.Description, ""))
        End Try

        Try
            ComandoSQL = "Select NumCentro, RazonSocial, IVA, Siglas, RFC, Direccion=LTrim(RTrim(Direccion))+' Col. '+Colonia, Ciudad=Ciudad+(Select Descripcion From TEstados Where Estado = TCentrosSelvoto.Estado), Telefono, Fax, Iva From TCentrosSelvoto Where NumCentro > 0 and Siglas <> 'BORRADO.'"
            Comm.CommandText = ComandoSQL
            rdr = Comm.ExecuteReader()
            ' The result of Read is ignored. If there are no rows, the field reads below throw and
            ' the Catch redirects with back=-2.
            rdr.Read()
            LRazonSocial.Text = rdr("RazonSocial")
            CNumCentro.Text = rdr("NumCentro")
            LSiglas.Text = rdr("Siglas")
            LDireccion.Text = rdr("Direccion")
            LCiudad.Text = rdr("Ciudad")
            LTelefono.Text = rdr("Telefono")
            LFax.Text = rdr("Fax")
            LRFC.Text = rdr("RFC")
            Session("IVA") = rdr("Iva")
            rdr.Close()
        Catch
            Response.Redirect(Application("PaginaError") + "?back=-2&err=-1&error=" + Codificar.QuitarCambioDeLinea(Err.Description, ComandoSQL))
        Finally
            Conn.Close()
        End Try

        ' HtmlEncode is needed because this value comes straight from the request.
        LPeriodo.Text = Server.HtmlEncode(CStr(Session("FechaHasta")))
        LFechaEmision.Text = Fechas.FechaHora(Now())

    End Sub
    ''' <summary>
    ''' Builds a connection string for the catalog passed in, using the server and credentials held
    ''' in Application, then fills the first grid. The stored procedure runs first and the select
    ''' second, and both use the same command and connection.
    ''' </summary>
    Protected Sub DoDatabindCR(ByVal BD As String)
        Dim Conn As SqlClient.SqlConnection
        Dim Comm As New SQLClient.SqlCommand
        Dim ConnectionString As String
        Dim ComandoSQL As String
        Dim CEmpresaFinal As String
        Dim CEmpresaInicial As String
        Dim I As Integer
        Dim rdr As SqlDataReader
        Dim Expe As Exception
        ConnectionString = "data source=" + Application("Servidor") + ";initial catalog=" + BD + ";persist security info=True;password=" + Application("Password") + ";user id=" + Application("Usuario") + ";packet size=4096"
        ' A missing field makes Request return Nothing, which VB compares equal to "". So absent
        ' and empty bounds both fall back to "0" and a run of 'z'.
        If Request("EmpresaInicial") = "" Then
            CEmpresaInicial = "0"
        Else
            CEmpresaInicial = Request("EmpresaInicial")
        End If
        If Request("EmpresaFinal") = "" Then
            CEmpresaFinal = "zzzzzzzzzzzzzzzzzz"
        Else
            CEmpresaFinal = Request("EmpresaFinal")
        End If
        Try
            Conn = New SqlConnection(ConnectionString)
            Conn.Open()
            Comm.Connection = Conn
        Catch Expe
            Response.Redirect(Application("PaginaError") + "?back=-1&err=0&ref=" + "Base Datos: " + Application("BD") + ", Servidor: " + Application("Servidor") + "&error=" + Codificar.QuitarCambioDeLinea(Err.Description, ""))
        End Try

        ' Llena Estados de Cuenta...
        Try
            ' Set DateFormat dmy makes SQL Server read a text date day first while the procedure
            ' runs. That affects how the date string from the request is interpreted.
            ComandoSQL = "Set DateFormat dmy " & "Exec ReporteCredito @EmpresaInicial, @EmpresaFinal, @FechaHasta"
            Comm.CommandText = ComandoSQL
            Comm.Parameters.AddWithValue("@EmpresaInicial", CEmpresaInicial)
            Comm.Parameters.AddWithValue("@EmpresaFinal", CEmpresaFinal)
            ' Concatenating with "" guarantees a String value rather than Nothing for the
            ' parameter.
            Comm.Parameters.AddWithValue("@FechaHasta", CStr(Session("FechaHasta")) & "")
            Comm.ExecuteNonQuery()
        Catch
            ' A failing procedure does not stop the page. The encoded error text and SQL are shown
            ' in the company-name label, and the select below still runs.
            LRazonSocial.Text = Server.HtmlEncode(Err.Description) & "<br><br><br>" & Server.HtmlEncode(ComandoSQL)
        End Try

        Try
            ' The same command object is reused, so the previous parameters must be removed before
            ' running a query that has none.
            Comm.Parameters.Clear()
            ComandoSQL = "Select NumEmpresaFac From TVirtualCredito Where Facturado <> 0 or Consumos <> 0 or Depositos <> 0 Order by RazonSocial "
            Comm.CommandText = ComandoSQL
            rdr = Comm.ExecuteReader()
            ' The grid binds directly to the open reader. Binding must finish before the Finally
            ' closes the connection.
            DatosEmpresa.DataSource = rdr
            DatosEmpresa.DataBind()
        Catch
            LRazonSocial.Text = Server.HtmlEncode(Err.Description) & "<br><br><br>" & Server.HtmlEncode(ComandoSQL)
        Finally
            Conn.Close()
        End Try

        For I = 0 To DatosEmpresa.Items.Count - 1
            ' Cells(0) holds NumEmpresaFac, the only selected column. Each row's embedded control
            ' gets that company number and then loads it from the same catalog. This happens after
            ' the connection is closed, so the row controls do not depend on it.
            CType(DatosEmpresa.Items(I).FindControl("relacioncredito1"), relacion_credito_empresa).NumEmpresa = DatosEmpresa.Items(I).Cells(0).Text
            CType(DatosEmpresa.Items(I).FindControl("relacioncredito1"), relacion_credito_empresa).Cargar(BD)
        Next
    End Sub
    ''' <summary>
    ''' Same steps as DoDatabindCR, but it fills the second grid and its row controls named
    ''' relacioncredito2. The select also leaves out companies tied to the station shown in the
    ''' header.
    ''' </summary>
    Protected Sub DoDatabindR(ByVal BD As String)
        Dim Conn As SqlClient.SqlConnection
        Dim Comm As New SQLClient.SqlCommand
        Dim ConnectionString As String
        Dim ComandoSQL As String
        Dim CEmpresaFinal As String
        Dim CEmpresaInicial As String
        Dim I As Integer
        Dim rdr As SqlDataReader
        Dim Expe As Exception
        ConnectionString = "data source=" + Application("Servidor") + ";initial catalog=" + BD + ";persist security info=True;password=" + Application("Password") + ";user id=" + Application("Usuario") + ";packet size=4096"
        If Request("EmpresaInicial") = "" Then
            CEmpresaInicial = "0"
        Else
            CEmpresaInicial = Request("EmpresaInicial")
        End If
        If Request("EmpresaFinal") = "" Then
            CEmpresaFinal = "zzzzzzzzzzzzzzzzzz"
        Else
            CEmpresaFinal = Request("EmpresaFinal")
        End If
        Try
            Conn = New SqlConnection(ConnectionString)
            Conn.Open()
            Comm.Connection = Conn
        Catch Expe
            Response.Redirect(Application("PaginaError") + "?back=-1&err=0&ref=" + "Base Datos: " + Application("BD") + ", Servidor: " + Application("Servidor") + "&error=" + Codificar.QuitarCambioDeLinea(Err.Description, ""))
        End Try

        ' Llena Estados de Cuenta...
        Try
            ' The procedure runs again here against this method's catalog, with the same bounds
            ' and date. The select below reads its result from the same connection.
            ComandoSQL = "Set DateFormat dmy " & "Exec ReporteCredito @EmpresaInicial, @EmpresaFinal, @FechaHasta"
            Comm.CommandText = ComandoSQL
            Comm.Parameters.AddWithValue("@EmpresaInicial", CEmpresaInicial)
            Comm.Parameters.AddWithValue("@EmpresaFinal", CEmpresaFinal)
            Comm.Parameters.AddWithValue("@FechaHasta", CStr(Session("FechaHasta")) & "")
            Comm.ExecuteNonQuery()
        Catch
            LRazonSocial.Text = Server.HtmlEncode(Err.Description) & "<br><br><br>" & Server.HtmlEncode(ComandoSQL)
        End Try

        Try
            Comm.Parameters.Clear()
            ' Leaves out companies whose center number matches the own station. Companies with no
            ' TCentrosSelvoto row count as center 0 and are kept, because the own station's number
            ' comes from a row with NumCentro > 0.
            ComandoSQL = "Select NumEmpresaFac From TVirtualCredito Where (Facturado <> 0 or Consumos <> 0 or Depositos <> 0) and isnull((Select NumCentro From TCentrosSelvoto Where NumEmpresa=TVirtualCredito.NumEmpresaFac), 0) <> " & CNumCentro.Text & " Order by RazonSocial "
            Comm.CommandText = ComandoSQL
            rdr = Comm.ExecuteReader()
            DatosEmpresa2.DataSource = rdr
            DatosEmpresa2.DataBind()
        Catch
            LRazonSocial.Text = Server.HtmlEncode(Err.Description) & "<br><br><br>" & Server.HtmlEncode(ComandoSQL)
        Finally
            Conn.Close()
        End Try

        ' Row controls are looked up by the template id relacioncredito2. The first grid uses
        ' relacioncredito1, so each loop must use its own id.
        For I = 0 To DatosEmpresa2.Items.Count - 1
            CType(DatosEmpresa2.Items(I).FindControl("relacioncredito2"), relacion_credito_empresa).NumEmpresa = DatosEmpresa2.Items(I).Cells(0).Text
            CType(DatosEmpresa2.Items(I).FindControl("relacioncredito2"), relacion_credito_empresa).Cargar(BD)
        Next
    End Sub

    ''' <summary>
    ''' Page_Load has already rebuilt the whole report by the time this runs. Changing the content
    ''' type makes the browser treat the rendered HTML page as an Excel file.
    ''' </summary>
    Private Sub LinkExcel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LinkExcel.Click
        Response.ContentType = "application/vnd.ms-excel"
    End Sub
End Class
