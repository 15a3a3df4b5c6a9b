Imports System.Web
Imports System.Data.Sql
Imports System.Data.SqlClient

Partial Class posicion_carga
    Inherits System.Web.UI.Page

#Region " Código generado por el Diseñador de Web Forms "

    'El Diseñador de Web Forms requiere esta llamada.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()

    End Sub

    ''' <summary>
    ''' Runs on the page's Init event, before Page_Load, and only calls the empty designer routine.
    ''' </summary>
    Private Sub Page_Init(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Init
        '
        ' CODEGEN: el Diseñador de Web Forms requiere esta llamada de método
        'No la modifique con el editor de código.
        '
        InitializeComponent()
    End Sub

#End Region

    ''' <summary>
    ''' Builds a read-only view of one charging position in four stages, each ending the request
    ''' with a redirect if it fails: identify the caller, open one connection, check the user, then
    ''' load and show the position. All queries share one SqlCommand whose parameters are cleared
    ''' before each use.
    ''' </summary>
    Private Sub Page_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Try
            ' The caller's remote address is passed to Identificador, and the resulting string is
            ' kept in session for this user.
            Session("CadenaLID") = Identificador.ObtenerCadenaLID(Request.ServerVariables("REMOTE_ADDR"))
            ' The stored session identifier and the request field idenvalidar2 go in, and the
            ' result replaces the session value. Later queries depend on this value, so this must
            ' run first.
            Session("idenvalidar") = Identificador.ObtenerIdentificador(Application("Conexion"), Session("IDSession"), Session("idenvalidar"), Request("idenvalidar2"), 1)
            idenvalidar.Value = Session("idenvalidar")
        Catch
            ' Response.Redirect ends the request, so none of the database work below runs after
            ' this failure.
            Response.Redirect(Application("PaginaError") & "?back=-1&err=1100&error=" & Err.Description)
        End Try

        Dim comm As New SqlCommand
        Dim conn As SqlConnection
        Dim rs As SqlDataReader
        Dim strCommand As String
        Dim strConexion As String

        strConexion = Application("Conexion")
        Try
            conn = New SqlConnection(strConexion)
            conn.Open()
            comm.Connection = conn
        Catch ex As Exception
            ' The error page is given the configured database and server names so a connection
            ' failure can be traced to its source.
            Response.Redirect(Application("PaginaError") & "?back=-1&err=0&ref=Base Datos: " & Application("BD") & ", Servidor: " & Application("Servidor") & "&error=" & Err.Description)
        End Try

        Try
            ' Looks up the user whose identifier was just stored in session, to show their
            ' nickname.
            strCommand = "Select SobreNombre From TUsuarios Where Identificador=@Identificador"
            comm.CommandText = strCommand
            comm.Parameters.Clear()
            comm.Parameters.AddWithValue("@Identificador", Session("idenvalidar"))
            rs = comm.ExecuteReader()
            ' The result of Read is not checked. If no user matches, reading the column throws,
            ' and the Catch sends the caller back with the two session messages.
            rs.Read()
            LUsuario.Text = rs("SobreNombre")
            rs.Close()
        Catch
            Session("mensaje1") = "Usuario no Encontrado"
            Session("mensaje2") = "Conecte su Identificador"
            Response.Redirect("/centro/selvoto.asp?mensaje=1")
        End Try

        Try

            ' Returns the position's own columns plus descriptions from correlated subqueries.
            ' Driver and vehicle get identifier, name, nickname (plates for a vehicle) and
            ' operating state; the company gets name, short name and state.
            strCommand = "Select MontoAut, Monto, NumEmpresa, NumConductor, NumVehiculo, Estacion=(Select Siglas From TEstaciones Where NumEs = TPosCarga.NumEs), SecDespacho=(Select Descripcion From TTSecDespacho Where SecDespacho = TPosCarga.SecDespacho), Producto=(Select Descripcion From TProductos Where Producto = TPosCarga.Producto), RazonSocial=(Select RazonSocial From TEmpresas Where NumEmpresa = TPosCarga.NumEmpresa), Siglas=(Select Siglas From TEmpresas Where NumEmpresa = TPosCarga.NumEmpresa), EstadoOperEmp=(Select Descripcion From TTEstadoOper Where EstadoOper = (Select EstadoOper From TEmpresas Where NumEmpresa = TPosCarga.NumEmpresa)), IdentificadorCond=(Select Identificador From TConductores Where NumConductor = TPosCarga.NumConductor), IdentificadorVehi=(Select Identificador From TVehiculos Where NumVehiculo = TPosCarga.NumVehiculo), NombreCond=(Select Nombre From TConductores Where NumConductor = TPosCarga.NumConductor), NombreVehi=(Select Descripcion From TVehiculos Where NumVehiculo = TPosCarga.NumVehiculo), SobreNombreCond=(Select SobreNombre From TConductores Where NumConductor = TPosCarga.NumConductor), SobreNombreVehi=(Select Placas From TVehiculos Where NumVehiculo = TPosCarga.NumVehiculo), EstadoOperCond=(Select Descripcion From TTEstadoOper Where EstadoOper = (Select EstadoOper From TConductores Where NumConductor = TPosCarga.NumConductor)), EstadoOperVehi=(Select Descripcion From TTEstadoOper Where EstadoOper = (Select EstadoOper From TVehiculos Where NumVehiculo = TPosCarga.NumVehiculo)) From TPosCarga Where NumPosCarga = @NumPosCarga and NumEs = @NumEs"
            comm.CommandText = strCommand
            comm.Parameters.Clear()
            ' The position and station numbers come straight from the request and are matched
            ' together.
            comm.Parameters.AddWithValue("@NumPosCarga", Request("NumPosCarga"))
            comm.Parameters.AddWithValue("@NumEs", Request("NumEs"))
            rs = comm.ExecuteReader()
            rs.Read()

            LEstacion.Text = rs("Estacion")
            ' The position number is echoed from the request rather than the database, so it is
            ' HTML-encoded before display.
            LNumPosCarga.Text = HttpUtility.HtmlEncode(Request("NumPosCarga"))

            LMontoAut.Text = rs("MontoAut")
            LMonto.Text = rs("Monto")
            LProducto.Text = rs("Producto")
            LSecDespacho.Text = rs("SecDespacho")

            ' Company data is shown only when a company number above zero is set. Driver and
            ' vehicle are checked inside this block, so they appear only when a company is
            ' present.
            If rs("NumEmpresa") > 0 Then
                PanelEmpresa.Visible = True
                LRazonSocial.Text = Trim(rs("RazonSocial"))
                LSiglas.Text = rs("Siglas")
                LEstadoOperEmp.Text = rs("EstadoOperEmp")
                If rs("NumConductor") > 0 Then
                    LIdentificadorCond.Text = rs("IdentificadorCond")
                    LNombreCond.Text = Trim(rs("NombreCond"))
                    LSobreNombreCond.Text = rs("SobreNombreCond")
                    LEstadoOperCond.Text = rs("EstadoOperCond")
                    PanelCond.Visible = True
                End If

                If rs("NumVehiculo") > 0 Then
                    LIdentificadorVehi.Text = rs("IdentificadorVehi")
                    LNombreVehi.Text = Trim(rs("NombreVehi"))
                    LSobreNombreVehi.Text = rs("SobreNombreVehi")
                    LEstadoOperVehi.Text = rs("EstadoOperVehi")
                    PanelVehi.Visible = True
                End If
            End If
            rs.Close()
        Catch
            ' Any failure here goes to the error page, carrying the message and the SQL text. This
            ' includes a missing position row, where the first column read throws.
            Response.Redirect(Application("PaginaError") & "?back=-2&err=-1&error=" & Err.Description & "&sql=" & strCommand)
        Finally
            ' The Finally block runs even when a redirect ends the request, so the connection is
            ' closed on every path out of this block.
            conn.Close()
        End Try

    End Sub

End Class
