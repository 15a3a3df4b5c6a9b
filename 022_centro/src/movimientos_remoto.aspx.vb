' Looks up one movement by its number for the remote company held in session and shows its fields
' in labels. Page_Load can first validate a company from request values and store its number in
' session. The search button and the search box's change event both pass the typed number to
' BuscaMov. BuscaMov reads the company from session, queries TMovs with lookups into related
' tables, fills the labels and shows Panel, or shows PanelNo when the company is missing or the
' query fails. A connection failure redirects to the application's error page instead.
Imports System.Data.SqlClient
Imports Microsoft.VisualBasic
Imports System.Web.UI
Public Class movimientos_remoto
    Inherits System.Web.UI.Page
    Implements System.Web.SessionState.IRequiresSessionState

    Protected WithEvents Titulo As Global.System.Web.UI.WebControls.Label
    Protected WithEvents CNumEmpresa As Global.System.Web.UI.WebControls.TextBox
    Protected WithEvents LUsuario As Global.System.Web.UI.WebControls.Label
    Protected WithEvents CBusquedaMov As Global.System.Web.UI.WebControls.TextBox
    Protected WithEvents RequiredFieldValidator1 As Global.System.Web.UI.WebControls.RequiredFieldValidator
    Protected WithEvents RegularExpressionValidator1 As Global.System.Web.UI.WebControls.RegularExpressionValidator
    Protected WithEvents BtnBuscar As Global.System.Web.UI.WebControls.Button
    Protected WithEvents BtnCancel As Global.System.Web.UI.WebControls.Button
    Protected WithEvents LRazonSocial As Global.System.Web.UI.WebControls.Label
    Protected WithEvents LSiglas As Global.System.Web.UI.WebControls.Label
    Protected WithEvents LTipoMov As Global.System.Web.UI.WebControls.Label
    Protected WithEvents LDepartamento As Global.System.Web.UI.WebControls.Label
    Protected WithEvents LDescripcion As Global.System.Web.UI.WebControls.Label
    Protected WithEvents LVehiculo As Global.System.Web.UI.WebControls.Label
    Protected WithEvents LFechaIni As Global.System.Web.UI.WebControls.Label
    Protected WithEvents LConductor As Global.System.Web.UI.WebControls.Label
    Protected WithEvents LFecha As Global.System.Web.UI.WebControls.Label
    Protected WithEvents LSecDespacho As Global.System.Web.UI.WebControls.Label
    Protected WithEvents LFechaFact As Global.System.Web.UI.WebControls.Label
    Protected WithEvents LUsuarioMov As Global.System.Web.UI.WebControls.Label
    Protected WithEvents LProducto As Global.System.Web.UI.WebControls.Label
    Protected WithEvents LNumEs As Global.System.Web.UI.WebControls.Label
    Protected WithEvents LVolumen As Global.System.Web.UI.WebControls.Label
    Protected WithEvents LPosCarga As Global.System.Web.UI.WebControls.Label
    Protected WithEvents LMonto As Global.System.Web.UI.WebControls.Label
    Protected WithEvents LFactura As Global.System.Web.UI.WebControls.Label
    Protected WithEvents LMontoAut As Global.System.Web.UI.WebControls.Label
    Protected WithEvents LKilometraje As Global.System.Web.UI.WebControls.Label
    Protected WithEvents LSaldo As Global.System.Web.UI.WebControls.Label
    Protected WithEvents Panel As Global.System.Web.UI.WebControls.Panel
    Protected WithEvents PanelNo As Global.System.Web.UI.WebControls.Panel
    Protected WithEvents forma As Global.System.Web.UI.HtmlControls.HtmlForm

    Protected ReadOnly Property Profile() As System.Web.Profile.DefaultProfile
        Get
            Return CType(Context.Profile, System.Web.Profile.DefaultProfile)
        End Get
    End Property

    Protected ReadOnly Property ApplicationInstance() As ASP.global_asax
        Get
            Return CType(Context.ApplicationInstance, ASP.global_asax)
        End Get
    End Property

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()

    End Sub
    Private Sub Page_Init(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Init
        'CODEGEN: El Diseñador de Web Forms requiere esta llamada de método
        'No la modifique con el editor de código.
        InitializeComponent()
    End Sub
    Private Sub Page_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load

        Session("Action") = "/centro/remoto/reportesremoto/movimientos_remoto.aspx?nada=0"

        ' Only a request with Bandera=1 validates a company from the CRFC and CCodAccesoRem
        ' values; later postbacks reuse whatever Empresa_Remoto and RazonSocial were stored here.
        If Request("Bandera") = "1" Then
            Dim Remoto As New Remoto()
            Remoto.ValidarEmpresa(CStr(Application("Conexion")), CStr(Request("CRFC")), CStr(Request("CCodAccesoRem")))
            Session("Empresa_Remoto") = Remoto.NumEmpresa
            Session("RazonSocial") = Remoto.RazonSocial
        End If
        ' When the session holds no numeric company, CNumEmpresa keeps its current text and
        ' BuscaMov will later show PanelNo.
        If Not IsNumeric(Session("Empresa_Remoto")) Then
        Else
            CNumEmpresa.Text = CStr(Session("Empresa_Remoto"))
        End If


    End Sub

    Private Sub BtnBuscar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnBuscar.Click

        ' The lookup runs only after the page validators accept the search text, because CInt
        ' throws on text it cannot convert.
        If Not Page.IsValid Then Exit Sub
        BuscaMov(CInt(CBusquedaMov.Text))
    End Sub

    Private Sub BtnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnCancel.Click
        Response.Redirect("/centro/remoto/selvoto.asp")
    End Sub

    ''' <summary>
    ''' In a postback, change events are raised before the button's Click, so editing the number and
    ''' then pressing BtnBuscar runs BuscaMov twice.
    ''' </summary>
    Private Sub CBusquedaMov_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CBusquedaMov.TextChanged

        ' IsNumeric guards CInt here because this path does not check Page.IsValid.
        If IsNumeric(CBusquedaMov.Text) Then
            BuscaMov(CInt(CBusquedaMov.Text))

        End If
    End Sub
    ''' <summary>
    ''' The company comes from session, not from the CNumEmpresa box, so a movement is found only
    ''' when it belongs to the session's company.
    ''' </summary>
    Protected Sub BuscaMov(ByVal NumMov As Integer)
        Dim Sql As String
        Dim cmd As New SqlCommand()
        Dim reader As SqlDataReader

        Dim strConexion As String
        Dim oConn As SqlConnection
        Dim NumEmpresa As String = CStr(Session("Empresa_Remoto"))

        ' A missing or non-numeric company, such as an expired session, shows PanelNo without
        ' touching the database.
        If Not IsNumeric(NumEmpresa) Then
            Panel.Visible = False
            PanelNo.Visible = True
            Exit Sub
        End If

        strConexion = CStr(Application("Conexion"))
        Try
            oConn = New SqlConnection(strConexion)
            oConn.Open()
            cmd.Connection = oConn
        Catch
            ' Response.Redirect ends the response, so the query below is not reached when the
            ' connection cannot be opened; the error page gets the database and server names plus
            ' the error text, URL-encoded.
            Response.Redirect(CStr(Application("PaginaError")) + "?back=-1&err=0&ref=" + Server.UrlEncode("Base Datos: " + CStr(Application("BD")) + ", Servidor: " + CStr(Application("Servidor"))) + "&error=" + Server.UrlEncode(Err.Description))
        End Try
        Try
            ' NumMov is an Integer, so it is placed as digits, for example 1520 gives Where NumMov
            ' = 1520 and NumEmpresa = @NumEmpresa; each Select in the column list fetches a
            ' display name from a related table.
            Sql = "Select NumEs, NumPosCarga, Kilometraje=isnull(Kilometraje,0), Descripcion, FechaIni, Fecha, FechaFact, Volumen, Monto, " & _
        "MontoAut, Saldo, RazonSocial=(Select RazonSocial From TEmpresas Where NumEmpresa = TMovs.NumEmpresa), " & _
        "Siglas=(Select Siglas From TEmpresas Where NumEmpresa = TMovs.NumEmpresa), " & _
        "Departamento=(Select Descripcion From TDeptos Where NumDepto = TMovs.NumDepto), " & _
        "Conductor=(Select SobreNombre From TConductores Where NumConductor = TMovs.NumConductor), " & _
        "Vehiculo=(Select Placas From TVehiculos Where NumVehiculo = TMovs.NumVehiculo), " & _
        "Usuario=(Select SobreNombre From TUsuarios Where NumUsuario = TMovs.NumUsuario), " & _
        "SecDespacho=(Select Descripcion From TTSecDespacho Where SecDespacho = TMovs.SecDespacho), " & _
        "Factura=(Select Descripcion From TSeriesFact Where NumSerie = TMovs.NumSerie)+str(NumFactura), " & _
        "TipoMov=(Select Descripcion From TTipoMov Where TipoMov = TMovs.TipoMov), " & _
        "Producto=(Select Descripcion From TProductos Where Producto = TMovs.Producto) " & _
    "From TMovs " & _
        "Where NumMov = " & NumMov.ToString() & " and NumEmpresa = @NumEmpresa"
            cmd.CommandText = Sql
            cmd.Parameters.AddWithValue("@NumEmpresa", NumEmpresa)

            reader = cmd.ExecuteReader()
            ' If Read finds no row, the first Item access throws and the Catch shows PanelNo.
            reader.Read()
            LNumEs.Text = reader.Item("NumEs")
            LPosCarga.Text = reader.Item("NumPosCarga")
            ' Only Kilometraje is wrapped in isnull; a NULL in any other column, including a
            ' lookup with no matching row, fails the conversion to text and also ends in PanelNo.
            LKilometraje.Text = reader.Item("Kilometraje")
            LDescripcion.Text = reader.Item("Descripcion")
            LFechaIni.Text = reader.Item("FechaIni")
            LFecha.Text = reader.Item("Fecha")
            LFechaFact.Text = reader.Item("FechaFact")
            ' FormatNumber with 2 gives two decimals, so 40.5 shows as 40.50; FormatCurrency uses
            ' the current culture's currency format.
            LVolumen.Text = FormatNumber(reader.Item("Volumen"), 2)
            LMonto.Text = FormatCurrency(reader.Item("Monto"))
            LMontoAut.Text = FormatCurrency(reader.Item("MontoAut"))
            LSaldo.Text = FormatCurrency(reader.Item("Saldo"))
            LRazonSocial.Text = reader.Item("RazonSocial")
            LSiglas.Text = reader.Item("Siglas")
            LDepartamento.Text = reader.Item("Departamento")
            LConductor.Text = reader.Item("Conductor")
            LVehiculo.Text = reader.Item("Vehiculo")
            LUsuarioMov.Text = reader.Item("Usuario")
            LSecDespacho.Text = reader.Item("SecDespacho")
            ' SQL str pads NumFactura to ten characters, right-aligned, so series text plus 123
            ' shows seven spaces before 123; a NULL series makes the whole value NULL.
            LFactura.Text = reader.Item("Factura")
            LTipoMov.Text = reader.Item("TipoMov")
            LProducto.Text = reader.Item("Producto")

            reader.Close()
            ' Panel and PanelNo are always toggled together so that exactly one of them is visible
            ' after a search.
            Panel.Visible = True
            PanelNo.Visible = False
        Catch
            Panel.Visible = False
            PanelNo.Visible = True

        Finally
            ' The connection is closed on both the success and the failure path of the query.
            oConn.Close()
        End Try

    End Sub
End Class
